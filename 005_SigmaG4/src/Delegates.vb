''' <summary>
''' Hands a layer's current bitmap to the key/fill composer (KeyFillClass.setL1Bmp/setL2Bmp/setL3Bmp).
''' </summary>
Public Delegate Sub SetKfBitmap(ByVal bmp As Bitmap)

''' <summary>
''' Draws the renderer's current frame into g, inside r (VMR9RenderLessHelper.SnapImage).
''' </summary>
Public Delegate Sub VMR9DrawBitMapCallBack(ByVal g As Graphics, ByVal r As Rectangle)

''' <summary>
''' Asks the owner of a drawing surface to run the given draw callback on it (frmLayer1.VMR9RequestDrawBitmapCB).
''' </summary>
Public Delegate Sub VMR9RequestDrawBitMapCallBack(ByVal drawCallBack As VMR9DrawBitMapCallBack)
