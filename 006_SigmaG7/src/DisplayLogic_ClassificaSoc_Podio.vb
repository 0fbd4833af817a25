Public Class DisplayLogic_ClassificaSoc_Podio
    Inherits DisplayLogic_ClassificaSoc_Base

    Private _NumeroPremiati As Integer = 3

    Public Sub New(pManifestazione As commonObj.Manifestazione, pSocReg As commonObj.SocRegole, p_numeroPremiati As Integer)
        MyBase.New(pManifestazione, pSocReg)
        _NumeroPremiati = p_numeroPremiati
        setClassifica()

    End Sub

    Protected Overrides Function int_getData(_Manifestazione As commonObj.Manifestazione) As Integer

        Dim dizionario As New commonObj.Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        Dim j As Integer = 0
        Dim i As Integer
        Dim cont As Integer
        Dim rowClassifica As commonObj.SocRegole_Classifica

        j = MyBase.int_getData(_Manifestazione)

        ' A negative count from the base is treated as no data, so 0 is returned and no podium
        ' entries are added.
        If j < 0 Then
            Return (0)
        End If

        '
        '
        ' Prepara la lista delle gare
        '
        '
        For cont = 0 To _SocRegoleClassifica.Count - 1
            i = cont + 1
            rowClassifica = CType(_SocRegoleClassifica.Item(cont), commonObj.SocRegole_Classifica)
            _ResultsData.Add("@@Z." & i, New commonObj.SubstDataElement(rowClassifica.Classifica.Trim))
            _ResultsData.Add("@@MEDAGLIA." & i, New commonObj.SubstDataElement(commonObj.SubstDataElement.DataElementTypeEnum.immagine, Get_Medaglia_Filepath(rowClassifica.Classifica.Trim)))
        Next

        ' For example, 5 ranking rows with 3 awarded places returns 3, but @@Z and @@MEDAGLIA
        ' entries have still been added for all 5 rows.
        If j > _NumeroPremiati Then j = _NumeroPremiati

        Return (j)

    End Function

End Class
