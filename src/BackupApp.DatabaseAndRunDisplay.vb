Imports System.Data.SQLite
Imports System.IO

Partial Public Class BackupApp
    Inherits System.Windows.Forms.Form

#Region "Database"

    ''' <summary>
    ''' Opens the database beside the program, creating its tables when they are missing, and sets
    ''' DatabaseOK to 1 once it is ready.
    ''' </summary>
    Private Sub OpenDatabase()
        ' Each run reopens the file by path, and IF NOT EXISTS lets the same batch run on a new or
        ' an existing database.
        Using connect As New SQLiteConnection("Data Source=" & DBfilenamepath)
            connect.Open()
            Using command As New SQLiteCommand(connect)
                ' The INSERT adds a row only while MainDATATB is empty, so MainDATATB gains the
                ' BeepLevel row once and repeated opens add no more rows.
                command.CommandText = "CREATE TABLE IF NOT EXISTS tblSTART (Description TEXT, Project TEXT); " &
                    "CREATE TABLE IF NOT EXISTS MainDATATB (BeepLevel TEXT); " &
                    "INSERT INTO MainDATATB (BeepLevel) SELECT @BeepLevel WHERE NOT EXISTS (SELECT 1 FROM MainDATATB)"
                ' The setting is stored as text to match the TEXT column, whatever its own type
                ' is.
                command.Parameters.AddWithValue("@BeepLevel", CStr(My.Settings.BeepLevel))
                command.ExecuteNonQuery()
            End Using
        End Using
        ' The flag is set only after the whole batch has run, so if opening or creating fails,
        ' AddBackupRecord writes nothing.
        DatabaseOK = 1
    End Sub

    ''' <summary>
    ''' On the first pass, adds the tblSTART record of this backup; LastRowId takes its rowid.
    ''' </summary>
    Private Sub AddBackupRecord()
        ' A run to two targets passes here twice, and only the pass for target 1 inserts, so each
        ' backup gets one tblSTART row.
        If WhichTarget = 1 And DatabaseOK = 1 Then
            Using connect As New SQLiteConnection("Data Source=" & DBfilenamepath)
                connect.Open()
                ' Both statements share one connection, so last_insert_rowid is the rowid of this
                ' INSERT. The SELECT is the only statement that returns a row, so ExecuteScalar
                ' yields that rowid.
                Using command As New SQLiteCommand("INSERT INTO tblSTART (Description, Project) VALUES (@Description, @Project); SELECT last_insert_rowid()", connect)
                    command.Parameters.AddWithValue("@Description", String.Empty)
                    command.Parameters.AddWithValue("@Project", String.Empty)
                    LastRowId = command.ExecuteScalar()
                End Using
            End Using
        End If
    End Sub

#End Region

#Region "Copy display"

    ''' <summary>
    ''' Readies the copy display: the blinking digits run while ResultLabel keeps this text.
    ''' </summary>
    Private Sub PrepareCopyDisplay()
        ' The saved text is what the blinking is checked against. PrepareCompletionDisplay and
        ' ShowRunEnded stop the timer and hide InfoLabel again.
        CopyingPrev = ResultLabel.Text
        InfoLabel.Visible = True
        ' Each blink step is 300 ms.
        BlinkerTimer.Interval = 300
        BlinkerTimer.Enabled = True
    End Sub

    Private Sub CopyItShowFolders(ByVal sourcePath As String, ByVal destinationPath As String)
        ScanStatusLabel.Text = "Copying " & sourcePath & " to " & destinationPath
    End Sub

    Private Sub CopyItShowItem(ByVal item As FileSystemInfo, ByVal destinationPath As String)
        ScanStatusLabel.Text = "Copying " & item.FullName
    End Sub

    Private Sub CopyItIsAMediaExItem()
        ' The flag is raised before MediaSyncForm is shown.
        FirstMediaFileFound = 1
        MediaSyncForm.Show()
    End Sub

    Private Sub CopyItWasClosed()
        ScanStatusLabel.Text = "Backup stopped."
    End Sub

    Private Sub CopyDirectoryErrorInfo(ByVal fileName As String)
        ScanStatusLabel.Text = "Could not copy the file " & fileName
    End Sub

    Private Sub CopyDirectoryErrorInfoTwo(ByVal folderName As String)
        ScanStatusLabel.Text = "Could not copy the folder " & folderName
    End Sub

    Private Sub CopyDirectoryErrorInfoThree(ByVal itemName As String)
        ScanStatusLabel.Text = "Could not read " & itemName
    End Sub

#End Region

#Region "Completion display"

    Private Sub PrepareCompletionDisplay()
        ' This stops only the blinking. CopyProgressTimer keeps running until ShowRunEnded.
        BlinkerTimer.Enabled = False
        InfoLabel.Visible = False
    End Sub

    Private Sub ShowTargetCompleted()
        ' Any WhichTarget other than 1 updates the target 2 controls.
        If WhichTarget = 1 Then
            PrimaryProgressBar.Value = 100
            ' The Integer 0 becomes the text "0".
            PrimaryPercentLabel.Text = 0
        Else
            SecondaryProgressBar.Value = 100
            SecondaryPercentLabel.Text = 0
        End If
        ScanStatusLabel.Text = "Target " & WhichTarget & " completed."
    End Sub

    Private Sub PrepareSecondaryTarget()
        ' The bar left at 100 by the first target would otherwise still show full when the second
        ' copy starts.
        SecondaryProgressBar.Value = 0
        ScanStatusLabel.Text = "Copying to target 2."
    End Sub

    Private Sub ShowWorkerBusy()
        ScanStatusLabel.Text = "The copy to target 2 could not start while the first copy was still running."
    End Sub

    Private Sub ShowBackupFinished()
        ' Every end state goes through ShowRunEnded, and they differ only in the status text.
        ShowRunEnded("Backup finished.")
    End Sub

    Private Sub ShowBackupAbandoned()
        ShowRunEnded("Backup stopped.")
    End Sub

    Private Sub ShowSecondaryAbandoned()
        ShowRunEnded("Backup stopped before target 2.")
    End Sub

    Private Sub ShowBackupIncomplete()
        ShowRunEnded("Backup incomplete: the target's size differs from the source's.")
    End Sub

    Private Sub ShowBackupCheckFailed()
        ShowRunEnded("The backup could not be checked.")
    End Sub

    ''' <summary>
    ''' Leaves the running state: timers off, ScanDrivesButton in place of Stop, and the description
    ''' button hidden so that a new backup can start.
    ''' </summary>
    Private Sub ShowRunEnded(ByVal status As String)
        ' Both timers are turned off here, unlike in PrepareCompletionDisplay, so nothing keeps
        ' updating the display after the run has ended.
        CopyProgressTimer.Enabled = False
        BlinkerTimer.Enabled = False
        InfoLabel.Visible = False
        CloseButton.Visible = False
        StopButton.Visible = False
        RecallDescriptionButton.Visible = False
        ScanDrivesButton.Visible = True
        ScanStatusLabel.Text = status
    End Sub

#End Region

End Class
