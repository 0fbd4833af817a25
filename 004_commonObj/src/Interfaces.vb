' Holds two delegate types: one for checkbox change callbacks with a group name, and one for
' display requests carrying substitution data.
Imports System.Windows.Forms

Public Class Interfaces
    Public Delegate Sub ControlChecked(ByVal o As CheckBox, ByVal grp As String)
    Public Delegate Sub DisplayTargetDelegate(ByVal Target_Layer_ID As String, ByVal Template_Id As String, Data As Dictionary(Of String, SubstDataElement), ByVal isBypassConfirm As Boolean, ByVal isForceVisible As Boolean)
End Class
