Namespace Global.commonObj

    ''' <summary>
    ''' The element type of MainForm's _TemplateList, a field nothing fills or reads; no part holds
    ''' such a class.
    ''' </summary>
    Friend Class Template
    End Class
End Namespace
