' TGBase is the base user control for a competition tab. It stores the event, the competition ID,
' the competition type and a checkbox callback, and it reads the competition status once at
' construction. Its anthem helpers build an mp3 path from the team of the first podium entry.
' ControlCheckedController keeps one recorded checkbox per display group in a hashtable. When
' another box in the same group is checked, it unchecks the recorded one. When the user unchecks
' the recorded box, it hides that group's display layers.
Imports commonObj
Imports commonObj.Interfaces

Partial Public Class TGBase
    Inherits UserControl
    ''' <summary>
    ''' Callback that derived tabs call with the sending checkbox and its display group. For
    ''' example, TGLancio passes "Centrale".
    ''' </summary>
    Protected ControlCheckedDelegate As ControlChecked


    Private _TipoGaraE As Gara.TipoGaraEnum
    Public ReadOnly Property TipogaraE() As Gara.TipoGaraEnum
        Get
            Return _TipoGaraE
        End Get
    End Property
    Protected _Manifestazione As Manifestazione
    Protected _garaID As String
    Public ReadOnly Property garaID() As String
        Get
            Return _garaID
        End Get
    End Property
    Protected _gara_status As Gara_Status
    Private IsReleaseRequired As Boolean

    ''' <summary>
    ''' Does nothing here; derived tabs override it to clear their own boxes.
    ''' </summary>
    Public Overridable Sub clear_CK_RK(isSet As Boolean)
    End Sub

    ''' <summary>
    ''' Only builds the controls; the event, ID, delegate and status are left unset.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGaraE As Gara.TipoGaraEnum, pControlcheckedDelegate As ControlChecked)
        InitializeComponent()

        Me._TipoGaraE = pTipoGaraE
        Me.ControlCheckedDelegate = pControlcheckedDelegate

        Me._Manifestazione = pManifestazione
        Me._garaID = pGaraID
        ' The status is read once here, so it reflects the competition at construction time and
        ' this class never refreshes it.
        Me._gara_status = _Manifestazione.getGaraStatus(_garaID)
    End Sub
    ''' <summary>
    ''' Get indice turno/batteria in uso
    ''' </summary>
    Public Overridable Function GetIndiceGara() As IndiceGara

        ' Returns Nothing unless a derived tab overrides it, so callers must handle Nothing.
        Return Nothing
    End Function
    Public Overridable Sub refreshdata()
    End Sub

#Region " Release sound "
    ''' <summary>
    ''' Individual mode takes the first entry of the position-1 podium list. Multiple mode takes the
    ''' first entry of the combined-ranking podium. In both cases the file name is that team's name
    ''' followed by ".mp3".
    ''' </summary>
    Protected Sub PlayInno(IsMultipla As Boolean)
        Dim myinno As String = ""
        If Not IsMultipla Then
            Dim l As List(Of Partecipante_gara) = _Manifestazione.GetPartecipanti_ClassificaF_Podio(_Manifestazione.getgara(_garaID), 1)
            ' If the podium list is empty, myinno stays empty and the path below ends at the inni
            ' folder with no file name.
            If l.Count > 0 Then
                myinno = l(0).Squadra + ".mp3"
            End If
        Else
            Dim l As List(Of Classifica_Combinate) = _Manifestazione.GetCombinate_Classifica_Podio(_garaID, 1, DisplayDataManager.Get_Formato_Nominativo)
            If l.Count > 0 Then
                myinno = l(0).Squadra.Squadra + ".mp3"
            End If

        End If
        ' The anthem folder is a sibling of the HTML template folder. For example, template path
        ' X\html and team ABC give X\html\..\inni\ABC.mp3.
        myinno = MainForm.Prm_Template.HtmlTemplatePath + "\..\inni\" + myinno
        MainForm.sigma_Controller.PlaySound(myinno)
    End Sub

    ''' <summary>
    ''' Overload that plays the anthem for the individual podium.
    ''' </summary>
    Protected Sub PlayInno()
        PlayInno(False)
    End Sub
    Protected Sub StopInno()
        MainForm.sigma_Controller.stopSound()
    End Sub
#End Region
End Class

Public Class ControlCheckedController
    ''' <summary>
    ''' Maps each display group to the CheckBox currently recorded as checked for it.
    ''' </summary>
    Private h As Hashtable
    ''' <summary>
    ''' True while the controller unchecks a box itself. The CheckedChanged event that re-enters
    ''' SetControlChecked then skips hiding the layers.
    ''' </summary>
    Private AutoDisabling As Boolean

    Public Sub New()
        h = New Hashtable()

    End Sub

    ''' <param name="grp">Checkbox Group /Display Layers Group (NOTA: LeaderBoard/Classifica condividono grp Centrale e Podio Laterale)</param>
    Public Sub SetControlChecked(c As CheckBox, grp As String)
        ' SyncLock on the same thread is reentrant, so the nested call raised by unchecking
        ' another box does not block.
        SyncLock Me
            Dim p As DisplayTextParameters
            'rev 02.04 Localization name fixed
            '" Label CAmbiata col tag
            If c.Tag IsNot Nothing Then
                ' The Tag, when set, is used as the name instead of the visible Text.
                p = New DisplayTextParameters(c.Tag.ToString, grp, -1, 100, -1)
            Else
                p = New DisplayTextParameters(c.Text, grp, -1, 100, -1)
            End If
            If c.Checked Then


                ' If another box is recorded for the group, that box is unchecked without hiding
                ' layers and this one replaces it. If this box is already recorded, nothing
                ' changes.
                If h.ContainsKey(p.DisplayGroup) Then
                    If h.Item(p.DisplayGroup) IsNot c Then
                        AutoDisabling = True
                        CType(h.Item(p.DisplayGroup), CheckBox).Checked = False
                        AutoDisabling = False
                        Me.h.Item(p.DisplayGroup) = c

                    End If
                Else
                    h.Add(p.DisplayGroup, c)


                End If

            Else
                ' Layers are hidden only when the unchecked box is the recorded one and the
                ' uncheck came from the user. The hashtable entry is kept.
                If (h.ContainsKey(grp) AndAlso h.Item(grp) Is c) AndAlso Not AutoDisabling Then
                    Sigma_G7.MainForm.sigma_Controller.Hide_layersByGrp(p.DisplayGroup)
                End If
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Uncheck di tutte le box non selezionate
    ''' Non genera un comando di spegnimento dell' overlay (nel caso in cui ci fosse)
    ''' Da utilizzare in modo che solo un checkbox sia selezionato contemporaneamente
    ''' </summary>
    ''' <param name="grp">Checkbox Group</param>
    Public Sub SetAllCkGrp_Off(c As CheckBox, grp As String)
        ' Unchecks the group's recorded box if it differs from c. It neither hides layers nor
        ' records c.
        SyncLock Me
            If h.ContainsKey(grp) Then
                If h.Item(grp) IsNot c Then
                    AutoDisabling = True
                    CType(h.Item(grp), CheckBox).Checked = False
                    AutoDisabling = False
                End If
            End If
        End SyncLock
    End Sub

End Class
