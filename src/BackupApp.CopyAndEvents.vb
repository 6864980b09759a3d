' Copies a folder tree to a backup target and, when the background worker completes, decides
' whether that pass succeeded by comparing byte totals. CopyDirectory recurses through the source
' and routes every screen update through Invoke. OnStopBackupClicked sets formisclosing to 1,
' which both CopyDirectory and OnBackgroundWorkerCompleted poll so that a stop abandons the
' remaining work. The completion handler either finishes the run, starts a second pass with
' WhichTarget = 2, or reports an incomplete backup, and UpdateBupResults records the outcome in
' SQLite. The rest handles form dragging, drive arrival and removal messages, opening folders in
' Explorer, and small prompt dialogs.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class BackupApp
    Inherits System.Windows.Forms.Form

#Region "Fields"
#End Region

#Region "Methods"

    ''' <summary>
    ''' Copies the tree depth first, replacing files that already exist. On the first failure it
    ''' reports the quoted name from the exception text and returns, so the remaining entries of
    ''' that folder are skipped. A nested call catches its own errors inside its Try and returns
    ''' normally, so the parent then carries on with its next entry.
    ''' </summary>
    Public Sub CopyDirectory(sourcePath As String, destinationPath As String)
        ' Checked before anything is shown or created, so a stop leaves no new empty target folder
        ' behind.
        If formisclosing = 1 Then
            Invoke(Sub() CopyItWasClosed())
            Exit Sub
        End If
        Invoke(Sub() CopyItShowFolders(sourcePath, destinationPath))
        Try
            Dim dir As New DirectoryInfo(sourcePath)
            ' Creates the whole missing path, so the first call also builds the target root.
            If Not Directory.Exists(destinationPath) Then
                Directory.CreateDirectory(destinationPath)
            End If

            ' Files and subfolders come back in one list, and each entry is handled in the order
            ' the file system returns it.
            For Each SubFSI In dir.GetFileSystemInfos

                ' Polled once per entry, so a stop takes effect between items; a file copy that
                ' has already started runs to the end.
                If formisclosing = 1 Then
                    Invoke(Sub() CopyItWasClosed())
                    Exit Sub
                End If

                ' Example: entry x.txt with destinationPath E:\b gives E:\b\x.txt, and a subfolder
                ' keeps its own name one level down.
                Dim destPath = Path.Combine(destinationPath, SubFSI.Name)
                Invoke(Sub() CopyItShowItem(SubFSI, destPath))

                If TypeOf (SubFSI) Is IO.FileInfo Then 'is the Subitem a file?
                    Dim ThisExtension As String = String.Empty
                    Try
                        ' The media check and the date range are gathered only on the first pass,
                        ' so the second target does not count the same files again.
                        If WhichTarget = 1 Then
                            ' FileInfo.Extension keeps the leading dot, and lower-casing makes the
                            ' test case-insensitive. Example: Photo.JPG gives .jpg.
                            ThisExtension = SubFSI.Extension.ToLower()
                            ' The list is rebuilt for every file, and a match needs an entry
                            ' exactly equal to the lower-case extension.
                            Dim mediaExtensions() As String =
                                  {StringDecoder.DecodeString(975642367), StringDecoder.DecodeString(975642338), StringDecoder.DecodeString(975642345), StringDecoder.DecodeString(975642332),
                                   StringDecoder.DecodeString(975642307), StringDecoder.DecodeString(975642294), StringDecoder.DecodeString(975642301), StringDecoder.DecodeString(975642272),
                                   StringDecoder.DecodeString(975642260), StringDecoder.DecodeString(975642267), StringDecoder.DecodeString(975642267), StringDecoder.DecodeString(975642254),
                                   StringDecoder.DecodeString(975642485), StringDecoder.DecodeString(975642489), StringDecoder.DecodeString(975642479), StringDecoder.DecodeString(975642450),
                                   StringDecoder.DecodeString(975642457), StringDecoder.DecodeString(975642444), StringDecoder.DecodeString(975642419), StringDecoder.DecodeString(975642367),
                                   StringDecoder.DecodeString(975642407), StringDecoder.DecodeString(975642410), StringDecoder.DecodeString(975642385), StringDecoder.DecodeString(975642372),
                                   StringDecoder.DecodeString(975642379), StringDecoder.DecodeString(975642623), StringDecoder.DecodeString(975642594), StringDecoder.DecodeString(975642601),
                                   StringDecoder.DecodeString(975642591), StringDecoder.DecodeString(975642562), StringDecoder.DecodeString(975642569), StringDecoder.DecodeString(975642556),
                                   StringDecoder.DecodeString(975642531), StringDecoder.DecodeString(975642518), StringDecoder.DecodeString(975642525), StringDecoder.DecodeString(975642499),
                                   StringDecoder.DecodeString(975641718), StringDecoder.DecodeString(975641722), StringDecoder.DecodeString(975641697), StringDecoder.DecodeString(975642518),
                                   StringDecoder.DecodeString(975641684), StringDecoder.DecodeString(975641691), StringDecoder.DecodeString(975641678), StringDecoder.DecodeString(975641653),
                                   StringDecoder.DecodeString(975641656), StringDecoder.DecodeString(975641647), StringDecoder.DecodeString(975641619), StringDecoder.DecodeString(975641606),
                                   StringDecoder.DecodeString(975641613), StringDecoder.DecodeString(975641840), StringDecoder.DecodeString(975641828), StringDecoder.DecodeString(975641835),
                                   StringDecoder.DecodeString(975641822), StringDecoder.DecodeString(975641797), StringDecoder.DecodeString(975641800), StringDecoder.DecodeString(975641791),
                                   StringDecoder.DecodeString(975641762), StringDecoder.DecodeString(975641769), StringDecoder.DecodeString(975641756), StringDecoder.DecodeString(975641731),
                                   StringDecoder.DecodeString(975641975), StringDecoder.DecodeString(975641978), StringDecoder.DecodeString(975641953), StringDecoder.DecodeString(975641940)}
                            If mediaExtensions.Contains(ThisExtension) Then
                                ' The notice is raised only while FirstMediaFileFound is 0.
                                If Me.FirstMediaFileFound = 0 Then
                                    Invoke(Sub() CopyItIsAMediaExItem()) 'will crash program if not used this way
                                End If
                            End If ' done with is it a music file
                            Dim LastFileWriteDateTime As Date = System.IO.File.GetLastWriteTime(SubFSI.FullName)

                            ' Each file can only lower the earliest time or raise the latest, so
                            ' the fields end up spanning every file seen on this pass.
                            If (LastFileWriteDateTime < Me.SourceEarliestFile) Then
                                Me.SourceEarliestFile = LastFileWriteDateTime
                            End If
                            If (LastFileWriteDateTime > Me.SourceLatestFile) Then
                                Me.SourceLatestFile = LastFileWriteDateTime
                            End If
                        End If
                        ' Every file is copied on both passes, and the True argument overwrites
                        ' any copy from an earlier run.
                        File.Copy(SubFSI.FullName, destPath, True)

                    Catch excepttocopythefile As Exception
                        ' Only the first line of the exception text is examined. If it has no
                        ' apostrophe the name stays empty; otherwise everything from the first
                        ' apostrophe on is kept. Example: a message ending in "the file
                        ' 'E:\b\x.txt' because it is in use" yields "'E:\b\x.txt' because it is in
                        ' use".
                        Dim ErrorInfo As String = excepttocopythefile.ToString
                        Dim ErrorFileName As String = String.Empty
                        For Each lne As String In ErrorInfo.Split(vbCr)
                            If lne.Contains("'") = False Then Exit For
                            lne = lne.Trim(vbCrLf)
                            lne = lne.Trim
                            ErrorFileName = lne.Substring(lne.IndexOf("'"))
                            Exit For
                        Next

                        Invoke(Sub() CopyDirectoryErrorInfo(ErrorFileName))
                        ' Leaving here skips the rest of this folder. Because nothing is thrown,
                        ' any parent call goes on with its next entry.
                        Exit Sub
                    End Try
                Else ' in here, should be a directory in which to copy a file(s)
                    Try
                        ' The nested call has its own Catch around its work, so this Catch sees
                        ' only what escapes it, such as a failure in the Invoke calls made before
                        ' its Try.
                        CopyDirectory(SubFSI.FullName, destPath)

                    Catch excepttocopythedirectory As Exception
                        Dim ErrorInfo As String = excepttocopythedirectory.ToString
                        Dim ErrorFolderName As String = String.Empty
                        For Each lne As String In ErrorInfo.Split(vbCr)
                            If lne.Contains("'") = False Then Exit For
                            lne = lne.Trim(vbCrLf)
                            lne = lne.Trim
                            ErrorFolderName = lne.Substring(lne.IndexOf("'"))
                            Exit For
                        Next
                        Invoke(Sub() CopyDirectoryErrorInfoTwo(ErrorFolderName))
                        Exit Sub
                    End Try
                End If
            Next
        Catch exceptioniscaught As Exception
            ' Reached for failures outside the per-entry handlers, for example when the source
            ' cannot be listed or the target folder cannot be created.
            Dim ErrorInfo As String = exceptioniscaught.ToString
            Dim ErrorItemName As String = String.Empty
            For Each lne As String In ErrorInfo.Split(vbCr)
                If lne.Contains("'") = False Then Exit For
                lne = lne.Trim(vbCrLf)
                lne = lne.Trim
                ErrorItemName = lne.Substring(lne.IndexOf("'"))
                Exit For
            Next

            Invoke(Sub() CopyDirectoryErrorInfoThree(ErrorItemName))
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs after each worker pass. There are three outcomes: the run is abandoned, the pass
    ''' succeeded (which either finishes the run or restarts the worker for the second target), or
    ''' the sizes differ and the backup is reported incomplete.
    ''' </summary>
    Private Sub OnBackgroundWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwWorker.RunWorkerCompleted
        Try
            Invoke(Sub() PrepareCompletionDisplay()) 'move to beginning to ensure this is iniitialized before a click event on it
        Catch ex As Exception

        End Try

        If formisclosing = 1 Then ' no more actions, everything is abandoned
            Invoke(Sub() ShowBackupAbandoned())


            ' DisplayInfo sleeps on the calling thread, so the abandoned message briefly holds up
            ' this handler.
            DisplayInfo("Exiting")
            CustomThreadServices1.PlayTone(400)
            ' An empty status is set to the same decoded value that UpdateBupResults tests to
            ' append " BUP success.". Any other status that differs from it becomes the failure
            ' text. After a stop the status already holds the failure text, so it stays a failure.
            If ThisBackupStatusDetailed.Length > 0 Then
                If ThisBackupStatusDetailed <> StringDecoder.DecodeString(975636003) Then
                    ThisBackupStatusDetailed = "Backup failed (Backup not completed)."
                End If
            Else
                ThisBackupStatusDetailed = StringDecoder.DecodeString(975636003)
            End If

            UpdateBupResults()
            Exit Sub
        End If
        '----------------------------------------------------
        Try
            ' DirSizeExact returns -100 for a missing folder and 0 when it fails, so requiring a
            ' total above zero rejects both. Whole folder totals are compared rather than file
            ' lists. Example: a source of 5,000 bytes and a target of 5,000 succeeds, while a
            ' target of 4,990 reports incomplete.
            Dim OutputDirTargetFinalCountOfBytes As Long = DirSizeExact(OutputDirTarget)
            If SourceDirSize = OutputDirTargetFinalCountOfBytes And OutputDirTargetFinalCountOfBytes > 0 Then
                'the previous directory bytecount equals the current directory bytecount, so we're done!
                ThisBackupStatusDetailed = "Backup completed Successfully."
                Invoke(Sub() ShowTargetCompleted())
                ' The run is finished after the second pass, or when BackupTarget2Label holds no
                ' selection. In any other case a second pass starts with WhichTarget = 2.
                If BackupTarget2Label.Text = "NIL" Or WhichTarget = 2 Then 'second trips....
                    ' Final success: progress is reset, the stop and close buttons are hidden, and
                    ' scanning is offered again.
                    BackupSuccessButton.Visible = True
                    BackupSuccessButton.Text = "Backup Completed Successfully."
                    BackupSuccessButton.Refresh()
                    CopyProgressTimer.Enabled = False
                    PrimaryPercentLabel.Text = 0
                    PrimaryProgressBar.Value = 0
                    SecondaryPercentLabel.Text = 0
                    SecondaryProgressBar.Value = 0

                    CloseButton.Visible = False
                    StopButton.Visible = False
                    ScanDrivesButton.Visible = True

                    DisplayInfo("Backup completed Successfully.")
                    Invoke(Sub() ShowBackupFinished())
                    ' Setting the flag before BackupSuccess lets it blink until OnBlinkerStop
                    ' clears the flag or 100 rounds pass.
                    BackupChampionBlinker = 1
                    BackupSuccess()
                    Exit Sub
                Else
                    'Everything done to primary target, yet we have a secondary target, so do it:
                    WhichTarget = 2
                    ' Cleared so the second pass starts with no status carried over from the
                    ' first.
                    ThisBackupStatusDetailed = String.Empty
                    Invoke(Sub() PrepareSecondaryTarget())
                    ' Checked again after preparing the second target, so a stop made meanwhile is
                    ' honoured before the worker restarts.
                    If formisclosing = 1 Then ' no more actions, everything is abandoned
                        Invoke(Sub() ShowSecondaryAbandoned())

                        DisplayInfo("Exiting")
                        CustomThreadServices1.PlayTone(400)
                        If ThisBackupStatusDetailed.Length > 0 Then
                            If ThisBackupStatusDetailed <> StringDecoder.DecodeString(975636003) Then
                                ThisBackupStatusDetailed = "Backup failed (Backup not completed)."
                            End If
                        Else
                            ThisBackupStatusDetailed = StringDecoder.DecodeString(975636003)
                        End If

                        UpdateBupResults()
                        Exit Sub
                    End If
                    ' check status jf background worker is busy or not
                    If Not bgwWorker.IsBusy Then
                        ' Starting the worker again makes this handler run once more when the
                        ' second pass ends, and that time WhichTarget = 2 takes the final branch.
                        bgwWorker.RunWorkerAsync() 'second backup target is called, fire the backup thread again
                    Else
                        Invoke(Sub() ShowWorkerBusy())
                    End If

                    Exit Sub
                End If
            Else
                ' Incomplete result: MediaSyncForm is closed before the notice so it does not stay
                ' on top.
                If MediaSyncForm.Visible = True Then  ' close the MediaSyncForm if true
                    MediaSyncForm.Close()
                End If
                Invoke(Sub() ShowBackupIncomplete())
            End If
        Catch ex As Exception
            ' Any failure while measuring or updating the screen ends in a single failure notice.
            Invoke(Sub() ShowBackupCheckFailed())
        End Try
    End Sub

    ''' <summary>
    ''' Puts a message above the current label text. A Select result of 0 just clears the label and
    ''' restores it; any other result shows the message. Each call uses Thread.Sleep on the calling
    ''' thread and touches ResultLabel directly, so the screen stalls for 100 ms to about 700 ms.
    ''' Example: with label "Ready", DisplayInfo("Exiting") leaves "Exiting" on one line and "Ready"
    ''' below it, and repeated calls stack further lines.
    ''' </summary>
    Public Sub DisplayInfo(whattodisplay)
        Dim DefaultTextWithBlinking As String
        Dim DefaultText As String
        ' Captured before the label is cleared, so it can be shown again under the message.
        DefaultText = ResultLabel.Text
        DefaultTextWithBlinking = ResultLabel.Text

        Select Case CallByName(DefaultTextWithBlinking, StringDecoder.DecodeString(975642090), CallType.Get, whattodisplay)
            Case 0
                ResultLabel.Text = String.Empty 'preparing to set the default
                Thread.Sleep(100)
                ResultLabel.Text = DefaultText 'set the default
            Case Else
                ResultLabel.Text = String.Empty 'preparing to blink
                Thread.Sleep(100)
                ' The match is case-insensitive, so "Copy Error" also takes this branch and adds
                ' the red flash, a tone and the extra warning line.
                If whattodisplay.ToString.ToLower.Contains("error") = True Then
                    CustomThreadServices1.PlayTone(400)
                    ResultLabel.BackColor = Color.Red
                    ResultLabel.Refresh()
                    ResultLabel.Text = whattodisplay & Environment.NewLine & "None of the files or folders selected will be backed up until you resolve the issue." & Environment.NewLine & DefaultText


                    Thread.Sleep(500)
                    ResultLabel.BackColor = Color.Transparent
                    ResultLabel.Refresh()
                Else
                    ' Text with "champion" in any case gets a yellow, blue, then WhiteSmoke colour
                    ' cycle of about 600 ms, and the label keeps WhiteSmoke afterwards.
                    If whattodisplay.ToString.ToLower.Contains("champion") = True Then
                        ResultLabel.Text = whattodisplay & Environment.NewLine & DefaultText

                        Thread.Sleep(200)
                        ResultLabel.ForeColor = Color.Yellow
                        ResultLabel.Refresh()
                        Thread.Sleep(200)
                        ResultLabel.ForeColor = Color.Blue
                        ResultLabel.Refresh()
                        Thread.Sleep(200)
                        ResultLabel.ForeColor = Color.WhiteSmoke
                        ResultLabel.Refresh()
                    Else
                        ResultLabel.Text = whattodisplay & Environment.NewLine & DefaultText
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes the outcome only when DatabaseOK is 1. The statement is built by concatenating
    ''' decoded fragments with the values. The first-target form also carries the earliest and
    ''' latest file times, while the second-target form uses different fragments and leaves them
    ''' out. DateTime.Now and both dates are turned into text using the current culture. LastRowId
    ''' is appended last.
    ''' </summary>
    Public Sub UpdateBupResults() 'this replaces BUP information for the previous backup
        If DatabaseOK = 1 Then
            Dim strCon As String
            Dim strSQL As String
            Dim cmd As SQLite.SQLiteCommand
            Dim DBLogin As SQLite.SQLiteConnection
            strSQL = String.Empty
            Dim SuccessorFailureStatement = String.Empty

            ' Only the exact decoded status value adds " BUP success."; every other status leaves
            ' it empty.
            If ThisBackupStatusDetailed = StringDecoder.DecodeString(975636003) Then
                SuccessorFailureStatement = " BUP success."
            End If
            If WhichTarget = 1 Then
                strSQL = StringDecoder.DecodeString(975642020) & SuccessorFailureStatement & StringDecoder.DecodeString(975641992) & ThisBackupStatusDetailed & StringDecoder.DecodeString(975641198) & DateTime.Now & StringDecoder.DecodeString(975641159) & SourceEarliestFile & StringDecoder.DecodeString(975641147) & SourceLatestFile & StringDecoder.DecodeString(975636059) & LastRowId & String.Empty
            Else
                strSQL = StringDecoder.DecodeString(975642020) & SuccessorFailureStatement & StringDecoder.DecodeString(975641105) & ThisBackupStatusDetailed & StringDecoder.DecodeString(975641335) & DateTime.Now & StringDecoder.DecodeString(975636059) & LastRowId & String.Empty
            End If


            ' A new connection is opened for each call and closed in Finally, so no connection is
            ' held between calls.
            strCon = "Data Source=" & Me.DBfilenamepath
            DBLogin = New SQLite.SQLiteConnection(strCon)
            cmd = New SQLite.SQLiteCommand(DBLogin)
            ' There is no Catch here, so a failure to open or execute propagates to the caller
            ' once the connection is closed.
            Try
                DBLogin.Open() 'Initiate connection to the db
                cmd.Connection = DBLogin

                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Finally
                DBLogin.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the success label on MediaSyncForm if it is open, then blinks BackupSuccessButton when
    ''' BackupChampionBlinker is 1.
    ''' </summary>
    Public Sub BackupSuccess()
        If MediaSyncForm.Visible = True Then
            MediaSyncForm.SuccessLabel.Visible = True
        End If
        Dim iCount As Integer = 0
        If BackupChampionBlinker = 1 Then
            System.Windows.Forms.Application.DoEvents()
            ' DoEvents lets a click on BackupSuccessButton reach OnBlinkerStop during the loop.
            ' That sets the flag to 0, and the round in which it is seen is the last one. Example:
            ' a click during round 10 stops the blinking after round 10 instead of 100.
            While iCount < 100
                System.Windows.Forms.Application.DoEvents()
                CustomThreadServices1.PlayTone(1000)
                CustomThreadServices1.PlayTone(2000)
                If BackupSuccessButton.BackColor = Color.Lime Then
                    BackupSuccessButton.BackColor = Color.Cornsilk
                Else
                    BackupSuccessButton.BackColor = Color.Lime
                End If
                If BackupChampionBlinker = 1 Then
                    iCount = iCount + 1
                Else
                    iCount = 100
                    BackupChampionBlinker = 0
                    Exit While
                End If
            End While

            ' Both paths leave BackupSuccessButton blank with a Lime background.
            BackupSuccessButton.Text = String.Empty
            BackupSuccessButton.BackColor = Color.Lime
        Else
            BackupSuccessButton.Text = String.Empty
            BackupSuccessButton.BackColor = Color.Lime
        End If
    End Sub

    ''' <summary>
    ''' Any dialog result other than No counts as confirmation. The failure status is set before
    ''' formisclosing, so when the completion handler later sees formisclosing = 1 the status is
    ''' already non-empty and stays a failure.
    ''' </summary>
    Private Sub OnStopBackupClicked(sender As Object, e As EventArgs) Handles StopButton.Click, CloseButton.Click
        If MediaSyncForm.Visible = True Then  ' close the MediaSyncForm if true
            MediaSyncForm.Close()
        End If
        Dim questionnow As String = "Are you sure you want to close BackupChampion?"
        Dim titleBoxQuestion As String = "BackupChampion"
        Dim msgboxwinwidth As String = "475"
        Dim yesnoMessageBox As New TimedNoticeForm( _
                    questionnow, _
                    titleBoxQuestion, _
                    msgboxwinwidth)

        Dim dlgResult2 As DialogResult
        'Display to user

        dlgResult2 = yesnoMessageBox.ShowDialog()

        If dlgResult2 = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            Try

                ThisBackupStatusDetailed = "Backup failed (Backup not completed)."
                DisplayInfo("Exiting...")
                ' CopyDirectory checks this flag between entries and OnBackgroundWorkerCompleted
                ' checks it first, so both stop doing work once it is set.
                formisclosing = 1
                bgwWorker.Dispose() 'helps remove errant/frozen threads that won't quit
                CloseButton.Visible = False
                StopButton.Visible = False
                ScanDrivesButton.Visible = True
                CopyProgressTimer.Enabled = False
            Catch backupThreadClose As Exception


            End Try
        End If
    End Sub

    Private Sub OnOpenSourceClicked(sender As Object, e As EventArgs) Handles SourceLabel.Click
        OpenBackupSource()
    End Sub

    ''' <summary>
    ''' "NIL" marks an unselected source. A path that no longer exists is ignored without a message.
    ''' </summary>
    Public Sub OpenBackupSource()
        If SourceLabel.Text = "NIL" Then
            Exit Sub
        End If
        Dim dirNameA As String
        dirNameA = SourceLabel.Text
        If Directory.Exists(dirNameA) = True Then
            Process.Start("explorer.exe", dirNameA)
        End If
    End Sub

    Private Sub OnOpenTarget1Clicked(sender As Object, e As EventArgs) Handles BackupTarget1Label.Click
        ' "NIL" marks an unselected first target, and clicking it then does nothing.
        If BackupTarget1Label.Text = "NIL" Then
            Exit Sub
        End If
        ' This is plain concatenation, so the label text and BackupFolderName together must form
        ' the path, separator included.
        Dim dirNameB As String = BackupTarget1Label.Text & BackupFolderName 'target folder name included
        If Directory.Exists(dirNameB) = True Then
            Process.Start("explorer.exe", dirNameB)
        Else
            ' Unlike the source label, a missing target folder gets a notice.
            Dim questionnow As String = "Directory not found."
            Dim titleBoxQuestion As String = StringDecoder.DecodeString(975637512)
            Dim msgboxwinwidth As String = StringDecoder.DecodeString(975637745)
            Dim yesMessageBox As New TimedNoticeForm( _
                 questionnow, _
                  titleBoxQuestion, _
                   msgboxwinwidth)

            yesMessageBox.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Behaves the same as the first-target handler, but for BackupTarget2Label.
    ''' </summary>
    Private Sub OnOpenTarget2Clicked(sender As Object, e As EventArgs) Handles BackupTarget2Label.Click
        If BackupTarget2Label.Text = "NIL" Then
            Exit Sub
        End If
        ' Plain concatenation here as well, so the label text must end in a separator for the path
        ' to be valid.
        Dim dirNameC As String = BackupTarget2Label.Text & BackupFolderName
        If Directory.Exists(dirNameC) = True Then
            Process.Start("explorer.exe", dirNameC)

        Else
            Dim questionnow As String = "Directory not found."
            Dim titleBoxQuestion As String = StringDecoder.DecodeString(975637512)
            Dim msgboxwinwidth As String = StringDecoder.DecodeString(975637745)
            Dim yesMessageBox As New TimedNoticeForm( _
                 questionnow, _
                  titleBoxQuestion, _
                   msgboxwinwidth)

            yesMessageBox.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' StopButton is visible only while a backup is running or stopping, and closing is refused
    ''' during that time. Otherwise ConfirmClose takes over.
    ''' </summary>
    Public Sub ExitClicked()

        If StopButton.Visible = True Then  ' cannot exit when an exit prompt is flasing/visible
            CustomThreadServices1.PlayTone(400)
            Dim warningmsg2 As String = "Wait for the left flashing message to finish before closing BackupChampion!"
            Dim titlewarning2 As String = StringDecoder.DecodeString(975637512)
            Dim msgboxwidth2 As String = StringDecoder.DecodeString(975637745)
            Dim warningMessageBox As New TimedNoticeForm( _
                warningmsg2, _
                titlewarning2, _
                msgboxwidth2)

            warningMessageBox.ShowDialog() 'Display the warnings


        Else ' the BackupChampion program can close
            ConfirmClose()
        End If


    End Sub

    ''' <summary>
    ''' Stores the cursor's distance from the form's top-left corner. Example: cursor X 500 with
    ''' Left 300 stores an X offset of 200.
    ''' </summary>
    Private Sub OnFormMouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If MediaSyncForm.Visible = True Then 'if MS is visibe, block anything below it from being accessed
            MediaSyncForm.Focus()
            Exit Sub
        End If
        _isDragging = True
        _dragOffsetX = Windows.Forms.Cursor.Position.X - Left
        _dragOffsetY = Windows.Forms.Cursor.Position.Y - Top
    End Sub

    ''' <summary>
    ''' While MediaSyncForm is open, mouse input is sent back to it and dragging does nothing.
    ''' </summary>
    Private Sub OnFormMouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If MediaSyncForm.Visible = True Then 'if MS is visibe, block anything below it from being accessed
            MediaSyncForm.Focus()
            Exit Sub
        End If
        ' The location is set once more from itself, which leaves the form where the drag put it.
        If _isDragging Then
            ' Subtracting the stored offsets keeps the grabbed point under the cursor. Example:
            ' with offset 200, moving the cursor to X 650 sets Left to 450.
            Top = Windows.Forms.Cursor.Position.Y - _dragOffsetY
            Left = Windows.Forms.Cursor.Position.X - _dragOffsetX
            If Me.Visible = True Then
                Me.Location = New Point(Me.Location.X, Me.Location.Y)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag ends the drag, so later moves no longer reposition the form.
    ''' </summary>
    Private Sub OnFormMouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If MediaSyncForm.Visible = True Then 'if MS is visibe, block anything below it from being accessed
            MediaSyncForm.Focus()
            Exit Sub
        End If
        _isDragging = False
    End Sub

    Private Sub OnPlaceholderClick(sender As Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' BackupSuccess checks this flag on every round and stops blinking once it reads 0.
    ''' </summary>
    Private Sub OnBlinkerStop(sender As Object, e As System.EventArgs) Handles BackupSuccessButton.Click
        BackupChampionBlinker = 0
    End Sub

    ''' <summary>
    ''' Exit is refused while MediaSyncForm is open; otherwise ExitClicked decides whether closing
    ''' is allowed.
    ''' </summary>
    Private Sub OnExitButtonClick(sender As Object, e As System.EventArgs) Handles CloseButton2.Click
        If MediaSyncForm.Visible = True Then 'if MS is visibe, block anything below it from being accessed
            MediaSyncForm.Focus()
            Exit Sub
        End If
        DummyButton.Focus() 'To eliminate the case of the timer autobackup continuing to run
        ExitClicked() 'call page/thing to exit BUC
    End Sub

    Private Sub OnBeepSettingsClicked(sender As Object, e As EventArgs) Handles SettingsButton.Click
        DummyButton.Focus()
        Dim dialogX As Integer
        Dim orgpos As Point = Me.Location
        ' This centres the dialog over this form. Example: form X 100, width 800, dialog width 300
        ' gives 100 + 400 - 150 = 350. The / operator yields a Double, which is rounded when
        ' assigned to Integer.
        dialogX = orgpos.X + (Me.Size.Width / 2 - CustomThreadServices1.Width / 2)
        ' Centres vertically in the same way, using the heights.
        Dim dialogY As Integer = orgpos.Y + (Me.Size.Height / 2 - CustomThreadServices1.Height / 2)
        Dim dialogLocation As New Point(dialogX, dialogY)

        CustomThreadServices1.Location = dialogLocation
        ' Shown modally, so this form waits until the settings dialog closes.
        CustomThreadServices1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each cell click moves the selection steps along. Until ConfirmSourceButton is visible, it is
    ''' shown and clicked. Once a source is chosen and Target1Button is hidden, that button is shown
    ''' and clicked. Once a first target is set, Target2Button is shown and clicked while it is
    ''' hidden or its label is still "NIL".
    ''' </summary>
    Private Sub OnGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DriveGrid.CellClick
        'NOTE: THERE IS NO ROW SELECTED, THESE EVENTS ARE AFTER A CELL IS SELECTED IN A ROW. The first action is the Row Enter, or Toggles when clicking on a cell in the same row.
        If (SourceChosenPanel.Visible = True And SourceLabel.Text <> "NIL" And Target1Button.Visible = True And BackupTarget1Label.Text <> "NIL" And (Target2Button.Visible = False Or BackupTarget2Label.Text = "NIL")) Then
            ' Because "NIL" in BackupTarget2Label also meets this test, each cell click clicks
            ' Target2Button again until a second target is chosen.
            Target2Button.Visible = True 'if the backup BUC BACKUPPCR directory is not selected, don't toggle this directory when clicking in the PCR grid
            Target2Button.PerformClick() 'mimics a click event
        End If

        If ConfirmSourceButton.Visible = False Then 'Turn on the Grid if not made visible
            ConfirmSourceButton.Visible = True
            ConfirmSourceButton.PerformClick() 'mimics a click event
        Else

            ' Target1Button is clicked only when it is hidden, SourceChosenPanel is visible and a
            ' source is selected.
            If SourceChosenPanel.Visible = True And SourceLabel.Text <> "NIL" And Target1Button.Visible = False Then
                Target1Button.Visible = True
                Target1Button.PerformClick() 'mimics a click event
            End If
        End If

    End Sub

    Private Sub OnIdleTick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnDescriptionClick(sender As Object, e As EventArgs) Handles TargetChosenPanel.Click
        If MediaSyncForm.Visible = True Then 'if MS is visibe, block anything below it from being accessed
            MediaSyncForm.Focus()
            Exit Sub
        End If

        ' The notice appears only while StartBackupButton is visible.
        If StartBackupButton.Visible = True Then
            Dim warningmsg As String = "If a backup has not completed, resume its completion by clicking this button."
            Dim titlewarning As String = StringDecoder.DecodeString(975637512)
            Dim msgboxwidth As String = StringDecoder.DecodeString(975637745)
            Dim warningMessageBox As New TimedNoticeForm( _
                warningmsg, _
                titlewarning, _
                msgboxwidth)

            warningMessageBox.ShowDialog() 'Display the warnings

        End If
    End Sub

    Private Sub OnPopInputRequested(sender As Object, e As EventArgs) Handles RecallDescriptionButton.Click
        DummyButton.Focus()
        If MediaSyncForm.Visible = True Then 'if MS is visibe, block anything below it from being accessed
            MediaSyncForm.Focus()
            Exit Sub
        End If

        ' The description form opens only while the worker is running. UserClosedDescriptionForm
        ' is reset first so that earlier closing of the form is not carried over.
        If bgwWorker.IsBusy = True Then
            UserClosedDescriptionForm = 0
            PopInputForm(1)
        End If
    End Sub



    ''' <summary>
    ''' Returns -100 when the folder does not exist, 0 when the Scripting call fails, and otherwise
    ''' the total size of all files under the folder, subfolders included. The parameter is untyped
    ''' and is passed straight to Directory.Exists and GetFolder.
    ''' </summary>
    Public Shared Function DirSizeExact(ByVal directosize) As Long

        Dim DirSizeInBytes As Long = -100
        If IO.Directory.Exists(directosize) Then
            Dim ObjFolder As Scripting.Folder
            Dim ObjFSO As Scripting.FileSystemObject


            Try
                ' The object is created from its ProgId at run time, as ScanAllDrives does, and
                ' used through the Scripting types.
                ObjFSO = CreateObject("Scripting.FileSystemObject")


                ObjFolder = ObjFSO.GetFolder(directosize)

                ' Folder.Size adds up the whole tree. An unreadable subfolder makes it throw, and
                ' the Catch below turns that into 0.
                DirSizeInBytes = ObjFolder.Size

            Catch ex As Exception
                DirSizeInBytes = 0
            End Try


        End If
        Return DirSizeInBytes
    End Function

    ''' <summary>
    ''' Watches WM_DEVICECHANGE so that a volume arriving or being removed is announced in
    ''' ResultLabel. Every message, handled or not, is passed on to MyBase.WndProc at the end.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef M As Message)
        If M.Msg = &H219 Then 'WM_DEVICECHANGE
            If M.WParam = New IntPtr(&H8000) Then 'DBT_DEVICEARRIVAL
                ' Offset 4 of the broadcast header is the device type that follows the size field,
                ' and a value of 2 marks a volume.
                Dim deviceType As Integer = Marshal.ReadInt32(M.LParam, 4)
                If deviceType = 2 Then 'DBT_DEVTYP_VOLUME
                    Dim volume As VolumeBroadcastHeader = CType(Marshal.PtrToStructure(M.LParam, GetType(VolumeBroadcastHeader)), VolumeBroadcastHeader)
                    ' Flags of 0 leave out media and network volumes, so only physical volumes are
                    ' announced.
                    If volume.dbcv_flags = 0 Then
                        ' Only a mask with exactly one bit set matches, and bits 0 to 25 map to
                        ' letters A to Z. Example: mask 8 is 2^3, which gives Chr(68), D.
                        For bitIndex As Integer = 0 To 25
                            ' Each bit is compared against the whole mask, so a mask covering
                            ' several drives at once matches no bit and shows nothing.
                            If Math.Pow(2, bitIndex) = volume.dbcv_unitmask Then
                                Dim driveName As String = Chr(65 + bitIndex) & StringDecoder.DecodeString(975641506)
                                DisplayInfo(StringDecoder.DecodeString(975641515) & driveName & StringDecoder.DecodeString(975641486))
                                Exit For
                            End If
                        Next
                    End If
                End If
            ElseIf M.WParam = New IntPtr(&H8004) Then 'DBT_DEVICEREMOVECOMPLETE
                ' Removal is read the same way as arrival, with only a different closing text
                ' passed to DisplayInfo.
                Dim removedDeviceType As Integer = Marshal.ReadInt32(M.LParam, 4)
                If removedDeviceType = 2 Then 'DBT_DEVTYP_VOLUME
                    Dim removedVolume As VolumeBroadcastHeader = CType(Marshal.PtrToStructure(M.LParam, GetType(VolumeBroadcastHeader)), VolumeBroadcastHeader)
                    If removedVolume.dbcv_flags = 0 Then
                        For removedBitIndex As Integer = 0 To 25
                            If Math.Pow(2, removedBitIndex) = removedVolume.dbcv_unitmask Then
                                Dim removedDriveName As String = Chr(65 + removedBitIndex) & StringDecoder.DecodeString(975641506)
                                DisplayInfo(StringDecoder.DecodeString(975641515) & removedDriveName & StringDecoder.DecodeString(975640676))
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        End If
        MyBase.WndProc(M)
    End Sub


#End Region

End Class
