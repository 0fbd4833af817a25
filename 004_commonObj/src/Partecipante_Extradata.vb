''' <summary>
''' Extra data for one participant: bib, names, club code and club descriptions, all kept as
''' strings, plus a short display name.
''' </summary>
Public Class Partecipante_Extradata
    Public cognome As String
    Public nome As String
    Public soc As String
    Public pettorale As String
    Public soc_descrizione As String
    Public soc_descrizioneAbbreviata As String
    ''' <summary>
    ''' Builds the first letter of nome in upper case, a dot, then cognome with no space; for
    ''' example, nome "x" and cognome "Y" give "X.Y". An empty nome gives cognome alone.
    ''' </summary>
    Public ReadOnly Property inome_cognome As String
        Get
            If nome.Length > 0 Then

                Return nome.Substring(0, 1).ToUpper + "." + cognome
            Else
                Return cognome
            End If
        End Get
    End Property

    Public Sub New()
        Me.New("", "", "", "", "", "")
    End Sub
    Public Sub New(ByVal p_pettorale As String, ByVal p_Cognome As String, ByVal p_Nome As String, ByVal p_Soc As String, ByVal p_soc_descrizione As String, ByVal p_soc_descrizioneAbbreviata As String)
        cognome = p_Cognome
        nome = p_Nome
        pettorale = p_pettorale
        soc = p_Soc
        soc_descrizione = p_soc_descrizione
        soc_descrizioneAbbreviata = p_soc_descrizioneAbbreviata
    End Sub

End Class
