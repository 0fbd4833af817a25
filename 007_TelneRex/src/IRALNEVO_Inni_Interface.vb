' Contract for starting and stopping playback of a sound file, each method returning a Boolean.
Imports Microsoft.VisualBasic

Interface IRALNEVO_Inni_Interface

    Function PlaySoundFile() As Boolean
    Function StopSoundFile() As Boolean


End Interface
