''' <summary>
''' Holds two callback delegate types: a checkbox-in-group notification and a template display
''' request.
''' </summary>
Public Class Interfaces
    Public Delegate Sub ControlChecked(o As CheckBox, grp As String)
    Public Delegate Sub DisplayTargetDelegate(Target_Layer_ID As String, Template_Id As String, Data As Dictionary(Of String, commonObj.SubstDataElement), ByVal isBypassConfirm As Boolean, ByVal isForceVisible As Boolean)
End Class
