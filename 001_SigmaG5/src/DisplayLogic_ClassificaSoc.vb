' Produces the substitution data for two club rankings. One takes the ranking from
' DisplayLogic_ClassificaSoc_Base and adds each row's position. The other is a medal table that
' lists each club's gold, silver, bronze, other and total counts with its name, abbreviation and
' flag. Both load their list in the constructor and emit numbered "@@KEY.n" entries in
' int_getData.
Imports commonObj

Public Class DisplayLogic_ClassificaSoc
    Inherits DisplayLogic_ClassificaSoc_Base

    Protected _NumGareTot As String = ""
    Protected _NumGareDone As String = ""
    Sub New(ByVal pManifestazione As Manifestazione, ByVal pSocReg As SocRegole)
        MyBase.New(pManifestazione, pSocReg)

        ' Must run before int_getData, which walks _SocRegoleClassifica.
        setClassifica()
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim dz As New Dizionario(My.Settings.DefaultLanguage)
        Dim _SocRegoleClassificaItem As SocRegole_Classifica
        Dim _Field As Integer = 0

        MyBase.int_getData(_Manifestazione)

        For n_item As Integer = 0 To _SocRegoleClassifica.Count - 1
            _Field = n_item + 1

            _SocRegoleClassificaItem = _SocRegoleClassifica.Item(n_item)

            _ResultsData.Add("@@Z." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Classifica))
        Next

        ' Returns the 1-based number of the last row, or 0 when the ranking is empty.
        Return _Field
    End Function

End Class

Public Class DisplayLogic_Manifestazione_Medagliere
    Inherits DisplayLogic
    Private _Medagliere_Items As List(Of Medagliere_Item)
    Sub New(ByVal pManifestazione As Manifestazione)
        MyBase.New(pManifestazione)

        ' The medal table is fetched once here and reused by every int_getData call.
        _Medagliere_Items = getMedagliere()
    End Sub

    Protected Function getMedagliere() As List(Of Medagliere_Item)
        Return _Manifestazione.getMedagliere()
    End Function

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim _SocRegoleClassificaItem As Medagliere_Item
        Dim _Field As Integer = 0

        MyBase.int_getData(_Manifestazione)

        For n_item As Integer = 0 To _Medagliere_Items.Count - 1

            _Field = n_item + 1

            _SocRegoleClassificaItem = _Medagliere_Items.Item(n_item)
            _ResultsData.Add("@@Z." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Classifica))
            _ResultsData.Add("@@SQ." & _Field, New SubstDataElement(_SocRegoleClassificaItem.CodSoc))
            ' Both "@@SD." and "@@SE." carry the full name here. The abbreviation goes to "@@S.".
            _ResultsData.Add("@@SD." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Denominazione))
            _ResultsData.Add("@@SE." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Denominazione))
            _ResultsData.Add("@@S." & _Field, New SubstDataElement(_SocRegoleClassificaItem.abbreviazione))


            ' Flags are looked up by club code.
            _ResultsData.Add("@@BANDIERE." & _Field, New SubstDataElement(Get_ImgBandiere_FilePath(_SocRegoleClassificaItem.CodSoc)))

            _ResultsData.Add("@@MO." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Oro))


            _ResultsData.Add("@@MA." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Argento))


            _ResultsData.Add("@@MB." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Bronzo))


            _ResultsData.Add("@@MX." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Altro))

            _ResultsData.Add("@@MT." & _Field, New SubstDataElement(_SocRegoleClassificaItem.Totale))

        Next

        ' Returns the last 0-based index: five clubs give 4, none give -1.
        Return _Medagliere_Items.Count - 1

    End Function

End Class
