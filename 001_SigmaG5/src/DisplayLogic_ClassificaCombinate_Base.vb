' Holds the common part of combined-ranking displays. A subclass supplies the list through
' getClassifica, and int_getData writes one numbered group of keys per row with the team's name,
' points, flag image and region. The base constructor only stores the race id and description.
' Each subclass must call SetClassifica at the end of its own constructor, after its own fields
' are set. Otherwise _CombinateClassifica stays Nothing and int_getData fails. The podium subclass
' narrows the list to the awarded places and adds medal images.
Imports commonObj

Public MustInherit Class DisplayLogic_ClassificaCombinate_Base
    Inherits DisplayLogic
    Protected _GaraID As String
    Protected _Descrizione As String
    Protected _CombinateClassifica As List(Of Classifica_Combinate)
    Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pDescrizione As String)
        MyBase.New(pManifestazione)
        _GaraID = pGaraID
        _Descrizione = pDescrizione

    End Sub

    Protected MustOverride Function getClassifica() As List(Of Classifica_Combinate)

    Protected Overridable Sub SetClassifica()
        _CombinateClassifica = getClassifica()
    End Sub

    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Descrizione))
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim dz As New Dizionario(My.Settings.DefaultLanguage)

        MyBase.int_getData(_Manifestazione)

        _ResultsData.Add("@@GARA.", New SubstDataElement(_Descrizione))
        ' Keys are 1-based, so row 0 yields "@@N.1", "@@P.1" and so on.
        For n_item As Integer = 0 To _CombinateClassifica.Count - 1
            Dim _Field As Integer = n_item + 1
            Dim _SocRegoleClassificaItem As Classifica_Combinate
            _SocRegoleClassificaItem = _CombinateClassifica.Item(n_item)

            _ResultsData.Add("@@N." & _Field, New SubstDataElement(utils.GetNCDefFmt(_SocRegoleClassificaItem.Nominativo_Setting)))
            _ResultsData.Add("@@P." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Combinata_Punti.Trim))

            _ResultsData.Add("@@BANDIERE." & _Field, New SubstDataElement(Get_ImgBandiere_FilePath(_SocRegoleClassificaItem.Squadra.Squadra)))
            _ResultsData.Add("@@SE." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Squadra.SocDescrizione))
            _ResultsData.Add("@@SQ." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Squadra.Squadra))
            _ResultsData.Add("@@RG." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Squadra.SocCodRegione))


        Next

        ' Returns the last 0-based index: three rows give 2 and an empty list gives -1.
        Return _CombinateClassifica.Count - 1
    End Function

End Class

Public Class DisplayLogic_ClassificaCombinate_Podio
    Inherits DisplayLogic_ClassificaCombinate_Base
    ''' <summary>
    ''' The default of 3 is always replaced by the constructor argument.
    ''' </summary>
    Private _NumPremiati As Integer = 3
    Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pDescrizione As String, ByVal p_NumPremiati As Integer)
        MyBase.New(pManifestazione, pGaraID, pDescrizione)
        _NumPremiati = p_NumPremiati
        ' Called here, not in the base constructor, so _NumPremiati is already set when
        ' getClassifica uses it.
        SetClassifica()

    End Sub

    Protected Overrides Function getClassifica() As List(Of Classifica_Combinate)
        Return _Manifestazione.GetCombinate_Classifica_Podio(_GaraID, _NumPremiati)
    End Function


    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim dz As New Dizionario(My.Settings.DefaultLanguage)
        Dim _SocRegoleClassificaItem As Classifica_Combinate
        Dim _Field As Integer = 0

        ' The base pass has already added the name, points and flag keys for the same rows. This
        ' loop adds the podium-specific ones.
        MyBase.int_getData(_Manifestazione)
        For n_item As Integer = 0 To _CombinateClassifica.Count - 1
            _Field = n_item + 1

            _SocRegoleClassificaItem = _CombinateClassifica.Item(n_item)

            _ResultsData.Add("@@SD." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Squadra.SocDescrizioneAbbreviata))
            _ResultsData.Add("@@S." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Squadra.Squadra))
            _ResultsData.Add("@@Z." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Combinata_Classifica.Trim))

            ' The medal is chosen from the trimmed position text. It is marked as a graphic
            ' element, unlike the plain text entries.
            _ResultsData.Add("@@MEDAGLIA." & _Field, New SubstDataElement(SubstDataElement.DataElementTypeEnum.Graphic, Get_Medaglia_Filepath(_SocRegoleClassificaItem.Combinata_Classifica.Trim())))

        Next

        ' Unlike the base, returns the 1-based number of the last row: three rows give 3, none
        ' give 0.
        Return _Field
    End Function

End Class
