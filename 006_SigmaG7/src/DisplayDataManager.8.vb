Partial Public Class DisplayDataManager


End Class
