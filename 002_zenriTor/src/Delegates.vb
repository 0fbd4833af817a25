''' <summary>
''' Paints one frame: the host draws its scene on g at drawSize; isHighSpeed marks the per-frame
''' pass (True) apart from the full background paint (False); targetSize is the delivered frame size.
''' </summary>
Public Delegate Sub TickPaint(ByVal g As Graphics, ByVal drawSize As Size, ByVal isHighSpeed As Boolean, ByVal targetSize As Size)

''' <summary>
''' Draws the renderer's latest video frame into r on g (VMR9RenderLessHelper.SnapImage).
''' </summary>
Public Delegate Sub VMR9DrawBitMapCallBack(ByVal g As Graphics, ByVal r As Rectangle)

''' <summary>
''' Asks the host to call the given draw callback with a Graphics and rectangle of its own.
''' </summary>
Public Delegate Sub VMR9RequestDrawBitMapCallBack(ByVal cb As VMR9DrawBitMapCallBack)
