' Declares two callback signatures for tab pages; the first returns a Boolean result.
Imports System.Windows.Forms
Public Delegate Function PreRemoveTab(tabPage As CtlTabEx, idx As Integer) As Boolean
Public Delegate Sub SelectedTabPageChanged(tabPage As TabPage)
