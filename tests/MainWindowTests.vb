Imports System.Drawing
Imports BackupChampion

''' <summary>
''' Drives the main window's grid, selection check, close, progress, dragging and button handlers,
''' raising protected and private members by name where no click exists.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub FirstGridClickClicksTheSourceButtonWhichStopsAtItsHiddenText()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Try
                       ' Scanning fills DriveGrid so row 0 exists; selecting cell 1 copies a
                       ' user's pick.
                       Ui.Scan(window)
                       window.DriveGrid.Rows(0).Cells(1).Selected = True

                       ' OnCellClick is raised directly; with no source yet, the click reaches
                       ' ConfirmSourceButton, whose handler throws MissingMemberException at its
                       ' hidden text.
                       Dim stopped = Assert.Throws(Of MissingMemberException)(Sub() Ui.Raise(window.DriveGrid, GetType(DataGridView), "OnCellClick", New DataGridViewCellEventArgs(1, 0)))

                       ' StringDecoder returns the number's own digits, so the hidden text shows
                       ' as 975637716.
                       Assert.Contains("975637716", stopped.Message)
                       Assert.True(window.ConfirmSourceButton.Visible)
                       ' Before the throw, the source label already holds the row's
                       ' DriveLetterCollection value.
                       Assert.Equal(window.DriveGrid.Rows(0).Cells("DriveLetterCollection").Value, window.SourceLabel.Text)
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub GridClickWithASourceClicksTheHiddenTargetButtonWhoseHandlerStopsAtItsHiddenColumn()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Try
                       Ui.Scan(window)
                       ' A visible confirm button, a visible source panel and a source path make
                       ' the source count as chosen, so grid clicks go to the target buttons.
                       window.ConfirmSourceButton.Visible = True
                       window.SourceChosenPanel.Visible = True
                       window.SourceLabel.Text = "/"
                       window.DriveGrid.Rows(0).Cells(1).Selected = True
                       Dim click As Action = Sub() Ui.Raise(window.DriveGrid, GetType(DataGridView), "OnCellClick", New DataGridViewCellEventArgs(1, 0))

                       ' Target 1: its button is hidden, so the click shows it and clicks it.
                       Assert.Contains("975634716", Assert.ThrowsAny(Of ArgumentException)(click).Message)
                       Assert.True(window.Target1Button.Visible)

                       ' Target 2: once target 1 is chosen, the click goes to the target-2 button.
                       window.BackupTarget1Label.Text = "/x"
                       ' With target 1's label and panel set, target 1 counts as chosen.
                       window.TargetChosenPanel.Visible = True
                       ' Both clicks fail at the same hidden column, 975634716, so only the newly
                       ' visible button shows which one was clicked.
                       Assert.Contains("975634716", Assert.ThrowsAny(Of ArgumentException)(click).Message)
                       Assert.True(window.Target2Button.Visible)
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectionCheckTakesASourceWithBothTargetsUnsetWithoutANotice()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim messages As New List(Of String)
                   Try
                       ' Only the source is set; both target labels stay as the window left them.
                       window.SourceLabel.Text = "/"
                       ' Each notice is answered with OK and its text recorded, so an empty list
                       ' means no notice appeared.
                       Using Ui.AnswerNotices(DialogResult.OK, messages)
                           ' ValidateSelection is private, so it is raised by name, with the
                           ' window as its argument.
                           Ui.Raise(window, GetType(BackupApp), "ValidateSelection", window)
                       End Using

                       Assert.Empty(messages)
                       ' The source label is unchanged, so the check kept the source.
                       Assert.Equal("/", window.SourceLabel.Text)
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseButtonRefusesWhileStopIsShownAndOtherwiseClosesOnlyOnYes()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim messages As New List(Of String)
                   Try
                       Using Ui.AnswerNotices(DialogResult.Yes, messages)
                           ' A visible stop button means a run is in progress; closing is then
                           ' refused with a single notice.
                           window.StopButton.Visible = True
                           window.CloseButton2.PerformClick()
                           Assert.StartsWith("Wait for the left flashing message", Assert.Single(messages))
                           Assert.True(window.Visible)
                           window.StopButton.Visible = False
                       End Using

                       ' Answering No keeps the window open; the question's hidden text shows as
                       ' 975636583.
                       Using Ui.AnswerNotices(DialogResult.No, messages)
                           window.CloseButton2.PerformClick()
                           Assert.Equal("975636583", messages.Last())
                           Assert.True(window.Visible)
                       End Using

                       Using Ui.AnswerNotices(DialogResult.Yes, messages)
                           window.CloseButton2.PerformClick()
                           ' The shared list holds three notices in all: the refusal, the question
                           ' answered No and the question answered Yes.
                           Assert.Equal(3, messages.Count)
                           Assert.False(window.Visible)
                       End Using
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ProgressTickPutsEachTargetsProgressInItsOwnBarClamped()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim target = Ui.TempFolder()
                   Try
                       ' The target holds 100 bytes, which the tick compares with SourceDirSize.
                       File.WriteAllBytes(Path.Combine(target, "part"), New Byte(99) {})
                       window.OutputDirTarget = target

                       ' 100 of 200 bytes gives 50 in the first bar and its label, while the
                       ' second bar stays at 0.
                       Ui.SetMember(window, "SourceDirSize", 200L)
                       window.WhichTarget = 1
                       window.TimerCopyProgress_Tick(Nothing, EventArgs.Empty)
                       Assert.Equal(50, window.PrimaryProgressBar.Value)
                       Assert.Equal("50", window.PrimaryPercentLabel.Text)
                       Assert.Equal(0, window.SecondaryProgressBar.Value)

                       ' 100 of 50 bytes would be 200 %; the second bar is clamped at 100, and
                       ' target 1's bar keeps its 50.
                       Ui.SetMember(window, "SourceDirSize", 50L)
                       window.WhichTarget = 2
                       window.TimerCopyProgress_Tick(Nothing, EventArgs.Empty)
                       Assert.Equal(100, window.SecondaryProgressBar.Value)
                       Assert.Equal(50, window.PrimaryProgressBar.Value)
                   Finally
                       Ui.CloseWindow()
                       Directory.Delete(target, True)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingMovesTheWindowByTheMouseOffset()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Try
                       Dim start As Point = window.Location
                       ' The event arguments carry 0,0, so the move must come from the cursor
                       ' moving from (300,300) to (320,310), an offset of (20,10).
                       Cursor.Position = New Point(300, 300)
                       Ui.Raise(window, GetType(Control), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                       Cursor.Position = New Point(320, 310)
                       Ui.Raise(window, GetType(Control), "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
                       Ui.Raise(window, GetType(Control), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                       Assert.Equal(New Point(start.X + 20, start.Y + 10), window.Location)
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ScanStopAndSuccessButtonsReachTheirHandlers()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim messages As New List(Of String)
                   Try
                       ' Scan again: the info box is cleared first, at its hidden text.
                       Assert.Throws(Of MissingMemberException)(Sub() window.ScanDrivesButton.PerformClick())
                       ' The grid is hidden before the throw.
                       Assert.False(window.DriveGrid.Visible)

                       ' Stop: No keeps the run; Yes marks it failed and stops at the hidden text, which
                       ' its own Try swallows before the stop flag is set.
                       window.StopButton.Visible = True
                       ' No keeps the run going: formisclosing stays 0 and no status is recorded.
                       Using Ui.AnswerNotices(DialogResult.No, messages)
                           window.StopButton.PerformClick()
                       End Using
                       Assert.Equal(0, window.formisclosing)
                       Assert.Equal(String.Empty, window.ThisBackupStatusDetailed)
                       Using Ui.AnswerNotices(DialogResult.Yes, messages)
                           window.StopButton.PerformClick()
                       End Using
                       ' The failed status is written before the point where the handler stops.
                       Assert.Equal("Backup failed (Backup not completed).", window.ThisBackupStatusDetailed)
                       Assert.Equal(0, window.formisclosing)

                       ' Success: its button stops the blinking.
                       window.BackupChampionBlinker = 1
                       ' PerformClick does nothing on a hidden button, so the button is shown
                       ' first, as the stop button is above.
                       window.BackupSuccessButton.Visible = True
                       window.BackupSuccessButton.PerformClick()
                       Assert.Equal(0, window.BackupChampionBlinker)
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

End Class
