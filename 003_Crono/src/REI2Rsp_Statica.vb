''' <summary>
''' Wraps a static response, keeping only the raw buffer and message type from the base class and
''' parsing no fields.
''' </summary>
Public Class REI2Rsp_Statica : Inherits REI2Message

    Public Sub New(pRawBuffer As String)
        MyBase.New(pRawBuffer)

    End Sub

End Class
