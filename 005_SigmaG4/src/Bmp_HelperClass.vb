' Keeps one shared bitmap together with an ImageAttributes object that turns a key color
' transparent and scales alpha, so callers can draw the bitmap with those attributes. SetBMP and
' GetBMP share one lock. They swap the bitmap and track pending refreshes in a counter: each set
' adds one, and each get takes one away but never below zero. resize swaps in a new 32bpp ARGB
' bitmap only when the size changes. The constructor must build the color matrix before
' setAttributes runs, because the Opacity setter writes into that matrix.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class Bmp_HelperClass : Implements IDisposable
    Private _IsRefreshedCt As Int64 ' count the refresh 
    Private BmpIdx As Integer
    Private o_lock1 As New Object
    Public Property Visible As Boolean
    Public ReadOnly Property IsRefreshedCt As Int64
        Get
            Return _IsRefreshedCt
        End Get
    End Property
    '
    ' conta ogni volta che la bmp viene settata e sottrae 1 ogni volta che viene prelevata una istanza dell'image. il numero indica quante volte è necessario refreshare
    'quindi deve essere refreshata (con Sourcebmp) se < 0 allora è già aggiornata
    'Metodi per aggiornare la bmp nulla viene aggiornato anche se è chiamato più velocemente
    Public Sub SetBMP(ByVal BMP As Bitmap)
        SyncLock o_lock1
            ' For example, two sets followed by three gets leave the counter at 2, then 1, 0 and
            ' 0.
            _IsRefreshedCt += 1
            ' Only the reference is stored, so GetBMP returns the same object the caller passed
            ' in.
            SrcBmp = BMP
        End SyncLock

    End Sub
    ''
    Public Function GetBMP() As Bitmap
        SyncLock o_lock1
            ' The floor at zero means extra gets never make the count negative.
            If _IsRefreshedCt > 0 Then _IsRefreshedCt -= 1
            Return _SrcBmp
        End SyncLock
    End Function
    Private _SrcBmp As Bitmap
    Public Property SrcBmp() As Bitmap
        Get
            Return _SrcBmp
        End Get
        Set(ByVal value As Bitmap)
            _SrcBmp = value
        End Set
    End Property
    Private _bb As ImageAttributes ' immagine che contiene gli attributi, opacita e color mask

    Private colorMatrixElements()() As Single

    Public ReadOnly Property Bmp_Attributes() As System.Drawing.Imaging.ImageAttributes
        Get
            Return _bb
        End Get
    End Property
    Private _w As Integer
    Public ReadOnly Property width() As Integer
        Get
            Return _w
        End Get
    End Property
    Private _h As Integer
    Public ReadOnly Property height() As Integer
        Get
            Return _h
        End Get
    End Property
    Private _k As Color
    Public Property TrasparencyColor As Color
        Get
            Return _k
        End Get
        Set(ByVal value As Color)
            Dim remapTable As ColorMap() = New ColorMap(0) {}
            ' Create a color map.
            Dim colorMap1 As ColorMap = New ColorMap()

            ' Alpha is forced to 255, so only fully opaque pixels of the key color are remapped,
            ' and they become fully transparent.
            colorMap1.OldColor = Color.FromArgb(255, value.R, value.G, value.B)
            colorMap1.NewColor = Color.FromArgb(0, 0, 0, 0)

            remapTable(0) = colorMap1
            _bb.SetRemapTable(remapTable, ColorAdjustType.Bitmap)
            _k = value
        End Set
    End Property
    '
    Private _o As Double
    Public Property Opacity As Double
        Get
            Return _o
        End Get
        Set(ByVal value As Double)
            'CARE http://msdn.microsoft.com/en-us/library/system.drawing.imaging.colormatrix.matrix33(v=vs.110).aspx
            ' Create a color matrix object
            colorMatrixElements(3)(3) = CSng(value)
            ' Element (3)(3) multiplies each pixel's alpha. With opacity 0.5, an alpha of 255 is
            ' drawn at about 128.
            Dim colorMatrix = New ColorMatrix(colorMatrixElements)
            _bb.SetColorMatrix(colorMatrix, _
                ColorMatrixFlag.[Default], _
                ColorAdjustType.Bitmap)
            _o = value
        End Set
    End Property

    ''
    Public Sub resize(ByVal w As Integer, ByVal h As Integer)
        ' Either dimension differing is enough to rebuild the bitmap.
        If w <> _w Or h <> _h Then
            ' The old bitmap is disposed before it is replaced, so any reference from an earlier
            ' GetBMP becomes unusable.
            If _SrcBmp IsNot Nothing Then _SrcBmp.Dispose()
            SrcBmp = New Bitmap(w, h, PixelFormat.Format32bppArgb)
            _w = w
            _h = h
        End If
    End Sub
    Sub New(ByVal w As Integer, ByVal h As Integer, ByVal trasparencykey As Color, ByVal opacity As Double)
        colorMatrixElements = New Single(4)() {New Single() {1.0F, 0, 0, 0, 0}, _
                                       New Single() {0, 1.0F, 0, 0, 0}, _
                                       New Single() {0, 0, 1.0F, 0, 0}, _
                                       New Single() {0, 0, 0, 0.3F, 0}, _
                                        New Single() {0, 0, 0, 0, 1.0F}}
        _bb = New ImageAttributes
        ' NaN never equals any number, so the popacity <> Opacity test in setAttributes always
        ' passes on the first call and the color matrix is always applied.
        _o = Double.NaN
        setAttributes(trasparencykey, opacity)
        _w = w
        _h = h
        SrcBmp = New Bitmap(w, h)
    End Sub
    Public Sub setAttributes(ByVal ptrasparencykey As Color, ByVal popacity As Double)
        ' The key is compared against the default Color. If the key equals that default, no remap
        ' table is set.
        If ptrasparencykey <> TrasparencyColor Then TrasparencyColor = ptrasparencykey
        If popacity <> Opacity Then Opacity = popacity
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            _bb.Dispose()
            _SrcBmp.Dispose()
        End If
        ' Setting the flag makes any later Dispose call do nothing.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
