''' <summary>
''' Declares a public class that has no members.
''' </summary>
Public Class Classifica_Atleti

End Class
