''' <summary>
''' Groups three delegate types used as callbacks: showing an HTML page on a video layer, paging
''' lists for a race event, and reacting to a checked box.
''' </summary>
Public Class Interfaces
    Delegate Sub DisplayHtml(
  ByVal Layer As VideoWindow.LayersEnum,
  ByVal htmlUrl As String,
  ByVal VideoEffect As VideoWindow.VideoEffects,
  ByVal IsBybassConfirm As Boolean)
    Delegate Sub PagingListsDelegate(g As Gara, s As SingoloEvento, TemplateHtml As String, pagenum As Integer, orderby As AccessDbInterface.Ordinatox, isTurno As Boolean)
    Delegate Sub ControlChecked(o As CheckBox, grp As String)

End Class
