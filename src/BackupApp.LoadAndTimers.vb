' Drives the form's startup, drive rescans, copy-progress polling and help link. On load it opens
' the database, points the help link at the help page and arms a 600 ms timer whose single tick
' runs ScanAllDrives. ProgressCheck starts a 3-second timer that compares the target directory's
' size with SourceDirSize and updates the bar picked by WhichTarget. HideAllPanels returns the
' controls to a state where only the scan button shows, and OnStartScanClick clears the result
' area and rescans unless CustomThreadServices1 is visible.
Imports Microsoft.Win32
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.Threading
Imports WMPLib

Partial Public Class BackupApp
    Inherits System.Windows.Forms.Form

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DriveGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ScanStatusLabel As System.Windows.Forms.Label
    Friend WithEvents SourceLabel As System.Windows.Forms.Label
    Friend WithEvents TargetLabel As System.Windows.Forms.Label
    Friend WithEvents ElapsedLabel As System.Windows.Forms.Label
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DriveInfoLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents SecondaryProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents SecondaryPercentLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryPercentLabel As System.Windows.Forms.Label
    Friend WithEvents SpeedLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents HelpLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DriveIconPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents BannerPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents SettingsButton As System.Windows.Forms.Button
    Friend WithEvents HistoryButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Started by ProgressCheck; each tick is handled by TimerCopyProgress_Tick.
    ''' </summary>
    Private WithEvents CopyProgressTimer As System.Windows.Forms.Timer

#Region "Timers"

    Public Sub TimerListDrives_Tick(sender As Object, e As System.EventArgs) Handles TimerListDrives.Tick
        ' Disabling the timer first makes each enabling produce exactly one scan.
        TimerListDrives.Enabled = False
        ScanAllDrives()
        ' The tooltip is rebuilt here so it shows the BeepLevel setting as read at this tick.
        HintToolTip.SetToolTip(SettingsButton, "Beep: Beep level " & My.Settings.BeepLevel & ", Mute: Will temporarily mute the beep.")
    End Sub

    Public Sub TimerCopyProgress_Tick(sender As Object, e As System.EventArgs) Handles CopyProgressTimer.Tick
        ' Any exception in the tick is swallowed, so a failed size read just waits for the next
        ' tick.
        Try
            _targetSize = DirSizeExact(OutputDirTarget)

            If _targetSize > 0 Then
                ' Int floors the copied share before subtracting, e.g. target 256 of source 1000
                ' gives 25.6, Int 25, so 75 percent remaining.
                _percentRemaining = 100 - Int((_targetSize / SourceDirSize) * 100)

                DetailsPanel.Visible = True
                ' The text "NIL" marks a target that is not chosen, so its bar and percent label
                ' stay hidden.
                If BackupTarget1Label.Text <> "NIL" Then
                    PrimaryProgressBar.Visible = True
                    PrimaryPercentLabel.Visible = True
                End If
                If BackupTarget2Label.Text <> "NIL" Then
                    SecondaryProgressBar.Visible = True
                    SecondaryPercentLabel.Visible = True
                End If
                ' The bar shows percent copied, 100 minus remaining, clamped because the target
                ' can outgrow the source, e.g. target 1200 of 1000 gives remaining -20 and value
                ' 120, which becomes 100.
                Dim ProgressBarValue As Int16 = 0
                ' A WhichTarget of 1 updates the primary bar; any other value updates the
                ' secondary one.
                If WhichTarget = 1 Then
                    ' The label shows percent remaining while the bar beside it shows percent
                    ' copied.
                    PrimaryPercentLabel.Text = _percentRemaining
                    ProgressBarValue = Int(100 - _percentRemaining)
                    If ProgressBarValue < 0 Then
                        ProgressBarValue = 0
                    ElseIf ProgressBarValue > 100 Then
                        ProgressBarValue = 100
                    End If
                    PrimaryProgressBar.Value = ProgressBarValue
                Else
                    SecondaryPercentLabel.Text = _percentRemaining
                    ProgressBarValue = Int(100 - _percentRemaining)
                    If ProgressBarValue < 0 Then
                        ProgressBarValue = 0
                    ElseIf ProgressBarValue > 100 Then
                        ProgressBarValue = 100
                    End If
                    SecondaryProgressBar.Value = ProgressBarValue
                End If

            End If
        Catch ex As Exception 'Error: Does not exist or it is in use.


        End Try
    End Sub
    Public Sub ProgressCheck()
        ' This only sets the 3000 ms interval and starts the timer; calling it again while running
        ' changes nothing.
        CopyProgressTimer.Interval = 3000
        CopyProgressTimer.Enabled = True
    End Sub

#End Region 'Timers

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenDatabase()
        ' Replaces the label's first link with one spanning the whole text whose link data is the
        ' help address, which OnHelpLinkClicked opens; Links(0) must exist or this throws.
        HelpLinkLabel.Links.Remove(HelpLinkLabel.Links(0))
        HelpLinkLabel.Links.Add(0, HelpLinkLabel.Text.Length, Globals.webpageHelp)

        ' Making the picture box its parent places InfoLabel in the logo's coordinates and draws
        ' it over the picture.
        InfoLabel.Parent = LogoPictureBox
        BannerPanel.Parent = Me
        TimerListDrives.Interval = 600
        TimerListDrives.Enabled = True
        LBLinfoForeColor = Me.ResultLabel.BackColor
        CustomThreadServices1.PlayTone(2000)
        Call CustomThreadServices1.PlayTone(1000)
    End Sub


    Private Sub OnHelpLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLinkLabel.LinkClicked
        Dim sInfo As New ProcessStartInfo(Globals.webpageHelp)
        Try
            ' If starting the address through the shell fails, the same address is handed to
            ' IExplore.exe; a failure there escapes the handler.
            Process.Start(sInfo)
        Catch ex As Exception
            Process.Start("IExplore.exe", sInfo.FileName)
        End Try
    End Sub


    ''' <summary>
    ''' Leaves ScanDrivesButton as the only visible control among these.
    ''' </summary>
    Private Sub HideAllPanels()
        ConfirmSourceButton.Visible = False
        SourceChosenPanel.Visible = False
        Target1Button.Visible = False
        Target2Button.Visible = False
        TargetChosenPanel.Visible = False
        ' These are the bars and labels TimerCopyProgress_Tick reveals, so they are hidden again
        ' here.
        PrimaryProgressBar.Visible = False
        PrimaryPercentLabel.Visible = False
        SecondaryProgressBar.Visible = False
        SecondaryPercentLabel.Visible = False
        DetailsPanel.Visible = False
        StartBackupButton.Visible = False
        CloseButton.Visible = False
        StopButton.Visible = False
        ScanDrivesButton.Visible = True
        BackupSuccessButton.Visible = False
    End Sub


    Private Sub OnStartScanClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScanDrivesButton.Click
        ' While CustomThreadServices1 is showing, a click only brings it to focus and no scan
        ' starts.
        If CustomThreadServices1.Visible Then
            CustomThreadServices1.Focus()
            Exit Sub
        End If
        DummyButton.Focus()
        If CoverLabel.Visible Then
            CoverLabel.Visible = False
        End If
        DriveGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DriveGrid.Visible = False
        ResultLabel.Visible = True
        DisplayInfo("")
        ' Repainting and pausing 100 ms lets the cleared result area be drawn before ScanAllDrives
        ' runs on the same thread.
        ResultLabel.Refresh()
        Thread.Sleep(100)
        ScanAllDrives()
    End Sub

End Class
