' Sets up the root scene: it owns the shared image folder, saves and loads layers as XML files in
' that folder, and runs an optional DirectShow video. TickEvent picks, on each frame, between
' copying the current video frame and painting the child layers. Video state is polled without
' blocking through isVideoComplete, which stops the player once playback ends. The image folder is
' shared by every graphic class and is reset by each scene constructor.
Imports System.Xml.Serialization
Imports System.Drawing
Imports System.Windows.Forms
Imports commonObj

<Serializable()>
Public Class Grf_Scene
    Inherits Grf_Layer

    Public m_NoopFPS As Byte

    Public m_layers() As Grf_Item

    ' VIDEO
    Public Vmr9Player As DX_Video_Player
    ''' <summary>
    ''' Reports False when no player has been created.
    ''' </summary>
    Public ReadOnly Property isVideoPlaying As Boolean
        Get
            If Vmr9Player IsNot Nothing Then Return Vmr9Player.IsStarted
            Return False
        End Get
    End Property


    ' END VIDEO
    Public Sub StopVideo()
        If Vmr9Player IsNot Nothing Then
            Vmr9Player.Play_Stop()
        End If
    End Sub

    Public Function playVideo(ByVal Filename As String, ByVal hdl As IntPtr, ByVal Avi_Size As Size) As Boolean
        ' The old player is stopped and disposed before it is replaced, so only one player holds
        ' the window handle at a time.
        StopVideo()
        Dim oldPlayer As IDisposable = TryCast(Vmr9Player, IDisposable)
        If oldPlayer IsNot Nothing Then oldPlayer.Dispose()
        ' The video is placed at the origin of hdl at Avi_Size. The return value tells whether it
        ' actually started.
        Vmr9Player = New DX_Video_Player(Filename, hdl, New Rectangle(0, 0, Avi_Size.Width, Avi_Size.Height))
        Vmr9Player.Play_Start(0, Nothing)
        Return isVideoPlaying
    End Function

    Public Function isVideoComplete() As Boolean
        If isVideoPlaying Then
            If Vmr9Player.Graph IsNot Nothing Then
                Dim pEvent As DirectShowLib.IMediaEvent = CType(Vmr9Player.Graph, DirectShowLib.IMediaEvent)
                Dim hr As Integer = 0

                Dim evCode As DirectShowLib.EventCode
                Dim param1, param2 As IntPtr

                ' A timeout of 0 makes GetEvent return at once. Each call takes at most one event,
                ' and non-final events are read and dropped.
                hr = pEvent.GetEvent(evCode, param1, param2, 0)
                If hr = 0 Then
                    pEvent.FreeEventParams(evCode, param1, param2)
                    If evCode = DirectShowLib.EventCode.Complete OrElse evCode = DirectShowLib.EventCode.UserAbort Then
                        StopVideo()
                    End If
                End If
            End If
        End If

        ' Returns True when nothing is playing, including when no video was ever started.
        Return Not isVideoPlaying
    End Function

    Public Shared Function GetImgPath(filename As String) As String
        Return Grf_Base.BASE_IMAGE_PATH & filename
    End Function

    Public Shared Function SetImgPath(imgPath As String) As String
        ' Appends a trailing backslash so GetImgPath can simply concatenate. For example "C:\img"
        ' becomes "C:\img\".
        If Not imgPath.EndsWith("\") Then

            imgPath = imgPath & "\"
        End If
        Grf_Base.BASE_IMAGE_PATH = imgPath
        Return Grf_Base.BASE_IMAGE_PATH
    End Function

    Public Shared ReadOnly Property ImgPath() As String
        Get
            Return Grf_Base.BASE_IMAGE_PATH
        End Get
    End Property

    Shared Sub New()

        ' The default folder is the executing assembly's directory followed by "\..\", one level
        ' up.
        Grf_Base.BASE_IMAGE_PATH = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\..\"
    End Sub

    'sposto qui la roba per serializzare i layer (preparando classe xmlSerializer per Salvataggio Binario).
    Public Shared Sub serializeLayer(Layer As Grf_Layer)
        ' The default file is the image folder plus the layer id plus ".xml".
        serializeLayer(Layer, GetImgPath(Layer.id) & ".xml")
    End Sub

    Public Shared Sub serializeLayer(Layer As Grf_Layer, filepath As String)
        g_Serializer.Serialize(filepath, Layer)

    End Sub

    Public Shared Function DeserializeLayer(id As String) As Grf_Layer
        Return DeserializeLayer(id, (GetImgPath(id) & ".xml"))
    End Function

    Public Shared Function DeserializeLayer(id As String, Filepath As String) As Grf_Layer
        Dim newItem As Grf_Layer = New Grf_Layer()
        Try
            If (Not Filepath.EndsWith(".xml")) Then
                Filepath = Filepath & ".xml"
            End If
            ' IsInitializing is True while initialize runs after loading. Any exception while
            ' loading or initialising makes the method return Nothing.
            newItem = CType(g_Serializer.DeSerialize(Filepath, newItem), Grf_Layer)
            newItem.IsInitializing = True
            newItem.initialize()
            newItem.IsInitializing = False
        Catch ex As Exception
            newItem = Nothing
        End Try
        Return newItem
    End Function

    Public Sub New(p_NoopFps As Byte, resolution As Size, p_img_Template_Path As String)
        Me.New(p_NoopFps, resolution, p_img_Template_Path, Grf_Base.Def_keycolor)
    End Sub

    Public Sub New(p_NoopFps As Byte, resolution As Size, p_img_Template_Path As String, p_keycolor As Color)
        MyBase.New(New Point(0, 0), resolution, 0, "SCENE")
        Set_KeyColor(p_keycolor)
        ' This sets a shared path, so building a scene changes the image folder for every graphic
        ' object.
        SetImgPath(p_img_Template_Path)
        m_NoopFPS = p_NoopFps

    End Sub

    Protected Overrides Sub paintRelative_postProcess(sender As Object, e As PaintEventArgs, Dst_rect As Rectangle)
        ' Children are painted after the scene's own drawing, so they appear on top.
        PaintChild(sender, e, Dst_rect)
    End Sub


    Public Overrides Sub TickEvent(g As Graphics, p_Dstsize As Size)
        ' While a video plays, the child layers are not painted at all.
        If isVideoPlaying = True Then 'se non aggiorno video pigro!
            If Not isVideoComplete() Then
                ' The frame is stretched to the full destination size. On the tick where the video
                ' completes, nothing is drawn.
                Vmr9Player._Vmr9.SnapImage(g, New Rectangle(0, 0, p_Dstsize.Width, p_Dstsize.Height))
            End If

        Else
            int_TickEvent(g, p_Dstsize)

        End If
    End Sub

End Class
