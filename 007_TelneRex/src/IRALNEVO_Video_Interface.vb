' Contract for starting and stopping playback of a video file, each method returning a Boolean.
Imports Microsoft.VisualBasic

Interface IRALNEVO_Video_Interface

    Function PlayVideoFile() As Boolean
    Function StopVideoFile() As Boolean

End Interface
