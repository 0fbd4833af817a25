''' <summary>
''' A Partecipante_gara subtype with no state or behaviour of its own. Its constructor forwards all
''' seventeen arguments to the base constructor in the same order, so all participant logic lives in
''' Partecipante_gara. Callers can still tell these participants apart by type.
''' </summary>
Public Class Staffetta
    Inherits Partecipante_gara

    Sub New(ByVal pDescrizione As String,
                   ByVal pPosizioneTurno As String,
                   ByVal pIdentificativoGara As String,
                   ByVal pSquadra As String,
                   ByVal pTipoCL As String,
                   ByVal pClassifica As String,
                   ByVal pPassaggio As String,
                   ByVal pPiazzamento As String,
                   ByVal pPuntiTot As String,
                   ByVal pTitolo As String,
                   ByVal pPrestazione As cPrestazione,
                   ByVal pSocDescrizione As String,
                   ByVal pSocDescrizioneAbbreviata As String,
                   ByVal pSocCodRegione As String,
                   ByVal pSocCodProvincia As String,
                   ByVal pClassificaf As String,
                   ByVal pRecord As String)

        MyBase.New(pDescrizione, pPosizioneTurno, pIdentificativoGara, pSquadra, pTipoCL, pClassifica, pPassaggio, pPiazzamento, pPuntiTot, pTitolo, pPrestazione, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia, pClassificaf, pRecord)

    End Sub
End Class
