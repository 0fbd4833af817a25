' Declares a callback delegate that receives a Bitmap, and a contract whose methods each toggle
' one graphic screen by a visibility flag. Every method except ShowIntermedio declares a Boolean
' result; ShowIntermedio has no As clause, so it returns Object.
Imports System.Drawing

Imports Microsoft.VisualBasic

Public Delegate Sub cbDrawBitmapDelegate(ByVal bmp As Bitmap)

Interface IRALNEVO_Grf_Interface

    Function ShowIntermedio(ByVal isVisible As Boolean)
    Function ShowOrdinePartenza(ByVal isVisible As Boolean) As Boolean
    Function ShowRecordBattuto(ByVal IsVisible As Boolean) As Boolean 'mostra schermata vittoria
    Function ShowRecords(ByVal isVisible As Boolean) As Boolean 'mostra schermata pódio
    Function ShowScrollingText(ByVal IsVisible As Boolean) As Boolean
    Function ShowSottopancia(ByVal isVisible As Boolean) As Boolean
    Function ShowScrollingLine(ByVal isVisible As Boolean) As Boolean

End Interface
