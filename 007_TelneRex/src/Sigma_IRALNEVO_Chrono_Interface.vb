''' <summary>
''' Declares two contracts whose methods all return Boolean. One shows and hides chrono displays,
''' including a BIG form, single time readouts, and extra data that takes an isFinale flag. The
''' other shows or hides all records at once, or one record by string id.
''' </summary>
Interface IRALNEVO_Chrono_Interface

    Function ShowBIGCron() As Boolean
    Function HideBIGCron() As Boolean

    Function ShowCron() As Boolean 'mostra layer cronometro
    Function HideCron() As Boolean 'nasconde layer cronometro
    Function ShowCron_Passaggio() As Boolean 'mostra tempo passaggio
    Function ShowCron_Giro() As Boolean 'mostra tempo giro
    Function ShowCron_AltriDati(ByVal isFinale As Boolean) As Boolean

End Interface

Interface IRALNEVO_Chrono_Record_Interface

    Function ShowRecords() As Boolean
    Function HideRecords() As Boolean

    Function ShowRecord(ByVal id As String) As Boolean
    Function HideRecord(ByVal id As String) As Boolean

End Interface
