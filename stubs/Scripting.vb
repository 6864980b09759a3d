' Stand-in for the Scripting runtime's FileSystemObject (COM), which this machine lacks. It is found
' by CreateObject("Scripting.FileSystemObject") through its full name and does the real work with
' the file system: a drive's serial number from its mount, a folder's size from its tree.
Namespace Scripting

    Public Class FileSystemObject

        ' A drive is a mount point; its serial number is the mount's device number from
        ' /proc/self/mountinfo (major in the high bits, minor in the low ones).
        Public Function GetDrive(ByVal driveSpec As String) As Drive
            Dim mountPoint As String = driveSpec
            If mountPoint.Length > 1 Then mountPoint = mountPoint.TrimEnd("/"c)
            For Each line As String In File.ReadAllLines("/proc/self/mountinfo")
                Dim fields() As String = line.Split(" "c)
                If fields(4).Replace("\040", " ") = mountPoint Then
                    Dim device() As String = fields(2).Split(":"c)
                    Return New Drive(CInt(device(0)) << 20 Or CInt(device(1)))
                End If
            Next
            Throw New IOException("Drive not found: " & driveSpec)
        End Function

        Public Function GetFolder(ByVal folderPath As String) As Folder
            If Not Directory.Exists(folderPath) Then Throw New DirectoryNotFoundException("Path not found: " & folderPath)
            Return New Folder(folderPath)
        End Function

    End Class

    Public Class Drive

        Private ReadOnly _serialNumber As Integer

        Friend Sub New(ByVal serialNumber As Integer)
            _serialNumber = serialNumber
        End Sub

        Public ReadOnly Property SerialNumber As Integer
            Get
                Return _serialNumber
            End Get
        End Property

    End Class

    Public Class Folder

        Private ReadOnly _path As String

        Friend Sub New(ByVal folderPath As String)
            _path = folderPath
        End Sub

        ' The byte total of every file in the tree. Linked folders are not followed; a folder that
        ' cannot be read throws, as the COM object does.
        Public ReadOnly Property Size As Long
            Get
                Return TreeSize(New DirectoryInfo(_path))
            End Get
        End Property

        Private Shared Function TreeSize(ByVal folder As DirectoryInfo) As Long
            Dim total As Long = 0
            For Each item As FileInfo In folder.GetFiles()
                total += item.Length
            Next
            For Each subFolder As DirectoryInfo In folder.GetDirectories()
                If (subFolder.Attributes And FileAttributes.ReparsePoint) = 0 Then total += TreeSize(subFolder)
            Next
            Return total
        End Function

    End Class

End Namespace
