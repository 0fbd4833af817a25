' Fills the substitution table for a combined-event ranking display. The base class gets the
' ranking list from the abstract getClassifica and writes one numbered group of keys per athlete.
' The podium subclass gets a ranking cut to the awarded places and adds ranking-position,
' short-club-name and medal-image keys on top. The list must be loaded through SetClassifica
' before int_getData runs, because the row loop reads it directly; the podium constructor does
' this as its last step.
Imports commonObj

Public MustInherit Class DisplayLogic_ClassificaCombinate_Base
    Inherits DisplayLogic
    Protected _GaraID As String
    Protected _Descrizione As String
    Protected _CombinateClassifica As List(Of Classifica_Combinate)
    ''' <summary>
    ''' Each concrete class decides where the ranking comes from; SetClassifica stores the result in
    ''' _CombinateClassifica for int_getData to read.
    ''' </summary>
    Protected MustOverride Function getClassifica() As List(Of Classifica_Combinate)
    Sub New(pManifestazione As Manifestazione, pGaraID As String, pDescrizione As String)
        MyBase.new(pManifestazione)
        _GaraID = pGaraID
        ' The ranking is not loaded here, so _CombinateClassifica stays Nothing until a subclass
        ' calls SetClassifica.
        _Descrizione = pDescrizione
    End Sub

    Protected Overridable Sub SetClassifica()
        _CombinateClassifica = getClassifica()
    End Sub

    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Descrizione))
        ' DESCRIZIONELOC joins the description and the event locality with " - ", so a description
        ' "A" at locality "B" gives "A - B".
        _ResultsData.Add("@@DESCRIZIONELOC.", New SubstDataElement(_Descrizione & " - " & _Manifestazione.Località))
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dz As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)

        Dim NumMaxDisp As Integer = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@GARA.", New SubstDataElement(_Descrizione))
        Dim i As Integer
        Dim itm As Classifica_Combinate
        Dim p As Integer
        ' Keys get a 1-based suffix, so the third list item writes @@N.3, @@P.3 and so on; an
        ' empty list writes no row keys.
        For i = 0 To _CombinateClassifica.Count - 1
            p = i + 1
            itm = _CombinateClassifica(i)
            ' The name is formatted from the item read through its Atleta view.
            _ResultsData.Add("@@N." & p, New SubstDataElement(DisplayDataManager.GetNCDefFmt(CType(itm, Atleta).Nominativo_Setting)))
            _ResultsData.Add("@@P." & p, New SubstDataElement(itm.Combinata_Punti.Trim))
            _ResultsData.Add("@@BANDIERE." & p, New SubstDataElement(Get_ImgBandiere_FilePath(itm.Squadra.Squadra)))
            _ResultsData.Add("@@SE." & p, New SubstDataElement(itm.Squadra.SocDescrizione))
            _ResultsData.Add("@@SQ." & p, New SubstDataElement(itm.Squadra.Squadra))
            _ResultsData.Add("@@RG." & p, New SubstDataElement(itm.Squadra.SocCodRegione))
        Next

        ' Returns the last row number written, which equals the list count, or 0 when the list is
        ' empty.
        Return p
    End Function

End Class

Public Class DisplayLogic_ClassificaCombinate_Podio
    Inherits DisplayLogic_ClassificaCombinate_Base
    ''' <summary>
    ''' Every constructor call overwrites this value; it caps how many places the podium query
    ''' returns.
    ''' </summary>
    Private _NumPremiati As Integer = 3
    Sub New(pManifestazione As Manifestazione, pGaraID As String, pDescrizione As String, p_NumPremiati As Integer)
        MyBase.new(pManifestazione, pGaraID, pDescrizione)
        _NumPremiati = p_NumPremiati
        ' Must come after _NumPremiati is set, because getClassifica passes that value to the
        ' query.
        SetClassifica()
    End Sub

    Protected Overrides Function getClassifica() As List(Of Classifica_Combinate)
        Return _Manifestazione.GetCombinate_Classifica_Podio(_GaraID, _NumPremiati, DisplayDataManager.Get_Formato_Nominativo)
    End Function
    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dz As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        ' The base call runs first and writes the shared row keys; the loop below adds more keys
        ' under the same row numbers.
        Dim NumMaxDisp As Integer = MyBase.int_getData(_Manifestazione)
        Dim i As Integer
        Dim itm As Classifica_Combinate
        Dim p As Integer
        For i = 0 To _CombinateClassifica.Count - 1
            p = i + 1
            itm = _CombinateClassifica(i)
            _ResultsData.Add("@@SD." & p, New SubstDataElement(itm.Squadra.SocDescrizioneAbbreviata))
            _ResultsData.Add("@@S." & p, New SubstDataElement(itm.Squadra.Squadra))
            _ResultsData.Add("@@Z." & p, New SubstDataElement(itm.Combinata_Classifica.Trim))
            ' The medal image is chosen from the trimmed ranking position text, the same value
            ' written under @@Z.
            _ResultsData.Add("@@MEDAGLIA." & p, New SubstDataElement(SubstDataElement.DataElementTypeEnum.imagePath, Get_Medaglia_Filepath(itm.Combinata_Classifica.Trim)))
        Next

        Return p
    End Function
End Class
