Public MustInherit Class DisplayLogic

    Private Const Oroimage As String = "medaglia-Oro.png"
    Private Const ArgImage As String = "medaglia-Argento.png"
    Private Const BroImage As String = "medaglia-Bronzo.png"

    Protected _Manifestazione As Sigma_G5.Manifestazione
    ''' <summary>
    ''' Shared by GetData and every override. Each placeholder key can be added only once per fill,
    ''' because Dictionary.Add throws on a duplicate key.
    ''' </summary>
    Protected _ResultsData As Dictionary(Of String, commonObj.SubstDataElement)


    Sub New(p_Manifestazione As Sigma_G5.Manifestazione)
        _Manifestazione = p_Manifestazione

        _ResultsData = New Dictionary(Of String, commonObj.SubstDataElement)
    End Sub

    Protected Overridable Sub Add_IntestazioneBreve()

        _ResultsData.Add("@@INTBREVE.", New commonObj.SubstDataElement(_Manifestazione.intestazione2))

    End Sub

    Protected Overridable Sub Add_Descrizione()

        _ResultsData.Add("@@DESCRIZIONE.", New commonObj.SubstDataElement(_Manifestazione.intestazione1))

    End Sub



    Public Function GetData(p_Manifestazione As Sigma_G5.Manifestazione) As Dictionary(Of String, commonObj.SubstDataElement)
        ' popolazione
        Dim RowCount As Integer = 0

        ' Clearing first lets GetData run more than once; otherwise the second call's Add would
        ' throw on keys that already exist.
        _ResultsData.Clear()

        _ResultsData.Add("@@LOC.", New commonObj.SubstDataElement(_Manifestazione.Località))

        ' Subclasses may replace these hooks. For example, DisplayLogic_Partecipanti fills
        ' "@@INTBREVE." from the gara instead of the manifestazione.
        Add_Descrizione()
        Add_IntestazioneBreve()

        ' intestazione1
        _ResultsData.Add("@@INTESTAZIONE1.", New commonObj.SubstDataElement(_Manifestazione.intestazione1))
        '  intestazione2
        _ResultsData.Add("@@INTESTAZIONE2.", New commonObj.SubstDataElement(_Manifestazione.intestazione2))
        '  intestazione3
        _ResultsData.Add("@@INTESTAZIONE3.", New commonObj.SubstDataElement(_Manifestazione.intestazione3))
        '  datainizio
        _ResultsData.Add("@@DATAINIZIO.", New commonObj.SubstDataElement(_Manifestazione.datainizio))
        '  datafine
        _ResultsData.Add("@@DATAFINE.", New commonObj.SubstDataElement(_Manifestazione.DataFine))
        '  organizzazione
        _ResultsData.Add("@@ORGANIZZAZIONE.", New commonObj.SubstDataElement(_Manifestazione.Organizzazione))
        '  sponsor
        _ResultsData.Add("@@SPONSOR.", New commonObj.SubstDataElement(_Manifestazione.sponsor))
        ' localita
        _ResultsData.Add("@@LOCALITA.", New commonObj.SubstDataElement(_Manifestazione.Località))
        ' elaborazione
        _ResultsData.Add("@@ELABORAZIONE.", New commonObj.SubstDataElement(_Manifestazione.ElaborazioneCronometraggio))


        ' Subclass rows are added here. A negative return leaves "@@GRD_MAXROWS." out, and the
        ' base version returns 1.
        RowCount = int_getData(_Manifestazione)
        If RowCount >= 0 Then
            _ResultsData.Add("@@GRD_MAXROWS.", New commonObj.SubstDataElement(CStr(RowCount)))

        End If

        Return _ResultsData
    End Function

    Protected Overridable Function int_getData(_Manifestazione As Sigma_G5.Manifestazione) As Integer
        Return 1
    End Function
    ''' <summary>
    ''' Integer.TryParse accepts surrounding spaces, so " 2" parses to 2 and gives the second medal
    ''' image. Values other than 1 to 3, or text that does not parse, give "".
    ''' </summary>
    Public Function Get_Medaglia_Filepath(posizione As String) As String
        Dim p As Integer = 0

        If Integer.TryParse(posizione, p) Then
            Select Case p
                Case 1

                    Get_Medaglia_Filepath = Oroimage
                Case 2
                    Get_Medaglia_Filepath = ArgImage
                Case 3

                    Get_Medaglia_Filepath = BroImage
                Case Else
                    Get_Medaglia_Filepath = ""
            End Select
        Else
            Get_Medaglia_Filepath = ""
        End If
    End Function
    ''' <summary>
    ''' With a template path of "C:\T", the result is "C:\T\..\bandiere_jpg\FRA.jpg". When
    ''' MostraBandiere is off, the result is "". The ITA fallback file is not checked for existence.
    ''' </summary>
    Public Function Get_ImgBandiere_FilePath(CodiceNazione As String) As String

        Dim s1 As String
        s1 = My.Settings.HtmlTemplatePath
        ' Without the trailing backslash, the relative segment would be glued onto the last folder
        ' name.
        If Not s1.EndsWith("\") Then
            s1 &= "\"
        End If
        s1 &= "..\bandiere_jpg\" & CodiceNazione & ".jpg"

        If My.Settings.MostraBandiere Then
            If Not System.IO.File.Exists(s1) Then
                CodiceNazione = "ITA"
                ' Cuts after the last backslash so that only the file name is replaced.
                s1 = s1.Substring(0, s1.LastIndexOf("\") + 1) & CodiceNazione & ".jpg"
            End If
            Return s1
        End If
        Get_ImgBandiere_FilePath = ""
    End Function

    Public Sub ReplaceDRecords(pgara As Gara)
        ' Record
        If MainForm.Prm_Record.IsRecordEnabled Then
            Dim idxRec As Integer
            For idxRec = 0 To 2
                _ResultsData.Add("@@DTR" & idxRec + 1 & ".", New commonObj.SubstDataElement(pgara._RK.Records(idxRec).TipoRecord))
                _ResultsData.Add("@@DRK" & idxRec + 1 & ".", New commonObj.SubstDataElement(pgara._RK.Records(idxRec).Prestazione))
            Next

        End If
    End Sub

    ''' <summary>
    ''' Subclasses may override this to name a different layout file.
    ''' </summary>
    Protected Overridable Function GetXMLTemplateFileName() As String

        Return "DefaultLayer.xml"
    End Function
End Class
