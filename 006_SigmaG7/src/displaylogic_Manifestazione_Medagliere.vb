' Builds the substitution keys for the event medal table. The constructor loads the table once
' from the event object. Each int_getData call then writes one numbered group of keys per club:
' position, code, names, flag image and medal counts.
Imports commonObj
Public Class DisplayLogic_Manifestazione_Medagliere
    Inherits DisplayLogic
    Private _Medagliere_Items As List(Of Medagliere_Item)

    Sub New(pManifestazione As Manifestazione)
        MyBase.new(pManifestazione)
        _Medagliere_Items = getMedagliere()
    End Sub

    Protected Function getMedagliere() As List(Of Medagliere_Item)
        Return _Manifestazione.getMedagliere
    End Function

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        MyBase.int_getData(_Manifestazione)
        Dim i As Integer
        Dim itm As Medagliere_Item
        Dim p As Integer
        For i = 0 To _Medagliere_Items.Count - 1
            p = i + 1
            itm = _Medagliere_Items(i)
            _ResultsData.Add("@@Z." & p, New SubstDataElement(itm.Classifica))
            _ResultsData.Add("@@SQ." & p, New SubstDataElement(itm.CodSoc))
            ' Both @@SD. and @@SE. carry the full name; the abbreviation goes to @@S. instead.
            _ResultsData.Add("@@SD." & p, New SubstDataElement(itm.Denominazione))
            _ResultsData.Add("@@SE." & p, New SubstDataElement(itm.Denominazione))
            _ResultsData.Add("@@S." & p, New SubstDataElement(itm.abbreviazione))
            _ResultsData.Add("@@BANDIERE." & p, New SubstDataElement(Get_ImgBandiere_FilePath(itm.CodSoc)))
            ' The Oro, Argento, Bronzo, Altro and Totale counts go to MO, MA, MB, MX and MT under
            ' the same row number.
            _ResultsData.Add("@@MO." & p, New SubstDataElement(itm.Oro))
            _ResultsData.Add("@@MA." & p, New SubstDataElement(itm.Argento))
            _ResultsData.Add("@@MB." & p, New SubstDataElement(itm.Bronzo))
            _ResultsData.Add("@@MX." & p, New SubstDataElement(itm.Altro))
            _ResultsData.Add("@@MT." & p, New SubstDataElement(itm.Totale))
        Next

        ' Returns count minus one, so an empty table gives -1; the list loaded in the constructor
        ' is not reloaded here.
        Return _Medagliere_Items.Count - 1
    End Function
End Class
