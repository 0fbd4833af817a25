Imports System.Drawing
Imports System.Drawing.Imaging
Imports DirectShowLib

Public Class grf_DblBuffer
    Public Enum BufferStateEnum
        Dirty       'bmp put_idx changed but INIT not called to initialise the new bmp
        Init        'A new frame has been initialised but not yet modified
        Processing 'bmp is being updated
        Complete    'bmp fully updated but not processed (squeeze etc)
        Ready        'bmp is complete and normal processing has been done
    End Enum

    '*************************
    '* Assoc. Routines
    '******************
    'BT863.GetImage sends data to FILTER
    '----------------------
    'FILTER calls GetImage(frameSize) GetImage_Thread (wrapper).
    '   Checks driver frameSize vs allow for 2 frame sizes
    'GetImage_Thread calls  GetImage()
    'GetImage calls grf_DblBuffer.buffer for Active bitmap
    'grf_DblBuffer.buffer calls grf_DblBuffer.CheckComplete and returns the ready buffer
    'grf_DblBuffer.CheckComplete copies the new frame to the ready buffer location
    'GetImage copies the ready buffer to the receiving buffer (GP frame in the Driver (which is controlled by Filter)
    '*************************

    Private m_buffer() As Bitmap
    Private m_Buffer_State() As BufferStateEnum

    Private m_Bmp_Put_Idx As Integer    'Location of current work bmp
    Private m_Bmp_Get_Idx As Integer     'location of current ready bmp

    Private m_r As Rectangle
    Private m_bmi As BitmapInfoHeader
    Private m_Max_Idx As Integer

    Private m_isDrawComplete As Boolean = False
    Private m_isbmpClearRequired As Boolean = False

    Private lk01 As New Object

    '************************
    '* Properties
    '***********
    Public ReadOnly Property bmp_put_idx As Integer
        Get
            Return m_Bmp_Put_Idx
        End Get
    End Property

    Public ReadOnly Property bmp_Get_idx As Integer
        Get
            Return m_Bmp_Get_Idx
        End Get
    End Property

    Public ReadOnly Property buffer As Bitmap   'Readonly = Protection during update
        Get
            Return m_buffer(bmp_Get_idx)
        End Get
    End Property

    Public ReadOnly Property bmi As BitmapInfoHeader
        Get
            Return m_bmi
        End Get
    End Property


    '************************
    '* Constructors
    '***************
    Public Sub New()
        Me.New(GRF_ConstValues.RES_HD, 2)
    End Sub

    Public Sub New(p_Size As Size, p_buffers As Byte)
        ' Every LockBits here uses this full-frame rectangle, so all buffers must keep this size.
        m_r = New Rectangle(0, 0, p_Size.Width, p_Size.Height)
        ReDim m_buffer(p_buffers - 1)
        ReDim m_Buffer_State(p_buffers - 1)
        m_Max_Idx = p_buffers - 1

        For x = 0 To p_buffers - 1
            m_buffer(x) = New Bitmap(p_Size.Width, p_Size.Height, PixelFormat.Format32bppArgb)
            m_Buffer_State(x) = BufferStateEnum.Dirty
        Next

        m_Bmp_Get_Idx = 0
        ' Every buffer has the same size and format, so one header built from buffer 0 serves all
        ' of them.
        m_bmi = getBMI(m_buffer(m_Bmp_Get_Idx))
        m_Buffer_State(m_Bmp_Get_Idx) = BufferStateEnum.Ready
        ' The work frame must differ from the ready frame at start, so p_buffers must be at least
        ' 2.
        m_Bmp_Put_Idx = 1
    End Sub

    '************************
    '* Subs and Functions
    '*********************
    Public Sub InitBmp()
        zenriTor.fastbmp.Clear(m_buffer(m_Bmp_Put_Idx))
    End Sub

    Public Sub setInitrequired()
        m_Buffer_State(m_Bmp_Put_Idx) = BufferStateEnum.Init
    End Sub

    Public Function getGraphics() As Graphics
        Return Graphics.FromImage(m_buffer(m_Bmp_Put_Idx))
    End Function

    Public Function GetGraphicStatus() As BufferStateEnum
        Return m_Buffer_State(m_Bmp_Put_Idx)
    End Function

    Public Function getReadyGraphics() As Graphics
        Return Graphics.FromImage(m_buffer(m_Bmp_Get_Idx))
    End Function

    Public Function GetReadyGraphicStatus() As BufferStateEnum
        Return m_Buffer_State(m_Bmp_Get_Idx)
    End Function

    Public Function GetImage(iFrameNumber As Integer, ip As IntPtr, iSize As Integer, ByRef iRead As Integer) As Integer
        Dim l_Ret As Integer = 0

        Try
            Dim bmp As Bitmap = buffer
            Dim src As BitmapData = bmp.LockBits(m_r, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)

            ' A null pointer copies nothing and leaves iRead unchanged.
            If ip <> IntPtr.Zero Then
                ' iSize bytes are copied as given, so the receiving buffer and iSize must not
                ' exceed bmi.ImageSize.
                CopyMemory(ip, src.Scan0, iSize)
                iRead = iSize
            End If

            bmp.UnlockBits(src)
        Catch ex As Exception
            l_Ret = System.Runtime.InteropServices.Marshal.GetHRForException(ex)
        End Try

        Return l_Ret
    End Function

    Public Sub CheckComplete()
        SyncLock lk01
            ' Only a Complete frame is promoted; in any other state this does nothing and the old
            ' ready frame stays.
            If m_Buffer_State(m_Bmp_Put_Idx) = BufferStateEnum.Complete Then
                m_Buffer_State(m_Bmp_Put_Idx) = BufferStateEnum.Ready
                ' The finished frame becomes the ready frame before the put index moves on, so
                ' readers of buffer get it from here.
                m_Bmp_Get_Idx = m_Bmp_Put_Idx

                '******************************
                '* Advance the put index 
                '************************
                If m_Bmp_Put_Idx + 1 > m_Max_Idx Then
                    m_Bmp_Put_Idx = 0
                Else
                    m_Bmp_Put_Idx += 1
                End If
                ' With 2 buffers the new work frame is the one that was ready until now, so it
                ' still holds old pixels until InitBmp clears it.
                m_Buffer_State(m_Bmp_Put_Idx) = BufferStateEnum.Dirty
            End If
        End SyncLock
    End Sub

    Public Sub drawComplete(p_isbmpClearREquired As Boolean)
        ' This only marks the frame; the swap to ready waits for the next CheckComplete.
        m_Buffer_State(m_Bmp_Put_Idx) = BufferStateEnum.Complete

    End Sub

    Public Function getBMI(b As Bitmap) As BitmapInfoHeader
        Dim bmi As New BitmapInfoHeader
        Dim src As BitmapData = b.LockBits(m_r, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)

        'set the fast bmp info
        bmi.Size = System.Runtime.InteropServices.Marshal.SizeOf(GetType(DirectShowLib.BitmapInfoHeader))
        bmi.Width = src.Width
        ' Negative height marks a top-down bitmap, so the first row at Scan0 is the top of the
        ' picture, matching what GetImage copies.
        bmi.Height = -(src.Height)
        bmi.Planes = 1
        bmi.BitCount = 32
        bmi.Compression = 0
        ' At 32 bits per pixel each pixel takes 4 bytes, e.g. 640 x 480 gives 4 * 640 * 480 =
        ' 1,228,800 bytes.
        bmi.ImageSize = (bmi.BitCount \ 8) * src.Width * src.Height
        bmi.XPelsPerMeter = 0
        bmi.YPelsPerMeter = 0
        bmi.ClrUsed = 0
        bmi.ClrImportant = 0

        b.UnlockBits(src)
        Return bmi
    End Function

    '**********************
    '* Drawing and copy routines
    '*******************
    Public Sub Draw(SrcBmp As Bitmap)
        Draw(SrcBmp, m_r)
    End Sub

    Public Sub Draw(SrcBmp As Bitmap, Dst_Rect As Rectangle)
        ' Drawing always goes to the work frame, never the ready one.
        Dim GR = Graphics.FromImage(m_buffer(m_Bmp_Put_Idx))
        GR.DrawImage(SrcBmp, Dst_Rect)
        GR.Dispose()
    End Sub

    Public Shared Sub Copy(DstBmp As Bitmap, SrcBmp As Bitmap)
        Dim src As BitmapData = SrcBmp.LockBits(New Rectangle(0, 0, SrcBmp.Width, SrcBmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim dest As BitmapData = DstBmp.LockBits(New Rectangle(0, 0, DstBmp.Width, DstBmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)

        CopyMemory(dest.Scan0, src.Scan0, Math.Min(Math.Abs(src.Stride) * SrcBmp.Height, Math.Abs(dest.Stride) * DstBmp.Height)) 'CopyOUTPUT

        DstBmp.UnlockBits(dest)
        SrcBmp.UnlockBits(src)
    End Sub

    '**************************
    '* DLL Functions
    '*****************
    Private Declare Sub CopyMemory Lib "Kernel32.dll" _
                        Alias "RtlMoveMemory" (ByVal Destination As IntPtr,
                                               ByVal Source As IntPtr,
                                               ByVal Length As Integer)

End Class
