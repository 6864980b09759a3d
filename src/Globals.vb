Public Module Globals

    ''' <summary>
    ''' The help page is the README shipped beside the program.
    ''' </summary>
    Public ReadOnly webpageHelp As String = IO.Path.Combine(Application.StartupPath, "README.md")

End Module

Public Delegate Sub UiCallback()

''' <summary>
''' DEV_BROADCAST_VOLUME, the data of a WM_DEVICECHANGE message about a volume.
''' </summary>
<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)>
Public Structure VolumeBroadcastHeader
    Public dbcv_size As Integer
    Public dbcv_devicetype As Integer
    Public dbcv_reserved As Integer
    Public dbcv_unitmask As Integer
    Public dbcv_flags As Short
End Structure
