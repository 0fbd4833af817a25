Public Class cPettoraliPedana
    Public isFound As Boolean = False 'indica se è stato trovato il successivo

    Public CurrPettorale As String ' pettorale corrente
    Public NextPettorale As String ' successivo pettorale

    ''' <summary>
    ''' Leaves isFound False and both bibs Nothing, meaning no following bib.
    ''' </summary>
    Sub New()

    End Sub

    Sub New(ByVal p_currPettorale As String, ByVal p_NextPettorale As String)
        CurrPettorale = p_currPettorale
        NextPettorale = p_NextPettorale
        isFound = True
    End Sub
End Class
