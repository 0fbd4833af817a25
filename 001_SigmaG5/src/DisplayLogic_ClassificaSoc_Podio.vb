Public Class DisplayLogic_ClassificaSoc_Podio
    Inherits DisplayLogic_ClassificaSoc_Base
    Private _NumeroPremiati As Integer = 3

    Public Sub New(pManifestazione As Manifestazione, pSocReg As SocRegole, p_numeroPremiati As Integer)
        MyBase.New(pManifestazione, pSocReg)
        _NumeroPremiati = p_numeroPremiati
        ' Loaded once here, so the podium shows the standings as they were at construction.
        MyBase.setClassifica()
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dex As New commonObj.Dizionario(My.Settings.DefaultLanguage)
        Dim ris = 0
        Dim i, b2 As Integer

        ris = MyBase.int_getData(_Manifestazione)
        ' A negative base result means no teams, so no medal keys are added.
        If ris < 0 Then
            Return 0
        End If

        Dim sr As SocRegole_Classifica
        For i = 0 To Me._SocRegoleClassifica.Count - 1
            b2 = i + 1
            sr = Me._SocRegoleClassifica(i)
            ' Place and medal keys go to every team, not only the first _NumeroPremiati.
            _ResultsData.Add("@@Z." & b2, New commonObj.SubstDataElement(sr.Classifica.Trim()))
            _ResultsData.Add("@@MEDAGLIA." & b2, New commonObj.SubstDataElement(commonObj.SubstDataElement.DataElementTypeEnum.Layer_Image, Me.Get_Medaglia_Filepath(sr.Classifica.Trim())))
        Next

        ris = Me._SocRegoleClassifica.Count
        If ris > _NumeroPremiati Then ris = _NumeroPremiati

        Return ris
    End Function


End Class
