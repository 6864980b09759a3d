' Stand-in for the Windows Media Player control (COM), a sound device this machine lacks. It keeps
' the settings and the file it is given; play() has no device to sound on.
Namespace WMPLib

    Public Class WindowsMediaPlayerClass
        Public ReadOnly settings As New PlayerSettings
        Public ReadOnly controls As New PlayerControls
        Public URL As String = String.Empty
    End Class

    Public Class PlayerSettings
        Public autoStart As Boolean = True
        Public volume As Integer = 50
    End Class

    Public Class PlayerControls
        Public Sub play()
        End Sub
    End Class

End Namespace
