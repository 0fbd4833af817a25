''' <summary>
''' Keeps at most one checked CheckBox per display group, using a Hashtable from group name to the
''' box last checked for it. Checking a box unchecks the box held for that group and stores the new
''' one in its place. When the held box is unchecked from outside this class, the group's layers are
''' hidden through MainForm.sigma_Controller. The AutoDisabling flag marks unchecks made by this
''' class itself so they do not hide layers. All work runs inside SyncLock on the instance.
''' </summary>
Public Class ControlCheckedController
    Private h As Hashtable
    Private AutoDisabling As Boolean

    Sub New()
        h = New Hashtable
    End Sub

    Sub SetControlChecked(ByVal c As CheckBox, ByVal grp As String)
        Dim d As DisplayTextParameters

        SyncLock (Me)

            If Not c.Tag Is Nothing Then
                d = New DisplayTextParameters(c.Tag.ToString, grp, -1, 100, -1)
            Else
                d = New DisplayTextParameters(c.Text, grp, -1, 100, -1)
            End If

            If c.Checked Then
                'gestione auto disable
                'verificare se è registrato in grp un altro checkbox e lo setto a off se presente
                If Me.h.ContainsKey(d.DisplayGroup) Then
                    'gruppo presente
                    'verifico che non sia lo stesso....non lo dovrebbe essere
                    If Not (h(d.DisplayGroup) Is c) Then
                        'disabilito il vecchio check box
                        Me.AutoDisabling = True
                        ' If the old box's change event calls back into SetControlChecked, the
                        ' lock is re-entered on the same thread. AutoDisabling stops that nested
                        ' call from hiding the group's layers.
                        CType(h(d.DisplayGroup), CheckBox).Checked = False
                        Me.AutoDisabling = False
                        h(d.DisplayGroup) = c
                    End If
                Else
                    Me.h.Add(d.DisplayGroup, c)
                End If
            Else
                If Me.h.ContainsKey(grp) Then
                    If (Me.h(grp)) Is c Then
                        If Not Me.AutoDisabling Then
                            MainForm.sigma_Controller.Hide_layersByGrp(d.DisplayGroup)
                        End If
                    End If
                End If
            End If
        End SyncLock
    End Sub


    Sub SetAllCkGrp_Off(ByVal c As CheckBox, ByVal grp As String)
        SyncLock (Me)
            If Me.h.ContainsKey(grp) Then
                If Not (Me.h(grp)) Is c Then

                    Me.AutoDisabling = True
                    CType(Me.h(grp), CheckBox).Checked = False
                    Me.AutoDisabling = False


                End If
            End If
        End SyncLock
    End Sub

End Class
