' Builds substitution data for lists of participants: a photo-finish heat, a phase podium, a phase
' ranking and a caller-supplied list. Each class passes the race id and sort order to
' DisplayLogic_Partecipanti and supplies its own getPartecipanti and int_getData. int_getData
' calls the base first, then adds list-wide keys and numbered per-participant keys whose suffix is
' the 1-based position. It returns that last position, which stays 0 for an empty list.
Imports commonObj
Imports commonObj.ConvertRecords

Public Class DisplayLogic_Partecipanti_PhotoFinish

    Inherits DisplayLogic_Partecipanti

    Private _Photofinish_pathFile As String
    Private _SingoloEvento As SingoloEvento

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal IdxEvento As IndiceEvento, ByVal pOrdinamento As Partecipante_Sort.enuSortOrder, ByVal pPhotofinish_pathFile As String)
        MyBase.New(pManifestazione, IdxEvento.GaraID, pOrdinamento)
        ' The heat is looked up through FaseID and EventoID of the index, and its participants are
        ' what getPartecipanti returns.
        _SingoloEvento = _gara.Fasi(IdxEvento.FaseID).SingoliEventi(IdxEvento.EventoID)
        _Photofinish_pathFile = pPhotofinish_pathFile
    End Sub
    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer

        ' Supplies the wind label, in My.Settings.DefaultLanguage, that prefixes the wind value.
        Dim d As New Dizionario(My.Settings.DefaultLanguage)

        Dim index As Integer
        Dim IndexP As Integer
        Dim g As Partecipante_gara
        Dim strVento As String

        Dim i As Integer = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@TURNO.", New SubstDataElement(_SingoloEvento.Descrizione))
        _ResultsData.Add("@@IMG.", New SubstDataElement(SubstDataElement.DataElementTypeEnum.Immagine, _Photofinish_pathFile))

        ReplaceDRecords(_gara)

        ' Wind is handled only when the race's Vento value is not "N". For race types other than
        ' Corsa and Staffetta, @@V. is still added, but empty.
        If _gara.Vento <> "N" Then
            strVento = ""
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Corsa Then
                Dim SEC As SingoloEventoCorsa = DirectCast(_SingoloEvento, SingoloEventoCorsa)


                strVento = SEC.Vento
            End If


            If _gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
                Dim SES As SingoloEventoStaffetta = DirectCast(_SingoloEvento, SingoloEventoStaffetta)


                strVento = SES.Vento
            End If

            ' The label is added only when a wind value exists, so a heat with no reading gets an
            ' empty @@V. rather than a bare label.
            If strVento <> "" Then
                strVento = d.Vento & strVento
            End If
            _ResultsData.Add("@@V.", New SubstDataElement(strVento))

        End If

        ' Keys are numbered from 1: the participant at list index 2 fills @@RK.3 and @@Z.3.
        For index = 0 To _Partecipanti.Count - 1
            IndexP = index + 1
            g = _Partecipanti(index)

            ' And evaluates both sides, so record must not be Nothing even when IsRisultatiAtleta
            ' is False. The record text is added only when both conditions hold.
            If g.record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & IndexP, New SubstDataElement(g.record.Trim))
            End If
            ' Val reads the leading number of TipoCL, and empty or non-numeric text gives 0. So
            ' TipoCL "" gets a position key while "1" gets none.
            If Val(g.TipoCL) = 0 Then
                ' Per l'ordinamento lo distinguo solo tra regolare e non
                _ResultsData.Add("@@Z." & IndexP, New SubstDataElement(g.Classifica))


            End If

        Next

        ' Returns the last 1-based position, not the base result i.
        Return IndexP

    End Function
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        Return _SingoloEvento.Partecipanti

    End Function

End Class
Public Class DisplayLogic_Partecipanti_Fase_Podio
    Inherits DisplayLogic_Partecipanti
    ''' <summary>
    ''' Limit on the number of participants, passed to GetPartecipanti_ClassificaF_Podio.
    ''' </summary>
    Private _MaxItems As Integer

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pMaxItems As Integer, ByVal pOrdinamento As Partecipante_Sort.enuSortOrder)
        MyBase.New(pManifestazione, pGaraID, pOrdinamento)

        _MaxItems = pMaxItems
    End Sub


    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim d As New Dizionario(My.Settings.DefaultLanguage)

        Dim index As Integer
        Dim IndexP As Integer
        Dim g As Partecipante_gara


        Dim i As Integer = MyBase.int_getData(_Manifestazione)


        ReplaceDRecords(_gara)

        For index = 0 To _Partecipanti.Count - 1
            IndexP = index + 1
            g = _Partecipanti(index)

            Gara.IsOKforPodio(g.TipoCL.Trim)


            If g.record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & IndexP, New SubstDataElement(g.record.Trim))
            End If
            ' Participants with a regular TipoCL also get a medal image, whose path
            ' Get_Medaglia_Filepath derives from their Classificaf value.
            If Val(g.TipoCL) = 0 Then
                ' Per l'ordinamento lo distinguo solo tra regolare e non
                _ResultsData.Add("@@Z." & IndexP, New SubstDataElement(g.Classificaf))

                _ResultsData.Add("@@MEDAGLIA." & IndexP, New SubstDataElement(SubstDataElement.DataElementTypeEnum.Immagine, Get_Medaglia_Filepath(g.Classificaf)))


            End If

        Next

        Return IndexP

    End Function
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        ' The list comes from the manifestation for the whole race, capped at _MaxItems, not from
        ' a single phase.
        Return _Manifestazione.GetPartecipanti_ClassificaF_Podio(_gara, _MaxItems)
    End Function


End Class

Public Class DisplayLogic_Partecipanti_Fase
    Inherits DisplayLogic_Partecipanti
    Private _Fase As Fase


    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pFaseIDn As Integer, ByVal pOrdinamento As Partecipante_Sort.enuSortOrder)
        MyBase.New(pManifestazione, pGaraID, pOrdinamento)

        ' The phase is read from Fasi with the integer phase id and fixed for the object's life.
        _Fase = _gara.Fasi(pFaseIDn)

    End Sub


    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim d As New Dizionario(My.Settings.DefaultLanguage)

        Dim index As Integer
        Dim IndexP As Integer
        Dim g As Partecipante_gara


        Dim i As Integer = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@TURNO.", New SubstDataElement(_Fase.Descrizione))


        ReplaceDRecords(_gara)
        ' @@TLNE. is added only for the Classificaf order. It carries the lane header from
        ' Dizionario when the phase needs lanes and an empty string otherwise, so the key is
        ' always present for that order.
        If _Ordinamento = Partecipante_Sort.enuSortOrder.Classificaf Then
            If _Fase.isCorsiaRequired Then
                _ResultsData.Add("@@TLNE.", New SubstDataElement(d.TLane))
            Else
                _ResultsData.Add("@@TLNE.", New SubstDataElement(""))
            End If

        End If

        For index = 0 To _Partecipanti.Count - 1
            IndexP = index + 1
            g = _Partecipanti(index)

            If g.record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & IndexP, New SubstDataElement(g.record.Trim))
            End If
            ' Uses Classificaf for the position, where the photo-finish list uses Classifica.
            If Val(g.TipoCL) = 0 Then
                ' Per l'ordinamento lo distinguo solo tra regolare e non
                _ResultsData.Add("@@Z." & IndexP, New SubstDataElement(g.Classificaf))

            End If

        Next

        Return IndexP

    End Function
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        ' Participants come from the phase's own ClassificaF list.
        Return _Fase.GetPartecipanti_ClassificaF()
    End Function

End Class


Public Class DisplayLogic_Partecipanti_U3
    Inherits DisplayLogic_Partecipanti
    ''' <summary>
    ''' Holds the caller's list by reference, so changes made to it before getPartecipanti runs show
    ''' in the output.
    ''' </summary>
    Dim m_l As List(Of Atleta_Gara) = Nothing

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pOrdinamento As Partecipante_Sort.enuSortOrder, ByVal l As List(Of Atleta_Gara))
        MyBase.New(pManifestazione, pGaraID, pOrdinamento)

        m_l = l
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim d As New Dizionario(My.Settings.DefaultLanguage)



        Dim index As Integer
        Dim IndexP As Integer
        Dim g As Partecipante_gara


        Dim i As Integer = MyBase.int_getData(_Manifestazione)
        ' @@TURNO. gets the fixed U3 label from Dizionario instead of a phase description.
        _ResultsData.Add("@@TURNO.", New SubstDataElement(d.U3))


        ' Only record keys are added here; no position keys.
        For index = 0 To _Partecipanti.Count - 1
            IndexP = index + 1
            g = _Partecipanti(index)

            If g.record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & IndexP, New SubstDataElement(g.record.Trim))
            End If

        Next

        Return IndexP

    End Function

    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        ' Copies into a new List(Of Partecipante_gara) because a List(Of Atleta_Gara) cannot be
        ' returned as that type. A Nothing m_l throws at the For Each.
        Dim l As List(Of Partecipante_gara) = New List(Of Partecipante_gara)

        For Each atleta As Atleta_Gara In m_l
            l.Add(atleta)

        Next

        Return l


    End Function

End Class
