' Handles choosing up to two backup target drives from DriveGrid and starting a backup to them.
' Target1CellClick and Target2CellClick read the selected grid row and reject the source drive, a
' drive already chosen, or a drive whose size value is not greater than SourceUsedSpace. An
' accepted row is stored in Target1IndexSource or Target2IndexSource, and -1 means no row.
' StartBackupClick checks the labels, compares the source size with any earlier backup folder on
' each target and offers to delete that folder, then highlights the rows through SelectThemDrives
' and starts bgwWorker. BackupWorkerDoWork builds the same output path again on the worker thread
' and copies the source into it, and any label equal to StringDecoder.DecodeString(975635663)
' counts as unset.
Imports System.ComponentModel
Imports System.IO

Partial Public Class BackupApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Target 1 from DriveGrid's selection. WindowMessageSender.chgChampThread is called with
    ''' True first, and with False both on the early exit and at the normal end, so each path pairs
    ''' the two calls.
    ''' </summary>
    Private Sub Target1CellClick(ByVal e As Object, ByVal e1 As System.EventArgs) Handles Target1Button.Click

        DummyButton.Focus()

        WindowMessageSender.chgChampThread(True)

        Dim rowIndex As Integer

        ' With several cells selected the last one wins; with none the loop does nothing, rowIndex
        ' stays 0, and the label and SelectedSourceSize keep their previous values.
        For Each T2SCell As DataGridViewCell In DriveGrid.SelectedCells
            rowIndex = T2SCell.RowIndex
            BackupTarget1Label.Text = DriveGrid.Rows(rowIndex).Cells(StringDecoder.DecodeString(975634716)).Value
            SelectedSourceSize = DriveGrid.Rows(rowIndex).Cells(StringDecoder.DecodeString(975634877)).Value

        Next

        ' The source drive is detected by comparing label texts; on a match the label goes back to
        ' the unset value and the target button is hidden again.
        If BackupTarget1Label.Text = SourceLabel.Text Then
            BackupTarget1Label.Text = StringDecoder.DecodeString(975635663)
            Dim msg As String
            msg = "You have selected the same drive, as Backup Source." & System.Environment.NewLine & System.Environment.NewLine & "Backup Source of the database cannot be selected as a target."
            Dim attnm As New TimedNoticeForm(msg, "OK", "CAUTION")
            attnm.ShowDialog()
            WindowMessageSender.chgChampThread(False)

            Target1Button.Visible = False
            WorkingOnItLabel.Visible = False
            DriveGrid.ClearSelection()
            Exit Sub
        Else
            ' The size value must be strictly greater than SourceUsedSpace, so a row showing 100
            ' against a SourceUsedSpace of 100 goes to the rejection branch.
            If SelectedSourceSize > SourceUsedSpace Then

                TargetChosenPanel.Visible = True
                ValidateSelection(1)
                RefreshActionButtons()
                ' The row is stored only on acceptance, and SelectThemDrives selects it again when
                ' the backup starts.
                Target1IndexSource = rowIndex

                'if we get here, then neither targets are identical to Source so we can try to deselect from datagridview
                DisplayInfo(System.Environment.NewLine & System.Environment.NewLine & System.Environment.NewLine & "Now Selecting Source and Target Drives." & System.Environment.NewLine & System.Environment.NewLine & "Please Deselect Target Drives that are not to be Selected.")
                AttentionBlinker(BackupTarget1Label)

            Else

                ' -1 tells SelectThemDrives and DESelectThemDrives to skip Target 1's row.
                Target1IndexSource = -1
                BackupTarget1Label.Text = StringDecoder.DecodeString(975635663)
                Dim msg As String = "The  Selected Target Drive does not have Sufficient Space to Back Up Your Files."
                msg = msg & System.Environment.NewLine & System.Environment.NewLine & "Please select Another target drive"
                Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
                attn.ShowDialog()

                Target1Button.Visible = False
                WorkingOnItLabel.Visible = False
                DriveGrid.ClearSelection()

            End If
        End If

        WindowMessageSender.chgChampThread(False)

    End Sub
    ''' <summary>
    ''' Sets, clears or rejects Target 2. Here chgChampThread(False) is called right after the grid
    ''' is read, so the dialogs below appear after it and none of the exit paths needs its own call.
    ''' </summary>
    Private Sub Target2CellClick(ByVal e As Object, ByVal e1 As System.EventArgs) Handles Target2Button.Click

        DummyButton.Focus()

        WindowMessageSender.chgChampThread(True)

        Dim rowIndex As Integer
        Dim PreviousName As String
        PreviousName = String.Empty

        For Each T2SCell As DataGridViewCell In DriveGrid.SelectedCells
            rowIndex = T2SCell.RowIndex
            PreviousName = CStr(DriveGrid.Rows(rowIndex).Cells(StringDecoder.DecodeString(975634716)).Value)
            SelectedTargetSize = DriveGrid.Rows(rowIndex).Cells(StringDecoder.DecodeString(975634877)).Value
        Next

        WindowMessageSender.chgChampThread(False)

        ' A drive already chosen as Target 1 is refused before the label is touched, so Target 2
        ' keeps its previous value.
        If PreviousName = BackupTarget1Label.Text Then
            Dim msg2 As String
            msg2 = StringDecoder.DecodeString(975636756)
            msg2 = msg2 & System.Environment.NewLine & System.Environment.NewLine & StringDecoder.DecodeString(975637256)
            Dim attn1 As New TimedNoticeForm(msg2, "OK", "CAUTION")
            attn1.ShowDialog()

            Exit Sub

        End If

        ' Clicking the drive Target 2 already holds works as a toggle: Yes in the dialog puts
        ' Target 2 back to the unset value, and any other answer leaves it as it was and ends the
        ' method.
        If BackupTarget2Label.Text <> StringDecoder.DecodeString(975635663) And PreviousName = BackupTarget2Label.Text Then

            Dim msg1 As String = StringDecoder.DecodeString(975636963)

            Dim attn As New TimedNoticeForm(msg1, StringDecoder.DecodeString(975636929), StringDecoder.DecodeString(975636530))
            Dim r As DialogResult = attn.ShowDialog

            If r = Windows.Forms.DialogResult.Yes Then

                BackupTarget2Label.Text = StringDecoder.DecodeString(975635663)
                Exit Sub
            End If
        Else
            ' The label is filled first and checked afterwards, so each rejection below must put
            ' the unset value back before it exits.
            BackupTarget2Label.Text = PreviousName

            If BackupTarget2Label.Text = SourceLabel.Text Then
                BackupTarget2Label.Text = StringDecoder.DecodeString(975635663)
                Dim msg As String
                msg = StringDecoder.DecodeString(975637307)
                msg = msg & System.Environment.NewLine & System.Environment.NewLine & StringDecoder.DecodeString(975637256)
                Dim attnm As New TimedNoticeForm(msg, "OK", "CAUTION")
                attnm.ShowDialog()
                Exit Sub
            End If

            If BackupTarget2Label.Text = BackupTarget1Label.Text Then
                BackupTarget2Label.Text = StringDecoder.DecodeString(975635663)
                Dim msg As String
                msg = StringDecoder.DecodeString(975636927)
                msg = msg & System.Environment.NewLine & System.Environment.NewLine & StringDecoder.DecodeString(975637256)
                Dim attnm As New TimedNoticeForm(msg, "OK", "CAUTION")
                attnm.ShowDialog()
                Exit Sub
            End If

            ' Same strict rule as Target 1, using SelectedTargetSize read from the clicked row.
            If SelectedTargetSize > SourceUsedSpace Then

                TargetChosenPanel.Visible = True
                ValidateSelection(2)
                RefreshActionButtons()

                ' Used by SelectThemDrives, and only when BackupTarget2Label is not cleared.
                Target2IndexSource = rowIndex

                AttentionBlinker(BackupTarget2Label)

            Else

                ' -1 keeps SelectThemDrives from highlighting a rejected row.
                Target2IndexSource = -1
                BackupTarget2Label.Text = StringDecoder.DecodeString(975635663)
                Dim msg As String = "The  Selected Second Target Drive does not have Sufficient Space to Back Up Your Files."
                msg = msg & System.Environment.NewLine & System.Environment.NewLine & "Please select Another target drive or deselect Target 2 by selecting what it already has."
                Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
                attn.ShowDialog()

            End If

            ' Runs after both the accepted and the rejected size case, but not after the earlier
            ' exits.
            DisplayInfo(String.Empty)

        End If

    End Sub

    Private Sub RefreshActionButtons()

        ' StartBackupButton is shown only when both the source and Target 1 are set.
        If SourceLabel.Text = StringDecoder.DecodeString(975635663) Or BackupTarget1Label.Text = StringDecoder.DecodeString(975635663) Then

            ' WorkingOnItLabel is hidden together with the start button whenever the source or
            ' Target 1 is unset.
            StartBackupButton.Visible = False
            WorkingOnItLabel.Visible = False
            Exit Sub

        Else

            StartBackupButton.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Animates InfoLabel only while CopyingPrev matches ResultLabel.Text and InfoLabel is visible;
    ''' otherwise the tick changes nothing.
    ''' </summary>
    Public Sub BlinkerTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlinkerTimer.Tick

        If CopyingPrev = ResultLabel.Text Then

            If InfoLabel.Visible = True Then

                Dim valstr As String = String.Empty
                Dim OneChar As Integer

                Dim r As Random = New Random()
                ' Next(0, 2) excludes its upper bound, so each of the ten digits is 0 or 1 and is
                ' followed by a space, for example "1 0 0 1 1 0 1 0 0 1 " with a trailing space.
                For OneChar = 0 To 9
                    valstr = valstr & CStr(r.Next(0, 2)) & " "
                Next OneChar
                InfoLabel.Text = valstr
                ' The label is moved into TargetChosenPanel and brought to the front so that it is
                ' drawn above the panel's other controls.
                InfoLabel.Parent = TargetChosenPanel
                InfoLabel.BringToFront()
                InfoLabel.Refresh()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Runs a chain of guards before any file work, each ending the method: an open description
    ''' input, a visible RecallDescriptionButton, an unset source or Target 1, and FoobarNow equal
    ''' to 1 or -1.
    ''' </summary>
    Private Sub StartBackupClick(ByVal sender As Object, ByVal e1 As System.EventArgs) Handles StartBackupButton.Click

        If UserDescriptionInput1.Visible Then
            UserDescriptionInput1.Focus()
            Exit Sub
        End If

        DisplayInfo(String.Empty)

        ' RecallDescriptionButton is made visible below when a backup starts, so while it shows, a
        ' further start is refused with this message.
        If RecallDescriptionButton.Visible = True Then

            Dim msg As String = "You will Lose Any Changes you Made, if you Recall an Existing Project Now"
            Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
            attn.ShowDialog()

            Exit Sub

        End If

        If SourceLabel.Text = StringDecoder.DecodeString(975635663) Then

            Dim msg As String = StringDecoder.DecodeString(975640277)
            Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
            attn.ShowDialog()

            Exit Sub
        End If

        If BackupTarget1Label.Text = StringDecoder.DecodeString(975635663) Then

            Dim msg As String = StringDecoder.DecodeString(975640277)
            Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
            attn.ShowDialog()

            Exit Sub
        End If

        ' When FoobarNow is 1 or -1 no backup starts; the messages are shown and ConfirmClose is
        ' called instead.
        If Me.FoobarNow = 1 Or Me.FoobarNow = -1 Then

            DisplayInfo(StringDecoder.DecodeString(975640253))
            Dim msg As String = StringDecoder.DecodeString(975640253)
            msg = msg & System.Environment.NewLine & System.Environment.NewLine & StringDecoder.DecodeString(975640386)
            Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
            attn.ShowDialog()
            ResultLabel.Visible = True
            DisplayInfo(StringDecoder.DecodeString(975640348))
            ConfirmClose()

            Exit Sub
        End If

        ' WhichTarget = 1 makes BackupWorkerDoWork build its output path from Target 1's label.
        WhichTarget = 1

        Target2Button.Visible = False
        Target1Button.Visible = False
        WorkingOnItLabel.Visible = False

        ' formisclosing is reset to 0 here and set to 1 again by the early exits below.
        formisclosing = 0

        BackupSuccessButton.Visible = False


        ' A path such as "C:\" (three characters) passes the length test, while "C:" does not and
        ' leads to the message in the final Else.
        If SourceLabel.Text.Length > 2 And SourceLabel.Text <> StringDecoder.DecodeString(975635663) Then

            Target2Button.Visible = False
            Target1Button.Visible = False
            WorkingOnItLabel.Visible = False

            DriveGrid.ClearSelection()

            ' SourceDirSize decides the rest: below 1 ends the start, and otherwise it is compared
            ' with the size of any earlier backup folder on each target.
            SourceDirSize = DirSizeExact(SourceLabel.Text)

            If SourceDirSize < 1 Then

                ThisBackupStatusDetailed = StringDecoder.DecodeString(975636003)
                DisplayInfo("The Backup Space selected: " & SourceLabel.Text & System.Environment.NewLine & System.Environment.NewLine & "Does not appear to contain any files to back up.")
                CustomThreadServices1.PlayTone(400)
                ' On an empty source the form goes back to the idle state, with ScanDrivesButton
                ' shown and Close and Stop hidden.
                formisclosing = 1
                bgwWorker.Dispose()

                CloseButton.Visible = False
                StopButton.Visible = False
                ScanDrivesButton.Visible = True
                Exit Sub
            Else

                If BackupTarget1Label.Text <> StringDecoder.DecodeString(975635663) Then
                    'initial target backup exists to some extent at least

                    OutputDirTarget = BackupTarget1Label.Text & BackupFolderName

                    OutputDirTarget = OutputDirTarget & "Files of " & ChosenSourceLetterName

                    ' The file count and used bytes are Doubles, so they are turned into text with
                    ' the current culture, and a fractional value would add a decimal separator to
                    ' the folder name.
                    OutputDirTarget = OutputDirTarget & "." & UniqueVolumeID & "." & SourceFileCount & "." & SourceUsedBytes

                    ' An earlier backup is found only by this exact folder name, so if the volume
                    ' ID, file count or used bytes differ, no folder is found and the copy goes to
                    ' a new folder.
                    If Directory.Exists(OutputDirTarget) Then

                        Dim ALoneFolderSizeTarget1 As Long = DirSizeExact(OutputDirTarget)

                        ' Equal byte totals count as already backed up: 5000 bytes in the source
                        ' and 5000 in the folder stop the start and rescan the drives, while 5000
                        ' against 4990 leads to the delete prompt.
                        If SourceDirSize = ALoneFolderSizeTarget1 And ALoneFolderSizeTarget1 > 0 Then

                            ThisBackupStatusDetailed = "This Set of Files has already been backed up"

                            DisplayInfo("These Files Have Already Been Backed Up")

                            Dim msg As String = "The Contents of the Selected Backup Source H.D. Seem to Already be backed up."
                            msg = msg & System.Environment.NewLine & System.Environment.NewLine & "You will need to make a change in the files within your selected H.D. or modify the bookmark that defines how your files are selected, for your Base Backup to be performed."
                            Dim attna As New TimedNoticeForm(msg, "OK", "CAUTION")
                            attna.ShowDialog()
                            ScanDrivesButton.PerformClick()
                            DummyButton.Focus()

                            Exit Sub
                        Else
                            'they are not identical and the backup can go ahead if user wants to.

                            DisplayInfo("The Earlier Backup differs from the Current Files")

                            Dim msg As String = "Some Earlier Files have been Modified, added or deleted."
                            msg = msg & System.Environment.NewLine & System.Environment.NewLine & "Do You wish to Delete/Replace the earlier Base Backup, in order to make this a fresh Base Backup, Now ?"
                            Dim attna As New TimedNoticeForm(msg, "YES", "NO")
                            Dim r1 As DialogResult = attna.ShowDialog

                            ' Yes deletes the whole earlier folder recursively; No ends the start
                            ' without copying to either target.
                            If r1 = Windows.Forms.DialogResult.Yes Then
                                DisplayInfo("Deleting Prior Backup file(s)")

                                Try
                                    If Directory.Exists(OutputDirTarget) Then
                                        Directory.Delete(OutputDirTarget, True)
                                    End If
                                Catch ex As Exception

                                    ' If the deletion throws, the form returns to the idle state
                                    ' with CopyProgressTimer off, and the worker is not started.
                                    formisclosing = 1
                                    InfoLabel.Visible = False
                                    CloseButton.Visible = False
                                    StopButton.Visible = False
                                    ScanDrivesButton.Visible = True
                                    CopyProgressTimer.Enabled = False

                                    ThisBackupStatusDetailed = StringDecoder.DecodeString(975636003)

                                    DisplayInfo("YOUR PREVIOUS BACKUPS WERE NOT DELETED.")
                                    CustomThreadServices1.PlayTone(400)

                                    Exit Sub

                                End Try

                            Else

                                ThisBackupStatusDetailed = "This Set of Files has already been backed up"
                                DisplayInfo("Backup was Terminated by User")
                                Exit Sub

                            End If

                        End If

                    End If

                End If

                ' Target 2 gets the same checks, except that equal sizes end the start with only a
                ' message and without the drive rescan that Target 1 does.
                If BackupTarget2Label.Text <> StringDecoder.DecodeString(975635663) Then
                    'initial target backup exists to some extent at least

                    OutputDirTarget = BackupTarget2Label.Text & BackupFolderName

                    OutputDirTarget = OutputDirTarget & "Files of " & ChosenSourceLetterName

                    OutputDirTarget = OutputDirTarget & "." & UniqueVolumeID & "." & SourceFileCount & "." & SourceUsedBytes

                    If Directory.Exists(OutputDirTarget) Then

                        Dim ALoneFolderSizeTarget2 As Long = DirSizeExact(OutputDirTarget)

                        If SourceDirSize = ALoneFolderSizeTarget2 Then


                            DisplayInfo("This set of files has already been backed up")
                            ThisBackupStatusDetailed = "This Set of Files has already been backed up"

                            Dim msg As String = "Contents of the Selected Backup Source HD Seem to Already Be Backed Up."
                            msg = msg & System.Environment.NewLine & System.Environment.NewLine & "You will need to make a change in the files within your selected H.D. or modify the bookmark that defines how your files are selected, for your Base Backup to be performed."
                            Dim attnb As New TimedNoticeForm(msg, "OK", "CAUTION")
                            attnb.ShowDialog()
                            Exit Sub
                        Else
                            'they are not identical and the backup can go ahead if user wants to.
                            DisplayInfo("The Earlier Backup differs from the Current Files")

                            Dim msg As String = "Some earlier Files have been modified, added or deleted."
                            msg = msg & System.Environment.NewLine & System.Environment.NewLine & "Do You wish to Delete/Replace the Earlier Base Backup in order to have a fresh Base Backup, Now?"
                            Dim attnb As New TimedNoticeForm(msg, "YES", "NO")
                            Dim r2 As DialogResult = attnb.ShowDialog

                            If r2 = Windows.Forms.DialogResult.Yes Then
                                DisplayInfo("Deleting Prior Backup file(s)")

                                Try
                                    If Directory.Exists(OutputDirTarget) Then
                                        Directory.Delete(OutputDirTarget, True)
                                    End If
                                Catch ex As Exception

                                    formisclosing = 1
                                    InfoLabel.Visible = False
                                    CloseButton.Visible = False
                                    StopButton.Visible = False
                                    ScanDrivesButton.Visible = True
                                    CopyProgressTimer.Enabled = False

                                    ThisBackupStatusDetailed = StringDecoder.DecodeString(975636003)

                                    DisplayInfo("YOUR PREVIOUS BACKUPS WERE NOT DELETED.")
                                    CustomThreadServices1.PlayTone(400)

                                    Exit Sub

                                End Try
                            Else

                                ' Target 2 keeps its earlier backup, and the run goes on to Target 1
                                ' alone, whose earlier backup may already have been deleted above.
                                BackupTarget2Label.Text = "NIL"

                            End If

                        End If

                    End If

                End If

                ' The buttons are switched to the running state before the worker starts, so
                ' ScanDrivesButton and StartBackupButton are hidden during the copy.
                CloseButton.Visible = True
                StopButton.Visible = True
                StartBackupButton.Visible = False
                ScanDrivesButton.Visible = False

                ' Highlights the source and target rows so they stay visibly selected during the
                ' copy.
                SelectThemDrives()


                RecallDescriptionButton.Visible = True
                ProgressCheck()


                ' When bgwWorker is still busy no new run starts; the buttons above have already
                ' been switched to the running state by then.
                If Not (bgwWorker.IsBusy) Then

                    ThisBackupStatusDetailed = "Backup is Running"
                    DisplayInfo("Backup is Running")
                    ' RunWorkerAsync raises DoWork on a thread-pool thread, so BackupWorkerDoWork
                    ' runs off the UI thread.
                    bgwWorker.RunWorkerAsync()

                Else
                    InfoLabel.Visible = False
                    StartBackupButton.Visible = False
                    Dim msg As String = "Cannot start Second Copy while the First is Still Running. Wait OR Cancel Now."
                    msg = msg & System.Environment.NewLine & System.Environment.NewLine & "Totally Restart the App if you choose Cancel."
                    Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
                    attn.ShowDialog()

                End If

            End If
        Else

            ' Reached when the source text has two characters or fewer.
            InfoLabel.Visible = False
            StartBackupButton.Visible = False

            Dim msg As String = "Back Up Sources are Not Registered in the datagridview data base table."
            msg = msg & System.Environment.NewLine & System.Environment.NewLine & "Stop. Set-up Backup Sources Now. Do not push any buttons."
            Dim attn As New TimedNoticeForm(msg, "OK", "CAUTION")
            attn.ShowDialog()

        End If

        ' Runs on each path that reaches the end of the method; the Exit Sub paths above skip it.
        InfoLabel.Visible = False

    End Sub
    ''' <summary>
    ''' MultiSelect is turned on first so the source and both target rows can be selected together,
    ''' and any index of -1 is skipped. Target 2's row is also skipped while its label holds the
    ''' unset value, so a Target 2 cleared by the toggle in Target2CellClick is not highlighted even
    ''' though Target2IndexSource still holds its row.
    ''' </summary>
    Sub SelectThemDrives()

        DriveGrid.MultiSelect = True

        If RowIndexSource > -1 Then

            DriveGrid.Rows(RowIndexSource).Selected = True
            ' The selection colour is set on each row's DefaultCellStyle: LightGoldenrodYellow for
            ' the source and PaleGoldenrod for the targets, so the source stands apart.
            DriveGrid.Rows(RowIndexSource).DefaultCellStyle.SelectionBackColor = Color.LightGoldenrodYellow
        End If

        If Target1IndexSource > -1 Then

            DriveGrid.Rows(Target1IndexSource).Selected = True
            DriveGrid.Rows(Target1IndexSource).DefaultCellStyle.SelectionBackColor = Color.PaleGoldenrod

        End If
        If Target2IndexSource > -1 And BackupTarget2Label.Text <> StringDecoder.DecodeString(975635663) Then

            DriveGrid.Rows(Target2IndexSource).Selected = True
            DriveGrid.Rows(Target2IndexSource).DefaultCellStyle.SelectionBackColor = Color.PaleGoldenrod

        End If

        DriveGrid.Refresh()

    End Sub
    ''' <summary>
    ''' Reverses the selection made by SelectThemDrives: the stored rows are unselected while
    ''' MultiSelect is still on, and single selection is restored last. Target 2's row is unselected
    ''' whenever its index is not -1, whatever its label says, and the selection colours stay on the
    ''' rows.
    ''' </summary>
    Sub DESelectThemDrives()

        ' Deselect Backup Source
        If RowIndexSource > -1 Then
            DriveGrid.Rows(RowIndexSource).Selected = False
        End If

        ' Deselect Backup Targets
        If Target1IndexSource > -1 Then
            DriveGrid.Rows(Target1IndexSource).Selected = False
        End If

        If Target2IndexSource > -1 Then
            DriveGrid.Rows(Target2IndexSource).Selected = False
        End If

        DriveGrid.Refresh()
        DriveGrid.MultiSelect = False

    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so AddBackupRecord and PrepareCopyDisplay go through Me.Invoke,
    ''' which runs them on the UI thread and waits for each to finish before the copy starts.
    ''' </summary>
    Private Sub BackupWorkerDoWork(ByVal e As Object, ByVal e1 As System.ComponentModel.DoWorkEventArgs) Handles bgwWorker.DoWork

        ' Invoke(Function() ...) reads each label on the UI thread, because WinForms controls must
        ' not be read from the worker thread.
        If WhichTarget = 1 Then
            OutputDirTarget = Invoke(Function() BackupTarget1Label.Text) & BackupFolderName
        Else
            OutputDirTarget = Invoke(Function() BackupTarget2Label.Text) & BackupFolderName
        End If

        ' This path must be built exactly as in StartBackupClick, or the existence and size checks
        ' there look at a different folder from the one written here. For example, with target
        ' "E:\", BackupFolderName "Backups\", letter "C", volume ID "V1", file count 12 and used
        ' bytes 34, the path is "E:\Backups\Files of C.V1.12.34".
        OutputDirTarget = OutputDirTarget & "Files of " & ChosenSourceLetterName

        OutputDirTarget = OutputDirTarget & "." & UniqueVolumeID & "." & SourceFileCount & "." & SourceUsedBytes

        Me.Invoke(New UiCallback(AddressOf AddBackupRecord))

        ' FirstMediaFileFound is set to 0 before and after CopyDirectory, so each run starts and
        ' ends with it at 0.
        FirstMediaFileFound = 0


        Me.Invoke(New UiCallback(AddressOf PrepareCopyDisplay))

        ' CopyDirectory is called on this worker thread, with the source path read from
        ' SourceLabel through Invoke.
        CopyDirectory(Invoke(Function() SourceLabel.Text), OutputDirTarget)

        FirstMediaFileFound = 0
    End Sub
    ''' <summary>
    ''' Shows UserDescriptionInput1 centred over the form, but only when DatabaseOK is 1; otherwise
    ''' a message is shown.
    ''' </summary>
    Public Sub PopInputForm(ByVal recallornot As Object)

        If DatabaseOK = 1 Then

            Dim X As Integer
            Dim Y As Integer

            Dim msback As Point = Me.Location

            ' Example of the centring: a form at X 100 with width 800 and an input 300 wide gives
            ' 100 + (400 - 150) = 350. The / operator yields a Double, so CInt rounds the result.
            X = CInt(msback.X + ((Me.Size.Width / 2) - UserDescriptionInput1.Width / 2))
            Y = CInt(msback.Y + ((Me.Size.Height / 2) - UserDescriptionInput1.Height / 2))

            With UserDescriptionInput1

                .Location = New Point(X, Y)
                UserDescriptionInput1.LastRowID = CDbl(LastRowId)
                UserDescriptionInput1.UpdatePrevID()

                ' recallornot is an Object, so the comparison with 1 is late-bound; a value of 1
                ' refills the fields of an existing record, and any other value loads the project
                ' names.
                If recallornot = 1 Then
                    UserDescriptionInput1.RepopulateFields()
                Else
                    UserDescriptionInput1.GetProjectNames()

                End If
                ' recall the user data for this active row/record.
                UserDescriptionInput1.Show()

                ' While the input is visible, StartBackupClick refuses to start and moves the
                ' focus to it instead.
                UserDescriptionInput1.TopMost = True

            End With

        Else
            DisplayInfo("The Database Is Not Initialized Yet.")

        End If

    End Sub

End Class
