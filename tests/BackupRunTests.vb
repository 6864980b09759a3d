Imports System.Diagnostics
Imports BackupChampion

''' <summary>
''' Runs BackupApp's copy worker and its size helpers on real temporary folders, pumping the UI
''' until each run ends.
''' </summary>
Public Class BackupRunTests

    ''' <summary>
    ''' Sets the window up as StartBackupClick leaves it before it starts the worker.
    ''' </summary>
    Private Shared Function ReadyRun(ByVal window As BackupApp, ByVal source As String, ByVal target1 As String, ByVal target2 As String) As String
        ' Each label holds its path with a trailing slash; with no second target, that label reads
        ' NIL.
        window.SourceLabel.Text = source & "/"
        window.BackupTarget1Label.Text = target1 & "/"
        window.BackupTarget2Label.Text = If(target2 Is Nothing, "NIL", target2 & "/")
        ' The letter C and the volume V1 go into the backup folder name returned below.
        window.ChosenSourceLetterName = "C"
        window.UniqueVolumeID = "V1"
        window.WhichTarget = 1
        ' 0 lets the worker run on; the stop test sets it to 1 partway through.
        window.formisclosing = 0
        ' SourceDirSize is set by name to the tree's exact byte count, which the progress tick
        ' divides by.
        Ui.SetMember(window, "SourceDirSize", BackupApp.DirSizeExact(source))
        ' With C and V1, the backup folder is BackupFolderName followed by Files of C.V1.0.0.
        Return window.BackupFolderName & "Files of C.V1.0.0"
    End Function

    Private Shared Sub Write(ByVal file As String, ByVal size As Integer)
        ' Parent folders are made first, so nested names such as sub/deeper/c.txt can be written.
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' Bytes run 0 to 250 and repeat (i Mod 251), so a 300-byte file ends with 46, 47, 48.
        IO.File.WriteAllBytes(file, Enumerable.Range(0, size).Select(Function(i) CByte(i Mod 251)).ToArray())
    End Sub

    <Fact>
    Public Sub WorkerCopiesTheTreeToEachTargetAndTheCompletionFindsEqualSizes()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim root = Ui.TempFolder()
                   Dim source = Path.Combine(root, "source")
                   Try
                       ' Three files at three depths, sized 100, 200 and 300 bytes by the loop
                       ' below.
                       Dim files = {"a.txt", "sub/b.bin", "sub/deeper/c.txt"}
                       For i = 0 To files.Length - 1
                           Write(Path.Combine(source, files(i)), 100 * (i + 1))
                       Next
                       Dim backupName = ReadyRun(window, source, Path.Combine(root, "t1"), Path.Combine(root, "t2"))

                       ' The worker runs off the UI thread; Pump keeps handling messages until the
                       ' success button is visible, which marks completion.
                       window.bgwWorker.RunWorkerAsync()
                       Ui.Pump(Function() window.BackupSuccessButton.Visible)

                       ' Every file is compared byte for byte in both targets.
                       For Each target In {"t1", "t2"}
                           For Each name In files
                               Assert.Equal(File.ReadAllBytes(Path.Combine(source, name)), File.ReadAllBytes(Path.Combine(root, target, backupName, name)))
                           Next
                       Next
                       ' WhichTarget ends at 2, so the worker went on to the second target.
                       Assert.Equal(2, window.WhichTarget)
                       Assert.Equal("Backup Completed Successfully.", window.BackupSuccessButton.Text)
                       ' LastRowId must equal the newest tblSTART row, so the run recorded its
                       ' start there.
                       Assert.Equal(Ui.Query(window, "SELECT max(rowid) FROM tblSTART"), window.LastRowId)
                   Finally
                       Ui.CloseWindow()
                       Directory.Delete(root, True)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub StopSetMidRunLeavesTheRestUncopied()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim root = Ui.TempFolder()
                   Dim source = Path.Combine(root, "source")
                   Try
                       For i = 1 To 5
                           Write(Path.Combine(source, "f" & i), 10)
                       Next
                       ' With no second target, only t1 receives files.
                       Dim backup = Path.Combine(root, "t1", ReadyRun(window, source, Path.Combine(root, "t1"), Nothing))
                       ' The first item shown is the folder, the second the first file.
                       Dim shown As Integer = 0
                       AddHandler window.ScanStatusLabel.TextChanged, Sub()
                                                                          shown += 1
                                                                          ' Setting the flag when the first file is shown lets
                                                                          ' that file finish, but no later one.
                                                                          If shown = 2 Then window.formisclosing = 1
                                                                      End Sub

                       ' The stop button is shown as during a run; the pump waits for the worker
                       ' to go idle and hide it.
                       window.StopButton.Visible = True
                       window.bgwWorker.RunWorkerAsync()
                       Ui.Pump(Function() Not window.bgwWorker.IsBusy AndAlso Not window.StopButton.Visible)

                       ' Only one of the five files reached the backup.
                       Assert.Single(Directory.GetFiles(backup))
                       Assert.Equal("Backup stopped.", window.ScanStatusLabel.Text)
                       ' The completion stops at its hidden text before it records the status.
                       Assert.Equal(String.Empty, window.ThisBackupStatusDetailed)
                   Finally
                       Ui.CloseWindow()
                       Directory.Delete(root, True)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub FileThatCannotBeCopiedEndsItsFolderAndShowsItsName()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim root = Ui.TempFolder()
                   Dim source = Path.Combine(root, "source")
                   Try
                       ' A socket cannot be copied; the quote in its folder's name is where the shown
                       ' name starts, since Mono's messages quote paths with double quotes.
                       Directory.CreateDirectory(Path.Combine(source, "it's"))
                       ' Python binds a Unix socket at the given path and leaves a socket file
                       ' behind; WaitForExit makes sure it exists before the run starts.
                       Process.Start("python3", "-c ""import socket,sys; socket.socket(socket.AF_UNIX).bind(sys.argv[1])"" """ & Path.Combine(source, "it's", "bad.sock") & """").WaitForExit()
                       ' This file lies outside the failing folder, so it shows whether the run
                       ' goes on past that folder.
                       Write(Path.Combine(source, "after.txt"), 10)
                       Dim backup = Path.Combine(root, "t1", ReadyRun(window, source, Path.Combine(root, "t1"), Nothing))
                       Dim messages As New List(Of String)
                       ' Every status text is kept, since later items overwrite the label.
                       AddHandler window.ScanStatusLabel.TextChanged, Sub() messages.Add(window.ScanStatusLabel.Text)

                       window.StopButton.Visible = True
                       window.bgwWorker.RunWorkerAsync()
                       Ui.Pump(Function() Not window.bgwWorker.IsBusy AndAlso Not window.StopButton.Visible)

                       Assert.Contains(messages, Function(m) m.StartsWith("Could not copy the file 's" & Path.DirectorySeparatorChar & "bad.sock"))
                       ' after.txt is copied, so only the socket's folder was abandoned, not the
                       ' whole run.
                       Assert.True(File.Exists(Path.Combine(backup, "after.txt")))
                   Finally
                       Ui.CloseWindow()
                       Directory.Delete(root, True)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub DirSizeExactIsMinus100ForAMissingFolderAndTheTreesBytesOtherwise()
        Dim root = Ui.TempFolder()
        Try
            Write(Path.Combine(root, "a"), 7)
            Write(Path.Combine(root, "sub", "b"), 30)
            ' A missing folder gives -100 instead of an exception, and 7 + 30 = 37 shows that
            ' subfolders are summed.
            Assert.Equal(-100L, BackupApp.DirSizeExact(Path.Combine(root, "missing")))
            Assert.Equal(37L, BackupApp.DirSizeExact(root))
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub DriveFreeSpaceFormattedTruncatesAbove9GbAndRoundsAtOrBelow()
        ' 1024 × 1024 × 1024 = 1073741824 bytes.
        Dim gigabyte As Decimal = 1024D * 1024 * 1024
        ' Above 9 GB the value is truncated (20.8 gives 20); at or below, it is rounded (4.6 gives
        ' 5, 9 stays 9, 0.3 gives 0).
        Assert.Equal(20D, BackupApp.DriveFreeSpaceFormatted(20.8D * gigabyte))
        Assert.Equal(5D, BackupApp.DriveFreeSpaceFormatted(4.6D * gigabyte))
        Assert.Equal(9D, BackupApp.DriveFreeSpaceFormatted(9D * gigabyte))
        Assert.Equal(0D, BackupApp.DriveFreeSpaceFormatted(0.3D * gigabyte))
        ' Input that is not a number gives -1 instead of throwing.
        Assert.Equal(-1, BackupApp.DriveFreeSpaceFormatted("not a number"))
    End Sub

End Class
