Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports BackupChampion

''' <summary>
''' Drives the settings, sound, device-message, link and description dialogs through their controls
''' and handlers.
''' </summary>
Public Class DialogTests

    <Fact>
    Public Sub BeepDialogOkSavesTheChosenLevelToTheDatabaseAndTheTooltip()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Try
                       ' The driver presses 50 and then OK on the dialog that SettingsButton
                       ' opens; the Using block keeps it active only for that click.
                       Using New DialogDriver(Of CustomThreadServices1)(Sub(dialog)
                                                                            dialog.BTN50.PerformClick()
                                                                            dialog.BtnOK.PerformClick()
                                                                        End Sub)
                           window.SettingsButton.PerformClick()
                       End Using

                       ' The chosen level must appear both as 50 % in the button's tooltip and as
                       ' BeepLevel in MainDATATB.
                       Assert.Contains("50 %", window.HintToolTip.GetToolTip(window.SettingsButton))
                       Assert.Equal("50", Ui.Query(window, "SELECT BeepLevel FROM MainDATATB"))
                   Finally
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub MuteSetsLevelZeroAfterWhichPlayTonePlaysNothing()
        Ui.Run(Sub()
                   Dim dialog = BackupChampion.My.MyProject.Forms.CustomThreadServices1
                   Dim player As New WMPLib.WindowsMediaPlayerClass
                   ' The flag set to 1 and a supplied player object let PlayTone reach the player.
                   dialog.isWMPinstalled = 1
                   dialog.sPlayer400 = player
                   Try
                       dialog.NumericUpDown1.Value = 25
                       ' PlayTone copies the NumericUpDown1 value into the player's volume, so 25
                       ' appears there.
                       dialog.PlayTone(400)
                       Assert.Equal(25, player.settings.volume)

                       ' -1 works as a marker: any later write by PlayTone would change it.
                       player.settings.volume = -1
                       ' OnClick is raised directly to run the mute handler.
                       Ui.Raise(dialog.BTNmute, GetType(Control), "OnClick", EventArgs.Empty)
                       dialog.PlayTone(400)
                       Assert.Equal(0D, dialog.NumericUpDown1.Value)
                       ' The volume still reads -1, so at level 0 PlayTone left the player alone.
                       Assert.Equal(-1, player.settings.volume)
                   Finally
                       dialog.Dispose()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub VolumeArrivalMessageReachesTheInfoBoxOnlyWithFlagsZero()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   ' dbcv_devicetype 2 marks a volume, and unitmask 8 sets a single unit bit.
                   Dim volume As New VolumeBroadcastHeader With {.dbcv_size = Marshal.SizeOf(GetType(VolumeBroadcastHeader)), .dbcv_devicetype = 2, .dbcv_unitmask = 8}
                   Dim data As IntPtr = Marshal.AllocHGlobal(volume.dbcv_size)
                   ' &H219 is WM_DEVICECHANGE and &H8000 is DBT_DEVICEARRIVAL; WndProc is raised
                   ' with the structure's address as lParam.
                   Dim arrive As Action = Sub() Ui.Raise(window, GetType(BackupApp), "WndProc", Message.Create(window.Handle, &H219, New IntPtr(&H8000), data))
                   Try
                       Marshal.StructureToPtr(volume, data, False)
                       ' With flags 0 the handler reaches the info box, whose hidden text surfaces
                       ' as 975642090 in a MissingMemberException.
                       Assert.Contains("975642090", Assert.Throws(Of MissingMemberException)(arrive).Message)

                       ' With flags 1 the info box is skipped, so the second arrival returns
                       ' without throwing.
                       volume.dbcv_flags = 1
                       Marshal.StructureToPtr(volume, data, False)
                       arrive()
                   Finally
                       ' The unmanaged block is freed even when an assertion fails.
                       Marshal.FreeHGlobal(data)
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpLinkAndSourceLabelHandTheirAddressesToTheStandIns()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim folder = Ui.TempFolder()
                   Dim path = Environment.GetEnvironmentVariable("PATH")
                   Try
                       For Each opener In {"IExplore.exe", "explorer.exe"}
                           ' Each script takes an opener's name and writes its arguments, followed
                           ' by a newline, to that name plus .txt.
                           File.WriteAllText(IO.Path.Combine(folder, opener), "#!/bin/sh" & vbLf & "echo ""$*"" > """ & folder & "/" & opener & ".txt""" & vbLf)
                           Process.Start("chmod", "+x """ & IO.Path.Combine(folder, opener) & """").WaitForExit()
                       Next
                       ' Putting the folder first on PATH makes these scripts run before any other
                       ' program of the same name; Finally restores PATH.
                       Environment.SetEnvironmentVariable("PATH", folder & ":" & path)
                       Dim opened = Function(opener As String) As String
                                        Dim record = IO.Path.Combine(folder, opener & ".txt")
                                        ' The trailing newline shows that echo has finished
                                        ' writing the record.
                                        Ui.Pump(Function() File.Exists(record) AndAlso File.ReadAllText(record).EndsWith(vbLf))
                                        Return File.ReadAllText(record).TrimEnd()
                                    End Function

                       Ui.Raise(window.HelpLinkLabel, GetType(LinkLabel), "OnLinkClicked", New LinkLabelLinkClickedEventArgs(window.HelpLinkLabel.Links(0)))
                       ' The help link must pass exactly Globals.webpageHelp to IExplore.exe.
                       Assert.Equal(Globals.webpageHelp, opened("IExplore.exe"))

                       window.SourceLabel.Text = folder
                       Ui.Raise(window.SourceLabel, GetType(Control), "OnClick", EventArgs.Empty)
                       ' Clicking the source label must open the label's text, a folder, with
                       ' explorer.exe.
                       Assert.Equal(folder, opened("explorer.exe"))
                   Finally
                       Environment.SetEnvironmentVariable("PATH", path)
                       Ui.CloseWindow()
                       Directory.Delete(folder, True)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub DescriptionDialogOpensOnTheRunsRecordAndItsArrowsWrap()
        Ui.Run(Sub()
                   Dim window = Ui.ShownWindow()
                   Dim dialog = BackupChampion.My.MyProject.Forms.UserDescriptionInput1
                   Try
                       ' Row 3 is the record the dialog should open on.
                       window.LastRowId = 3
                       window.PopInputForm(1)
                       Assert.True(dialog.Visible)
                       Assert.Equal(3.0, dialog.LastRowID)

                       Dim browsed As New List(Of Double)
                       ' Starting from row 3, the clicks back, forward and forward must read
                       ' PreviousRowID as 1, 3 and 2.
                       For Each arrow In {dialog.BTNgoBack, dialog.BTNgoForward, dialog.BTNgoForward}
                           arrow.PerformClick()
                           browsed.Add(dialog.PreviousRowID)
                       Next
                       Assert.Equal({1.0, 3.0, 2.0}, browsed)
                   Finally
                       dialog.Dispose()
                       Ui.CloseWindow()
                   End Try
               End Sub)
    End Sub

End Class
