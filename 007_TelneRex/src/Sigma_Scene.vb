' Composes a scene from nine layer controllers held in a fixed array and routes display commands
' to them through a table that maps template ids to layers. The constructor first loads that table
' from an XML file in the template folder, building and saving a default when the file is missing
' or unreadable. It then calls loadObj; the loadObj(p_id) override below creates the layers. Show,
' hide and display calls look a template id up in the table to choose the layer slot. Each tick
' paints the paint-enabled layers in array order once is_init_Complete is set, holding lk00 so
' painting never overlaps layer creation or the clearing of a layer's items. Paging and selection
' commands go to every layer, while chrono, record and road-data calls are forwarded to the typed
' layer in their slot.
Imports commonObj
Imports commonObj.common
Imports zenriTor

<Serializable()> Partial Public Class Sigma_Scene
    Inherits Grf_Scene
    ''' <summary>
    ''' Get_layer_Mappings joins this name to the template folder, so for a folder "templates" the
    ''' table is read from "templates\MAPPING_SIGMA_TV.xml".
    ''' </summary>
    Const Layer_Mappings_Filename As String = "MAPPING_SIGMA_TV.xml"


    Const TMP_HTTP_BMP As String = "tmp_http.bmp"

    ''' <summary>
    ''' Nine slots, indexed 0 to 8, which loadObj fills by Layer_Controllers value; the paint and
    ''' navigation loops walk exactly these indices and skip empty slots, so adding a layer needs
    ''' both a larger array and new loop bounds.
    ''' </summary>
    Public layers(8) As Sigma_Layer_Controller

    ''' <summary>
    ''' Gates painting and the page and selection commands; it is set only after loadObj has created
    ''' every layer without an exception, or by int_LoadObj.
    ''' </summary>
    Public is_init_Complete As Boolean = False
    ''' <summary>
    ''' Set by the constructor before loadObj runs; every show, hide and display call resolves its
    ''' template id through this table.
    ''' </summary>
    Public Layer_map As Layer_Mappings
    ''' <summary>
    ''' Set as a side effect of Get_layer_Mappings to the full XML path, whether the table was read
    ''' from the file or rebuilt.
    ''' </summary>
    Public Layer_Map_FilePath As String = ""
    ''' <summary>
    ''' Held while the layer array is filled, while each layer paints, and while a layer's item list
    ''' is cleared, so a tick never paints a layer that is being replaced or emptied.
    ''' </summary>
    Dim lk00 = New Object

    Public img_path As String = ""

    ''' <summary>
    ''' The order matters: the mapping table must exist before loadObj. img_path keeps the path
    ''' exactly as passed, without the trailing backslash that Get_layer_Mappings adds to its own
    ''' ByVal copy.
    ''' </summary>
    Sub New(ByVal p_NoopFps As Byte, resolution As Size, ByVal p_img_Template_Path As String)

        MyBase.New(p_NoopFps, resolution, p_img_Template_Path)

        Layer_map = Get_layer_Mappings(p_img_Template_Path)

        img_path = p_img_Template_Path

        loadObj()


    End Sub

    ''' <summary>
    ''' Returns True even when the slot is empty, in which case nothing changes; when the slot is
    ''' filled, the size is set before the position.
    ''' </summary>
    Public Function setLayerPosandSize(ByVal layerId As Layer_Controllers, p As Point, s As Size) As Boolean
        If Me.layers(layerId) IsNot Nothing Then
            Me.layers(layerId).Size = s
            Me.layers(layerId).SetRelativePosition(p)
        End If
        Return True
    End Function


    ''' <summary>
    ''' Builds every layer at the origin with the full scene size and z-order 100, all inside lk00,
    ''' so a concurrent tick cannot paint a half-filled array. Any exception is shown in a message
    ''' box and leaves is_init_Complete False, which keeps ticks and paging inert.
    ''' </summary>
    Overrides Sub loadObj(ByVal p_id As String)

        Dim sit As New Dictionary(Of String, SubstDataElement)


        Try
            SyncLock lk00

                layers(Layer_Controllers.Generic) = New Sigma_Generic_Layer(New Point(0, 0), MyBase.m_size, 100, "Generic")

                layers(Layer_Controllers.Lower) = New Sigma_Lower_Layer(New Point(0, 0), MyBase.m_size, 100, "Lower")
                layers(Layer_Controllers.Main) = New Sigma_Main_Layer(New Point(0, 0), MyBase.m_size, 100, "Main")

                layers(Layer_Controllers.Ticker) = New Sigma_Ticker_Layer(New Point(0, 0), MyBase.m_size, 100, "Ticker")


                layers(Layer_Controllers.Crono) = New Sigma_Cron_Layer(New Point(0, 0), MyBase.m_size, 100, "Cron_ExtraData")
                layers(Layer_Controllers.REK) = New Sigma_REK_Layer(New Point(0, 0), MyBase.m_size, 100, "REK")


                layers(Layer_Controllers.StradaBox) = New Sigma_STRADA_Layer(New Point(0, 0), MyBase.m_size, 100, "LeftBox")
                layers(Layer_Controllers.Left) = New Sigma_Left_Layer(New Point(0, 0), MyBase.m_size, 100, "LeftBox")

                layers(Layer_Controllers.Upper) = New Sigma_Upper_Layer(New Point(0, 0), MyBase.m_size, 100, "Upper")


            End SyncLock

            ' Runs after the lock is released. The REK template is loaded once here, and its layer
            ' stays hidden but paint-enabled. StradaBox is both hidden and excluded from painting
            ' until DisplayData or DoDisplayTasti enables it.
            Load_Template_Rek("REK")
            layers(Layer_Controllers.REK).setVisibleState(False)
            layers(Layer_Controllers.REK).isPaintEnabled = True

            layers(Layer_Controllers.StradaBox).setVisibleState(False)
            layers(Layer_Controllers.StradaBox).isPaintEnabled = False

            is_init_Complete = True



        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Hides by group name compared in upper case, so "crono" and "CRONO" match the same case;
    ''' names outside the cases below are ignored, and a Nothing name throws. CRONO and the record
    ''' names go through HideData, which resolves them with the mapping table and falls back to
    ''' Generic for ids the table lacks. The other groups address fixed slots and skip any slot that
    ''' is empty.
    ''' </summary>
    Public Sub HideData_by_Grp(ByVal p_Grp As String)

        Select Case p_Grp.ToUpper

            Case "CRONO"

                Me.HideData("CRONO")


            ' Every record variant hides the single REK layer; this method offers no per-record
            ' hide.
            Case "RK1", "RK2", "RK3", "RKALL", "REK"


                Me.HideData("REK")

            Case "SOTTOPANCIA"

                If layers(Layer_Controllers.Lower) IsNot Nothing Then

                    layers(Layer_Controllers.Lower).isDeActivateEvent()
                    layers(Layer_Controllers.Lower).setVisibleState(False)
                End If
                ' Lower is hidden directly, while the text part is hidden through the mapping
                ' table, so it follows wherever TEXT_SOTTOPANCIA is mapped.
                Me.HideData("TEXT_SOTTOPANCIA")


            Case "TEXT", "CENTRALE"

                If layers(Layer_Controllers.Main) IsNot Nothing Then

                    layers(Layer_Controllers.Main).isDeActivateEvent()
                    layers(Layer_Controllers.Main).setVisibleState(False)
                End If

                If layers(Layer_Controllers.Generic) IsNot Nothing Then

                    layers(Layer_Controllers.Generic).isDeActivateEvent()
                    layers(Layer_Controllers.Generic).setVisibleState(False)
                End If


            Case "TICKER"

                If layers(Layer_Controllers.Ticker) IsNot Nothing Then

                    layers(Layer_Controllers.Ticker).isDeActivateEvent()
                    layers(Layer_Controllers.Ticker).setVisibleState(False)
                End If

            Case "GENERIC"


                If layers(Layer_Controllers.Generic) IsNot Nothing Then

                    layers(Layer_Controllers.Generic).isDeActivateEvent()
                    layers(Layer_Controllers.Generic).setVisibleState(False)
                End If


            ' Hides the Lower layer, as SOTTOPANCIA does (without its text key).
            Case "BOX"

                If layers(Layer_Controllers.Lower) IsNot Nothing Then

                    layers(Layer_Controllers.Lower).isDeActivateEvent()
                    layers(Layer_Controllers.Lower).setVisibleState(False)
                End If

            ' Hides only the StradaBox slot. The Left layer, which RISULTATISTRADA_SOC targets in
            ' the default table although grouped as LEFTBOX, is hidden by the LEFT group instead.
            Case "LEFTBOX"

                If layers(Layer_Controllers.StradaBox) IsNot Nothing Then

                    layers(Layer_Controllers.StradaBox).isDeActivateEvent()
                    layers(Layer_Controllers.StradaBox).setVisibleState(False)
                End If


            Case "LEFT"

                If layers(Layer_Controllers.Left) IsNot Nothing Then

                    layers(Layer_Controllers.Left).isDeActivateEvent()
                    layers(Layer_Controllers.Left).setVisibleState(False)
                End If

            Case "UPPER"


                If layers(Layer_Controllers.Upper) IsNot Nothing Then

                    layers(Layer_Controllers.Upper).isDeActivateEvent()
                    layers(Layer_Controllers.Upper).setVisibleState(False)
                End If


        End Select

    End Sub

    ''' <summary>
    ''' Unlike HideData_by_Grp, this does not check the slot, so the call throws if the resolved
    ''' layer is Nothing, for example before loadObj has filled the array. An unknown id hides the
    ''' Generic layer.
    ''' </summary>
    Public Sub HideData(p_Template_Id As String)

        Dim Layer_id As Layer_Controllers = Me.getTarget_Layer_Id_From_Template_Id(p_Template_Id)

        Me.layers(Layer_id).isDeActivateEvent()
        Me.layers(Layer_id).setVisibleState(False)

    End Sub

    ''' <summary>
    ''' Only sets visibility: it neither loads data nor enables painting, so a layer whose
    ''' isPaintEnabled is False, such as StradaBox after loadObj, stays undrawn.
    ''' </summary>
    Public Sub ShowData(p_Template_Id As String)

        Dim Layer_id As Layer_Controllers = Me.getTarget_Layer_Id_From_Template_Id(p_Template_Id)

        Me.layers(Layer_id).setVisibleState(True)

    End Sub

    ''' <summary>
    ''' The two-argument form always forces the layer visible.
    ''' </summary>
    Public Sub DisplayData(p_Template_Id As String, p_Data As Dictionary(Of String, SubstDataElement))

        Me.DisplayData(p_Template_Id, p_Data, True)

    End Sub

    ''' <summary>
    ''' An unknown template id is silently ignored here, unlike HideData, which falls back to
    ''' Generic. The template is loaded before InitData receives the same dictionary. Painting is
    ''' enabled and the layer activated even when IsforceVisible is False, so visibility is the only
    ''' thing the flag holds back. Example with the default table: "TEXT_MIDDLE" resolves to mapping
    ''' name TEXT_MIDDLE on the Generic slot.
    ''' </summary>
    Public Sub DisplayData(p_Template_Id As String, p_Data As Dictionary(Of String, SubstDataElement), IsforceVisible As Boolean)

        Dim p_LayerMapping As Layer_Mapping = Layer_map.Get_LayerMapping_by_Template_id(p_Template_Id)

        If p_LayerMapping IsNot Nothing Then

            Dim Layer_id As Layer_Controllers = p_LayerMapping.LayerId

            Load_Template(p_Data, p_LayerMapping.Mapping_Name, Layer_id)

            Me.layers(Layer_id).InitData(p_Data)

            If IsforceVisible Then Me.layers(Layer_id).setVisibleState(True)
            Me.layers(Layer_id).isPaintEnabled = True

            Me.layers(Layer_id).isActivateEvent()

        End If

    End Sub

    ''' <summary>
    ''' Looks the mapping up by the button's template name and hands the whole mapping to
    ''' Load_Template_Tasti; unlike DisplayData, it calls neither InitData nor isActivateEvent.
    ''' </summary>
    Public Sub DoDisplayTasti(ByVal p_tasto As Tasto)

        Dim p_LayerMapping As Layer_Mapping = Layer_map.Get_LayerMapping_by_Template_id(p_tasto.getTemplateName)

        If p_LayerMapping IsNot Nothing Then

            Dim Layer_id As Layer_Controllers = p_LayerMapping.LayerId

            Load_Template_Tasti(p_LayerMapping, p_tasto)

            Me.layers(Layer_id).setVisibleState(True)
            Me.layers(Layer_id).isPaintEnabled = True

        End If

    End Sub


    ''' <summary>
    ''' Adds a trailing backslash if missing. If deserialization throws or returns Nothing, the
    ''' default table below is built and written out.
    ''' </summary>
    Private Function Get_layer_Mappings(p_img_Template_Path As String) As Layer_Mappings

        Dim lo_Layer_Mappings As New Layer_Mappings

        If Not p_img_Template_Path.EndsWith("\") Then p_img_Template_Path &= "\"

        Layer_Map_FilePath = p_img_Template_Path & Layer_Mappings_Filename

        Try

            lo_Layer_Mappings = Nothing

            Try
                ' Me.Layer_map is still Nothing at this point, because the constructor assigns it
                ' from this function's result.
                lo_Layer_Mappings = g_Serializer.DeSerialize(Layer_Map_FilePath, Me.Layer_map)
            Catch exDeserialize As Exception
                ' A read failure is treated like a missing file, so an unreadable XML is rebuilt
                ' from the default table below.
                lo_Layer_Mappings = Nothing
            End Try

            ' The default table is used only when no readable file exists; an existing file always
            ' wins, so entries added here reach an installation only once its XML is removed or
            ' edited.
            If lo_Layer_Mappings Is Nothing Then


                lo_Layer_Mappings = New Layer_Mappings(Layer_Map_FilePath)

                'TEMPLATE MAPPING

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("ORDINI01", "ordini01", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("ORDINI04", "ordini04x", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("ORDINI01L", "ordini01l", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("ORDINI04L", "ordini04xl", "Main", "Centrale", Layer_Controllers.Main))


                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("LOGO", "logo", "Main", "Upper", Layer_Controllers.Upper))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATI01", "Risultati01", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATI04", "Risultati04x", "Main", "Centrale", Layer_Controllers.Main))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATI01L", "Risultati01l", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATI04L", "Risultati04xl", "Main", "Centrale", Layer_Controllers.Main))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("REACT01", "React01", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("REACT04", "React04x", "Main", "Centrale", Layer_Controllers.Main))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("REACT01L", "React01l", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("REACT04L", "React04l", "Main", "Centrale", Layer_Controllers.Main))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("GARAPRESENTAZIONE", "GARAPRESENTAZIONE", "Main", "Centrale", Layer_Controllers.Main))
                ' 001's combined-event presentation sends this id.
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("GARA_PRESENTAZIONE", "GARAPRESENTAZIONE", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("BOX_ORDINI01", "BOX_ordini01", "Lower", "LOWBOX", Layer_Controllers.Lower))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("BOX_ORDINI04", "BOX_ordini04x", "Lower", "LOWBOX", Layer_Controllers.Lower))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("BOX_GARAPRESENTAZIONE", "BOX_GARAPRESENTAZIONE", "Lower", "LOWBOX", Layer_Controllers.Lower))


                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("PODIO01", "Podio01", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("PODIO04", "Podio04x", "Main", "Centrale", Layer_Controllers.Main))


                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("PROGRAMMA", "Programma", "Main", "Centrale", Layer_Controllers.Main))


                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("CLASSIFICASOCPODIO", "ClassificaSocPodio", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("CLASSIFICASOC", "ClassificaSoc", "Main", "Centrale", Layer_Controllers.Main))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("CLASSIFICACOMPODIO", "ClassificaComPodio", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("CLASSIFICACOM", "ClassificaCom", "Main", "Centrale", Layer_Controllers.Main))


                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("MEDAGLIERE", "Medagliere", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("PHOTOFINISH", "PHOTOFINISH", "Main", "Centrale", Layer_Controllers.Main))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("MANIFESTAZIONEPRESENTAZIONE", "MANIFESTAZIONEPRESENTAZIONE", "Main", "Centrale", Layer_Controllers.Main))

                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("DETTAGLIOATLETA", "Dettaglio_Atleta", "Lower", "SOTTOPANCIA", Layer_Controllers.Lower))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATICORSA", "Risultati_Atleta_Corsa", "Lower", "SOTTOPANCIA", Layer_Controllers.Lower))
                ' This is a second entry under the id RISULTATICORSA, with a different template;
                ' which of the two a lookup returns is decided by Get_LayerMapping_by_Template_id.
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATICORSA", "Risultati_Atleta_Staffetta", "Lower", "SOTTOPANCIA", Layer_Controllers.Lower))

                ' The long-race tab sends this id for the same page.
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("PARTECIPANTE_RISULTATI_CORSA", "Risultati_Atleta_Corsa", "Lower", "SOTTOPANCIA", Layer_Controllers.Lower))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATIALTO", "Risultati_Atleta_Alto", "Lower", "SOTTOPANCIA", Layer_Controllers.Lower))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATILANCIO", "Risultati_Atleta_Lancio", "Lower", "SOTTOPANCIA", Layer_Controllers.Lower))


                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("TEXT_SCROLLING_BOTTOMLINE", "TEXT_SCROLLING_BOTTOMLINE", "Ticker", "Ticker", Layer_Controllers.Ticker))


                ' These text templates land on the Generic layer even though grouped as Centrale
                ' or SOTTOPANCIA. This is why hiding TEXT or SOTTOPANCIA also hides Generic.
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("TEXT_MIDDLE", "TEXT_MIDDLE", "Main", "Centrale", Layer_Controllers.Generic))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("TEXT_SOTTOPANCIA", "TEXT_SOTTOPANCIA", "Lower", "SOTTOPANCIA", Layer_Controllers.Generic))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("TEXT_SCROLLING_MIDDLE", "TEXT_SCROLLING_MIDDLE", "Main", "Centrale", Layer_Controllers.Generic))


                ' With this table, CRON_GIRO and CRON_GIRODIFF are the only ids that
                ' DoDisplay_Cron_Extradata can resolve to the Crono slot.
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("REK", "REK", "REK", "Rek", Layer_Controllers.REK))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("CRON_GIRO", "CRON_GIRO", "CRON_GIRO", "Crono", Layer_Controllers.Crono))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("CRON_GIRODIFF", "CRON_GIRODIFF", "CRON_GIRODIFF", "Crono", Layer_Controllers.Crono))


                ' The two road entries go to different slots: the plain one goes to StradaBox,
                ' which loadObj leaves paint-disabled, and the _Soc one goes to Left.
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATISTRADA", "RisultatiStrada", "LeftBox", "LEFTBOX", Layer_Controllers.StradaBox))
                lo_Layer_Mappings.Mapping.Add(New Layer_Mapping("RISULTATISTRADA_SOC", "RisultatiStrada_Soc", "LeftBox", "LEFTBOX", Layer_Controllers.Left))

                ' If this call or any Add above throws, the catch below shows a message and the
                ' table built so far is still returned.
                lo_Layer_Mappings.Serialize_me()


            End If


        Catch ex As Exception

            MsgBox("error loading templates ")

        End Try

        Return lo_Layer_Mappings

    End Function

    ''' <summary>
    ''' Falls back to the Generic slot for ids missing from the table; for example, "REK" gives REK
    ''' while "XYZ" gives Generic, so HideData and ShowData act on Generic for unknown ids.
    ''' </summary>
    Public Function getTarget_Layer_Id_From_Template_Id(p_Template_Id As String) As Layer_Controllers

        Dim lo_Layer_Mapping As Layer_Mapping = Me.Layer_map.Get_LayerMapping_by_Template_id(p_Template_Id)
        If lo_Layer_Mapping IsNot Nothing Then

            Return lo_Layer_Mapping.LayerId

        End If

        Return Layer_Controllers.Generic

    End Function

    ''' <summary>
    ''' The path comes from the shared Grf_Scene.GetImgPath with ".xml" appended; no instance state
    ''' is used, so this scene's img_path has no effect on the result.
    ''' </summary>
    Public Function GetXmlTemplateFromTemplateId(templateId As String) As String

        Dim p_img_Template_Path As String = ""

        p_img_Template_Path = Grf_Scene.GetImgPath(templateId) & ".xml"

        Return p_img_Template_Path

    End Function


    Public Function Unload_Template(templateId As String) As Boolean


        Return True
    End Function

    ''' <summary>
    ''' Marks initialisation as complete without creating any layers and ignores p_id; the paint and
    ''' paging loops skip the empty slots this can leave.
    ''' </summary>
    Public Sub int_LoadObj(p_id As String)

        is_init_Complete = True
    End Sub


    ''' <summary>
    ''' Nothing is drawn until is_init_Complete is set. Layers paint in slot order 0 to 8 onto the
    ''' same Graphics, so a later slot draws over an earlier one; the z-order of 100 given to each
    ''' layer is not read here. The lock is taken per layer, so a clear or rebuild can run between
    ''' two layers of one tick but never during one layer's paint.
    ''' </summary>
    Protected Overrides Sub int_TickEvent(g As Graphics, p_dstSize As System.Drawing.Size)

        If is_init_Complete Then

            For i = 0 To 8

                If Me.layers(i) IsNot Nothing Then
                    If Me.layers(i).isPaintEnabled Then

                        SyncLock lk00
                            ' Each layer receives a new PaintEventArgs over the tick's Graphics
                            ' with the scene rectangle as clip, and the scene itself as sender.
                            Me.layers(i).Paint(Me, New PaintEventArgs(g, Me.Rect), Me.Rect)

                        End SyncLock

                    End If

                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' Every non-empty layer receives the id, the source and its own data object, regardless of
    ''' which layer the id would map to; unlike painting, this runs outside lk00.
    ''' </summary>
    Public Sub PageNext(id As String, source As String)

        If is_init_Complete Then

            For i = 0 To 8

                If Me.layers(i) IsNot Nothing Then

                    Me.layers(i).Page_Next(id, source, Me.layers(i).GetDataobj)

                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' Reaches every layer in the same way as PageNext, but for the previous page.
    ''' </summary>
    Public Sub PagePrev(id As String, source As String)
        If is_init_Complete Then

            For i = 0 To 8

                If Me.layers(i) IsNot Nothing Then

                    Me.layers(i).Page_Prev(id, source, Me.layers(i).GetDataobj)

                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' SelectedIdx is passed to every layer unchanged; no range check happens here, so any bounds
    ''' handling is left to each layer.
    ''' </summary>
    Public Sub Select_Item(id As String, source As String, SelectedIdx As Integer)

        If is_init_Complete Then

            For i = 0 To 8

                If Me.layers(i) IsNot Nothing Then

                    Me.layers(i).SelectItem(id, source, Me.layers(i).GetDataobj, SelectedIdx)

                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' Reaches every non-empty layer, as PageNext does.
    ''' </summary>
    Public Sub Select_NextItem(id As String, source As String)

        If is_init_Complete Then

            For i = 0 To 8

                If Me.layers(i) IsNot Nothing Then

                    Me.layers(i).SelectNextItem(id, source, Me.layers(i).GetDataobj)

                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Reaches every non-empty layer, as PageNext does.
    ''' </summary>
    Public Sub Select_PrevItem(id As String, source As String)

        If is_init_Complete Then

            For i = 0 To 8

                If Me.layers(i) IsNot Nothing Then

                    Me.layers(i).SelectPrevItem(id, source, Me.layers(i).GetDataobj)

                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' The Crono slot must hold a Sigma_Cron_Layer, so calling this before loadObj has filled the
    ''' slot throws.
    ''' </summary>
    Public Sub init_Cron_Layer(IsinitCron As Boolean, IsinitRK As Boolean, prm_opzioni As Prm_OpzioniRecord)

        CType(Me.layers(Layer_Controllers.Crono), Sigma_Cron_Layer).init_Cron_Layer(prm_opzioni)

    End Sub

    ''' <summary>
    ''' templateFilename is looked up as a template id; for example, "CRON_GIRO" in the default
    ''' table selects the Crono slot, and an unknown id does nothing.
    ''' </summary>
    Public Sub DoDisplay_Cron_Extradata(p_Data As Cron_InfoData, templateFilename As String)

        Dim p_LayerMapping As Layer_Mapping = Layer_map.Get_LayerMapping_by_Template_id(templateFilename)

        If p_LayerMapping IsNot Nothing Then

            Dim Layer_id As Layer_Controllers = p_LayerMapping.LayerId

            ' The items are cleared under lk00 so that a tick never paints a list while it is
            ' being emptied.
            SyncLock lk00
                Me.layers(Layer_id).m_Grf_Items.Clear()
            End SyncLock

            Load_Template_Cron_Extradata(p_LayerMapping, p_Data)


            Me.layers(Layer_id).setVisibleState(True)
            Me.layers(Layer_id).isPaintEnabled = True

        End If

    End Sub


    ''' <summary>
    ''' Delegates to the chrono layer and throws if that slot is empty or holds another type.
    ''' </summary>
    Public Sub Hide_Cron_ExtraData()

        CType(Me.layers(Layer_Controllers.Crono), Sigma_Cron_Layer).Hide_Cron_ExtraData()

    End Sub


    ''' <summary>
    ''' Passes every display switch and label unchanged to the chrono layer, with the same slot
    ''' requirement as Hide_Cron_ExtraData.
    ''' </summary>
    Public Sub setItemToDisplay(ByVal p_IsVelocitaEnabled As Boolean, ByVal p_isPassaggioEnabled As Boolean, ByVal p_IsGiroEnabled As Boolean, ByVal p_IsLapToGo As Boolean, ByVal p_FinalLabel As String, ByVal p_Giro_Label As String, p_isShowVel799 As Boolean)

        CType(Me.layers(Layer_Controllers.Crono), Sigma_Cron_Layer).setItemToDisplay(p_IsVelocitaEnabled, p_isPassaggioEnabled, p_IsGiroEnabled, p_IsLapToGo, p_FinalLabel, p_Giro_Label, p_isShowVel799)

    End Sub



    Public Sub Set_Layer_Records(isVisible As Boolean, r As OfficialRecords, prm_opzioni_Record As Prm_OpzioniRecord)

    End Sub

    ''' <summary>
    ''' Forwards the three record visibility flags and the substitution data to the REK layer, which
    ''' loadObj creates paint-enabled but hidden.
    ''' </summary>
    Public Sub Set_Record(is_RK1_Visible As Boolean, is_RK2_Visible As Boolean, is_RK3_Visible As Boolean, p_data As Dictionary(Of String, SubstDataElement))

        CType(Me.layers(Layer_Controllers.REK), Sigma_REK_Layer).Set_Record(is_RK1_Visible, is_RK2_Visible, is_RK3_Visible, p_data)


    End Sub

    ''' <summary>
    ''' Returns whatever the StradaBox layer's start_reading returns; the call works regardless of
    ''' that layer's visibility or paint state.
    ''' </summary>
    Public Function Layer_strada_start_reading(connstring As String, id As Integer, gara_id As String) As String

        Return CType(Me.layers(Layer_Controllers.StradaBox), Sigma_STRADA_Layer).start_reading(connstring, id, gara_id)

    End Function

    ''' <summary>
    ''' Counterpart to Layer_strada_start_reading, acting on the same slot.
    ''' </summary>
    Public Sub Layer_strada_stop_reading()
        CType(Me.layers(Layer_Controllers.StradaBox), Sigma_STRADA_Layer).stop_reading()
    End Sub

End Class

#Region "LAYERS"

''' <summary>
''' Layer for the Upper slot, which shows the LOGO template in the default table. The full
''' constructor also copies the z-order into m_Relative_ZORDER after the base constructor has run.
''' </summary>
Public Class Sigma_Upper_Layer
    Inherits Sigma_Layer_Controller

    Public Sub New()

    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Zorder As Integer, p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)

        Me.m_Relative_ZORDER = p_Zorder
    End Sub

End Class

#End Region
