Public MustInherit Class DisplayLogic_Partecipanti
    Inherits DisplayLogic

    Protected _gara As Gara
    Protected _Partecipanti As List(Of Partecipante_gara)
    Protected _Ordinamento As Partecipante_Sort.enuSortOrder

    ''' <summary>
    ''' Subclasses supply the raw participant list; any filtering and sorting happens afterwards in
    ''' getListaPartecipanti.
    ''' </summary>
    Protected MustOverride Function getPartecipanti() As List(Of Partecipante_gara)
    Public Sub New(pManifestazione As Sigma_G5.Manifestazione, pGaraID As String, pOrdinamento As Partecipante_Sort.enuSortOrder)
        MyBase.New(pManifestazione)
        _gara = _Manifestazione.getgara(pGaraID)
        _Ordinamento = pOrdinamento
    End Sub


    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New commonObj.SubstDataElement(_gara.IntBreve))
    End Sub
    ''' <summary>
    ''' The dictionary is built for My.Settings.DefaultLanguage, so heading texts follow that
    ''' setting.
    ''' </summary>
    Protected Overrides Function int_getData(_Manifestazione As Sigma_G5.Manifestazione) As Integer
        Dim dizionario As commonObj.Dizionario
        dizionario = New commonObj.Dizionario(My.Settings.DefaultLanguage)
        Dim idxPartecipante As Integer
        Dim idxOutput As Integer
        ' Must run before any row is emitted, because it sets _Partecipanti.
        getListaPartecipanti()
        _ResultsData.Add("@@GARA.", New commonObj.SubstDataElement(_gara.Intestazione))
        Dim partecipantiCount = _Partecipanti.Count
        ' Position order is treated as a start list and gets no "@@TCLA." heading; any other order
        ' is treated as results.
        If _Ordinamento = Partecipante_Sort.enuSortOrder.posizione Then
            _ResultsData.Add("@@STARTLIST.", New commonObj.SubstDataElement(dizionario.Ordine))
        Else
            _ResultsData.Add("@@STARTLIST.", New commonObj.SubstDataElement(dizionario.Risultati))
            _ResultsData.Add("@@TCLA.", New commonObj.SubstDataElement(dizionario.TPOS))
        End If

        _ResultsData.Add("@@TBIB.", New commonObj.SubstDataElement(dizionario.tBIB))

        Dim partecipante As Partecipante_gara
        For idxPartecipante = 0 To _Partecipanti.Count - 1
            idxOutput = idxPartecipante + 1


            partecipante = DirectCast(_Partecipanti(idxPartecipante), Partecipante_gara)
            ' Long running races label the row with the bib identifier, and all other races use
            ' the heat position.
            If _gara.IsCorsaLunga Then
                _ResultsData.Add("@@O." & idxOutput, New commonObj.SubstDataElement(partecipante.identificativoGara.Trim))
            Else
                _ResultsData.Add("@@O." & idxOutput, New commonObj.SubstDataElement(partecipante.PosizioneTurno.Trim))
            End If
            ' Only athletes get name variants; other participants, such as teams, show the short
            ' club description under "@@N.".
            If TypeOf partecipante Is Atleta_Gara Then
                _ResultsData.Add("@@INOME_COGNOME." & idxOutput, New commonObj.SubstDataElement(utils.GetNCDefFmt(CType(partecipante, Atleta_Gara).InizialiNome_Cognome)))
                _ResultsData.Add("@@CNOME_COGNOME." & idxOutput, New commonObj.SubstDataElement(utils.GetNCDefFmt(CType(partecipante, Atleta_Gara).Nome_Cognome)))
                _ResultsData.Add("@@N." & idxOutput, New commonObj.SubstDataElement(utils.GetNCDefFmt(CType(partecipante, Atleta_Gara).Nominativo_Setting)))
            Else
                _ResultsData.Add("@@N." & idxOutput, New commonObj.SubstDataElement(partecipante.SocDescrizioneAbbreviata))
            End If

            If My.Settings.MostraBandiere Then
                _ResultsData.Add("@@BANDIERE." & idxOutput, New commonObj.SubstDataElement(commonObj.SubstDataElement.DataElementTypeEnum.image, Me.Get_ImgBandiere_FilePath(partecipante.Squadra)))
                _ResultsData.Add("@NAZ." & idxOutput, New commonObj.SubstDataElement(partecipante.Squadra))
            End If
            _ResultsData.Add("@@S." & idxOutput, New commonObj.SubstDataElement(partecipante.SocDescrizioneAbbreviata))
            _ResultsData.Add("@@SQ." & idxOutput, New commonObj.SubstDataElement(partecipante.Squadra))
            _ResultsData.Add("@@SD." & idxOutput, New commonObj.SubstDataElement(partecipante.SocDescrizione))
            _ResultsData.Add("@@SE." & idxOutput, New commonObj.SubstDataElement(partecipante.SocDescrizione))
            _ResultsData.Add("@@IG." & idxOutput, New commonObj.SubstDataElement(partecipante.identificativoGara))
            _ResultsData.Add("@@R." & idxOutput, New commonObj.SubstDataElement(partecipante.SocCodRegione))

            If _Ordinamento = Partecipante_Sort.enuSortOrder.posizione Then
                _ResultsData.Add("@@P." & idxOutput, New commonObj.SubstDataElement(partecipante.DNS))
            Else
                _ResultsData.Add("@@P." & idxOutput, New commonObj.SubstDataElement(Gara.displayTipoClOrPrestazione(partecipante.TipoCL.Trim, partecipante.Prestazione.prestazione)))
                ' And binds tighter than Or, so this reads disco Or peso Or (lungo And Vento <>
                ' "N"). The performance must then be a cPrestazioneLancioLungoPeso, or the CType
                ' fails.
                If _gara.TipoGaraE = Gara.TipoGaraEnum.disco Or _gara.TipoGaraE = Gara.TipoGaraEnum.peso Or _gara.TipoGaraE = Gara.TipoGaraEnum.lungo And _gara.Vento <> "N" Then
                    _ResultsData.Add("@@V." & idxOutput, New commonObj.SubstDataElement(CType(partecipante.Prestazione, cPrestazioneLancioLungoPeso).Vento))
                End If
            End If
        Next
        ' Equals the participant count, or 0 when the list is empty because idxOutput was never
        ' assigned.
        Return idxOutput
    End Function

    ''' <summary>
    ''' For Classifica or Classificaf on a non-relay running gara that is cross-country or road,
    ''' only participants with a non-blank ranking in the chosen field are kept. Only the Classifica
    ''' order is then sorted; other orders keep the list in the order getPartecipanti returned it.
    ''' </summary>
    Private Sub getListaPartecipanti()
        Dim classifica As String = ""
        _Partecipanti = getPartecipanti()

        If _Ordinamento = Partecipante_Sort.enuSortOrder.Classifica Or _Ordinamento = Partecipante_Sort.enuSortOrder.Classificaf Then
            If _gara.isGaraCorsa Then
                If Not _gara.isStaffetta Then
                    ' When isGaraCorsa is true, the gara must be a GaraCorsa for the DirectCast to
                    ' succeed.
                    If DirectCast(_gara, GaraCorsa).isCampestreStrada Then
                        ' select partecipanti classificati
                        Dim newPartecipanti As New List(Of Partecipante_gara)
                        For Each partecipante As Partecipante_gara In _Partecipanti
                            If _Ordinamento = Partecipante_Sort.enuSortOrder.Classificaf Then
                                classifica = partecipante.Classificaf.Trim
                            Else
                                classifica = partecipante.Classifica.Trim
                            End If
                            If classifica <> "" Then
                                newPartecipanti.Add(partecipante)
                            End If
                        Next
                        _Partecipanti = newPartecipanti
                    End If


                End If

            End If

        End If

        Select Case _Ordinamento
            Case Partecipante_Sort.enuSortOrder.Classifica
                _Partecipanti.Sort(New Partecipante_Sort(_Ordinamento))
                ' se non sono ancora presenti assegniamo posizioni per prestazione. 
                If _gara.TipoGara = "1" Or _gara.TipoGara = "6" Then

                    If _Partecipanti.Count > 0 Then
                        If _Partecipanti(0).Classifica.Trim = "" Then
                            _Partecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.enuSortOrder.prestazione))

                            Dim idx As Integer
                            Dim classifica1 As Integer = 0
                            Dim prestazioneOld As String = ""
                            Dim piazzamentoOld As String = ""
                            Dim ind As Integer = 0
                            For idx = 0 To _Partecipanti.Count - 1
                                ind += 1
                                ' Ties on both performance and piazzamento keep their existing
                                ' Classifica. With performances 10.5, 10.5 and 10.7, the first
                                ' gets " 1", the second is unchanged, and the third gets " 3".
                                ' PadLeft(2) turns 1 into " 1" and leaves 10 as "10".
                                If Not (prestazioneOld = _Partecipanti(idx).Prestazione.prestazione.Trim And piazzamentoOld = _Partecipanti(idx).Piazzamento.Trim()) Then
                                    classifica1 += 1
                                    prestazioneOld = _Partecipanti(idx).Prestazione.prestazione.Trim
                                    piazzamentoOld = _Partecipanti(idx).Piazzamento.Trim()
                                    _Partecipanti(idx).Classifica = ind.ToString.PadLeft(2)
                                End If

                            Next

                        End If


                    End If

                End If

        End Select


    End Sub


End Class
