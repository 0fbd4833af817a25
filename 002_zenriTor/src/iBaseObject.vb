''' <summary>
''' Contract for objects that raise an event carrying an error message.
''' </summary>
Public Interface iBaseObject
    Event ERROR_Ocurred(ByVal p_errormessage As String)
End Interface
