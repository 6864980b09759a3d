' Builds the drive table shown on this form and checks the drive picked from it as the backup
' source. ScanAllDrives reads every drive through DriveInfo and marks it as removable. A fixed
' drive also counts as removable when a WMI disk whose model holds a fixed substring maps to its
' letter. The method works out rounded sizes and a volume serial, then binds the rows to
' DriveGrid. The source-confirm handler reads the selected row back by the column names set here
' and writes the choice to form fields such as SourceLabel, SourceUsedSpace and UniqueVolumeID.
' ValidateSelection later checks the target labels against those fields, with "NIL" meaning unset.
Imports System.IO
Imports System.Management
Imports System.Security
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports WMPLib
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Data.OleDb


Partial Public Class BackupApp
    Inherits Form

    ''' <summary>
    ''' Rebuilds DriveGrid from scratch and resets the source and target labels to "NIL", so any
    ''' earlier choice is dropped on each scan.
    ''' </summary>
    Public Sub ScanAllDrives()
        ' Every exit from this method calls chgChampThread(False), so the True set here never
        ' stays on.
        WindowMessageSender.chgChampThread(True)
        DESelectThemDrives()

        DriveGrid.DefaultCellStyle.SelectionBackColor = Color.White
        DriveGrid.Visible = False
        DriveGrid.ReadOnly = True


        SourceLabel.Text = "NIL"
        BackupTarget1Label.Text = "NIL"
        BackupTarget2Label.Text = "NIL"

        HideAllPanels()


        ' Collects the root paths of matching WMI disks joined by "*", for example "E:\*F:\", and
        ' the drive loop below tests membership with Contains.
        Dim removableDriveRoots As String = String.Empty

        '\ EXTRA FILE SYSTEM AND HARD DRIVE INFORMATION

        Dim dsDrives As New DataTable

        ' Column order matters: rows are added by position and the grid later hides or aligns
        ' columns by index.
        dsDrives.Columns.Add("rowIndexCollection", GetType(Integer))
        dsDrives.Columns.Add("DriveLetterCollection", GetType(String))
        dsDrives.Columns.Add("DriveVolumeLabelCollection", GetType(String))
        dsDrives.Columns.Add("DriveTotalSizeCollection", GetType(Integer))
        dsDrives.Columns.Add("DriveIsRemovableCollection", GetType(Integer))
        dsDrives.Columns.Add("DriveUsedSpaceCollection", GetType(Double))
        dsDrives.Columns.Add("DriveVolumeSerialCollection", GetType(Double))
        dsDrives.Columns.Add("DriveFreeSpaceFormattedCollection", GetType(Decimal))
        dsDrives.Columns.Add("DriveAvailableFreeSpaceCollection", GetType(Decimal))
        Dim xFreeSpace As Decimal
        Dim rowIndexID As Integer
        Dim dtDrives As DataTable
        Dim iRemovable As Integer
        Dim dTotalSize As Integer
        Dim dUsedSpace As Double
        Dim mUsedSpace As Decimal
        Dim dv As DataView


        Dim xWMIModel As String = String.Empty
        Dim xWMIDeviceID As String = String.Empty
        Dim xWMIDeviceID2 As String = String.Empty
        Dim xWMIDeviceID3 As String = String.Empty

        ' If the WMI queries fail, the list stays empty and only DriveType decides which drives
        ' count as removable.
        Try
            Using driveQuery As New ManagementObjectSearcher("select * From Win32_DiskDrive")
                For Each drive As ManagementObject In driveQuery.Get()
                    xWMIDeviceID = drive("DeviceID").ToString
                    xWMIModel = drive("Model").ToString.ToLower

                    If xWMIModel.Contains("transcend") Then
                        ' Walks from the physical disk to its partitions, then from each partition
                        ' to its logical disks, to reach drive letters such as "E:".
                        Using partitionQuery As New ManagementObjectSearcher("ASSOCIATORS OF {Win32_DiskDrive.DeviceID='" + xWMIDeviceID + "'} WHERE AssocClass = Win32_DiskDriveToDiskPartition")
                            For Each partition As ManagementObject In partitionQuery.Get()

                                xWMIDeviceID2 = partition("DeviceID").ToString
                                Using driveLetterQuery As New ManagementObjectSearcher("ASSOCIATORS OF {Win32_DiskPartition.DeviceID='" + xWMIDeviceID2 + "'} WHERE AssocClass = Win32_LogicalDiskToPartition")
                                    For Each driveLetter As ManagementObject In driveLetterQuery.Get()
                                        xWMIDeviceID3 = driveLetter("DeviceID").ToString
                                        If removableDriveRoots = String.Empty Then
                                            removableDriveRoots = xWMIDeviceID3 & "\"
                                        Else
                                            removableDriveRoots = removableDriveRoots & "*" & xWMIDeviceID3 & "\"
                                        End If
                                    Next
                                End Using
                            Next
                        End Using
                    End If
                Next
            End Using
        Catch ex As Exception
        End Try

        rowIndexID = 0
        iRemovable = 0
        dTotalSize = 0
        xFreeSpace = 0
        dUsedSpace = 0
        mUsedSpace = 0
        For Each drive As DriveInfo In My.Computer.FileSystem.Drives
            ' Any exception while reading a drive, such as a drive that is not ready when its
            ' volume label is read, skips that drive without adding a row.
            Try
                ' Recovery volumes, optical drives and drives with no root or an unknown type get
                ' no row.
                If drive.VolumeLabel.ToLower.Contains("recovery") = True Or
                    drive.DriveType = DriveType.CDRom Or
                    drive.DriveType = DriveType.NoRootDirectory Or
                    drive.DriveType = DriveType.Unknown Then
                    Continue For
                End If

                If drive.DriveType = DriveType.Removable Then
                    iRemovable = 1
                Else
                    Try
                        ' drive.Name is a root such as "E:\", which matches an entry in the
                        ' "*"-joined list built from WMI.
                        If removableDriveRoots.Contains(drive.Name) = True Then
                            iRemovable = 1
                            Exit Try
                        End If
                        iRemovable = 0
                    Catch ex As Exception
                        iRemovable = 0
                    End Try
                End If

                ' Total size in decimal gigabytes, rounded to the nearest multiple of 8. For
                ' example, 256,060,514,304 bytes gives 32.0076 eighths, which becomes 32 and then
                ' 256.
                dTotalSize = CInt(drive.TotalSize / 1000 / 1000 / 1000 / 8)
                dTotalSize = dTotalSize * 8

                xFreeSpace = DriveFreeSpaceFormatted(drive.AvailableFreeSpace)

                ' Used space is the rounded total minus free space. The total is in decimal GB and
                ' free space in whole GiB, so a 256 total with 200 free gives 56.
                mUsedSpace = dTotalSize - xFreeSpace

                '# Handling small decimal values of SPACE USED
                If iRemovable = 1 And mUsedSpace < 10 Then
                    ' For removable drives showing less than 10 used, used space is recomputed
                    ' from DirSizeExact in GiB. A negative result stops the whole scan with the
                    ' grid still hidden.
                    mUsedSpace = DirSizeExact(drive.Name) / 1024 / 1024 / 1024
                    If mUsedSpace < 0 Then
                        DisplayInfo("Drive " & drive.Name & " is inaccessible.")
                        formisclosing = 1
                        WindowMessageSender.chgChampThread(False)
                        Return
                    End If
                    If mUsedSpace > 0 And mUsedSpace < 0.01 Then mUsedSpace = 0.01
                    ' The format keeps up to two decimals before the text is converted back to
                    ' Decimal, so 3.456 becomes 3.46 and the floor above still shows as 0.01.
                    mUsedSpace = mUsedSpace.ToString("######0.##")
                End If

                ' Exact used bytes, kept apart from the rounded figure, for the hidden used-space
                ' column.
                dUsedSpace = drive.TotalSize - drive.AvailableFreeSpace

                ' #### Declaring FSO object, to collect DRIVE VOLUME SERIAL ####
                Dim FSO1 As Scripting.FileSystemObject = CreateObject("Scripting.FileSystemObject")
                Dim drv As Scripting.Drive = FSO1.GetDrive(drive.Name)
                ' The serial read through the scripting runtime is a signed Integer. Replacing "-"
                ' with "0" turns -123 into "0123", which the Double column stores as 123.
                Dim serial As Integer = drv.SerialNumber
                Dim serial2 As String = serial.ToString.Replace("-"c, "0"c)

                ' Positional values: used GB (mUsedSpace) goes into
                ' DriveFreeSpaceFormattedCollection and free GB into
                ' DriveAvailableFreeSpaceCollection. The selection handler reads those columns
                ' with exactly these meanings.
                dsDrives.Rows.Add(rowIndexID, drive.Name, drive.VolumeLabel, dTotalSize, iRemovable, dUsedSpace, serial2, mUsedSpace, xFreeSpace)
                rowIndexID = rowIndexID + 1

            Catch ex As Exception
            End Try

        Next

        ' Sorting by the insertion counter keeps rows in DriveInfo enumeration order, and ToTable
        ' hands the grid a separate copy.
        dv = New DataView(dsDrives)

        Try
            dv.Sort = "rowIndexCollection Asc"
        Catch ex As Exception
        End Try

        dtDrives = dv.ToTable()

        '\ FEED DATAGRID WITH DRIVES DATA

        Me.DriveGrid.DataSource = dtDrives
        ' Programmatic sort mode stops header clicks from reordering rows.
        For i As Integer = 0 To DriveGrid.Columns.Count - 1
            DriveGrid.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        Next
        ' Columns from index 3 on are the numeric size columns, so they are right-aligned.
        For i As Integer = 3 To DriveGrid.Columns.Count - 1
            Me.DriveGrid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' Hides the row counter, removable flag, used bytes and serial. The user sees letter,
        ' label, total, used and free.
        Me.DriveGrid.Columns(0).Visible = False
        Me.DriveGrid.Columns(4).Visible = False
        Me.DriveGrid.Columns(5).Visible = False
        Me.DriveGrid.Columns(6).Visible = False

        Me.DriveGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.DriveGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Me.DriveGrid.DefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        Me.DriveGrid.AlternatingRowsDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        DriveGrid.EditMode = DataGridViewEditMode.EditProgrammatically

        ' Letter and label columns wrap and size to their content, and the numeric columns share
        ' the remaining width.
        For i As Integer = 1 To DriveGrid.Columns.Count - 1
            If i < 3 Then
                DriveGrid.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
                DriveGrid.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

            Else
                DriveGrid.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If
        Next

        DriveGrid.Refresh()
        DriveGrid.ClearSelection()

        DriveGrid.Visible = True
        DriveGrid.ClearSelection()

        ' The background label becomes a child of the grid and covers it from its top-left corner,
        ' so it must be resized whenever the grid size changes.
        lblDatagridBackground.Location = New Point(0, 0)
        lblDatagridBackground.Width = DriveGrid.Width
        lblDatagridBackground.Height = DriveGrid.Height
        lblDatagridBackground.Parent = DriveGrid
        ScanDrivesButton.Visible = True

        WindowMessageSender.chgChampThread(False)
        Me.Focus()
        DisplayInfo("To select drive for source backup, click on its corresponding row on table above.")

    End Sub

    ''' <summary>
    ''' Runs each time the form is activated and returns keyboard focus to the grid unless the
    ''' details panel is showing.
    ''' </summary>
    Private Sub FocusGridIfHidden(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        If DetailsPanel.Visible = False Then DriveGrid.Focus()
    End Sub

    ''' <summary>
    ''' Runs when the confirm-source button is clicked. Choosing a source again clears any target
    ''' choices and hides the later steps.
    ''' </summary>
    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmSourceButton.Click

        DummyButton.Focus()
        If Target1Button.Visible = True Or Target2Button.Visible = True Or StartBackupButton.Visible = True Then
            Target1Button.Visible = False
            Target2Button.Visible = False
            StartBackupButton.Visible = False
            BackupTarget1Label.Text = "NIL"
            BackupTarget2Label.Text = "NIL"
            TargetChosenPanel.Visible = False
        End If

        WindowMessageSender.chgChampThread(True)

        Dim RowIndex As Integer
        Dim letter As String


        ' With no cells selected, a timed notice is shown and the method resets and returns.
        If DriveGrid.SelectedCells.Count < 1 Then
            letter = "No drive row selected. Select a drive from the table." & vbNewLine & _
            "Then, to select as source, invoke this option again."

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            SourceLabel.Text = "NIL"
            WindowMessageSender.chgChampThread(False)
            ConfirmSourceButton.Visible = False
            DriveGrid.ClearSelection()
            Return

        End If

        UniqueVolumeID = String.Empty

        Dim OKindicator As Integer = 0
        Dim xValue As Object
        Dim p As Integer = 0
        ' Each selected cell overwrites the source fields, so the row of the last selected cell
        ' wins. RowIndex keeps that row after the loop.
        For p = 0 To DriveGrid.SelectedCells.Count - 1

            RowIndex = DriveGrid.SelectedCells.Item(p).RowIndex

            SourceLabel.Text = DriveGrid.Rows(RowIndex).Cells("DriveLetterCollection").Value
            SourceUsedSpace = DriveGrid.Rows(RowIndex).Cells("DriveFreeSpaceFormattedCollection").Value
            UniqueVolumeID = DriveGrid.Rows(RowIndex).Cells("DriveVolumeSerialCollection").Value

            SourceUsedBytes = DriveGrid.Rows(RowIndex).Cells("DriveUsedSpaceCollection").Value

            xValue = DriveGrid.Rows(RowIndex).Cells("DriveVolumeLabelCollection").Value

            Dim myCleanLetterRegex As New Text.RegularExpressions.Regex("[^A-Za-z]")
            ' Strips everything but letters from the root, so "E:\" becomes "E".
            Dim cleandriveLetterOrPath As String = myCleanLetterRegex.Replace(SourceLabel.Text, String.Empty)
            ChosenSourceLetterName = cleandriveLetterOrPath

            ' Reads a property named by a decoded string from the volume label through late
            ' binding. When that value is positive, the name gets a decoded string and the label
            ' appended.
            If CallByName(xValue, StringDecoder.DecodeString(975637716), CallType.Get) > 0 Then
                ChosenSourceLetterName = ChosenSourceLetterName & StringDecoder.DecodeString(975637721) & xValue
            End If

        Next

        ' Jumps past all validations to the final block, which clears ChosenSourceLetterName when
        ' the label is "NIL".
        If SourceLabel.Text = "NIL" Then
            GoTo SourceChecked
        End If

        ' A drive without serial text is refused, because the serial is what tells drives apart.
        If UniqueVolumeID = String.Empty Then
            letter = "Sorry. Drive " & SourceLabel.Text & " does not display any volume serial information." & vbNewLine & vbNewLine & _
            "As applications for backing up are frequently used to backup more than one drive, any such application could get confused while differentiating between drives." & vbNewLine & vbNewLine & _
            "Operation cancelled, please try another drive."

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            SourceLabel.Text = "NIL"
            WindowMessageSender.chgChampThread(False)
            ConfirmSourceButton.Visible = False
            DriveGrid.ClearSelection()
            Return

        End If

        If SourceLabel.Text = "Confirm?" Then
            SourceLabel.Text = "NIL"
            letter = "The menu option has been reset. Operation cancelled, leaving your Source options unchanged."

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            WindowMessageSender.chgChampThread(False)
            ConfirmSourceButton.Visible = False
            DriveGrid.ClearSelection()
            Return
        End If


        ' SourceUsedSpace holds the used-gigabyte column, so a source showing 0 GB used is refused.
        If SourceUsedSpace = 0 Then
            letter = StringDecoder.DecodeString(975637829) & SourceLabel.Text & StringDecoder.DecodeString(975637818)
            letter = letter & Environment.NewLine & Environment.NewLine & StringDecoder.DecodeString(975637781)

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            SourceLabel.Text = "NIL"
            WindowMessageSender.chgChampThread(False)
            ConfirmSourceButton.Visible = False
            DriveGrid.ClearSelection()
            Return

        End If

        ' A drive already chosen as either target cannot also be the source.
        If SourceLabel.Text = BackupTarget1Label.Text Or SourceLabel.Text = BackupTarget2Label.Text Then
            letter = StringDecoder.DecodeString(975637829) & SourceLabel.Text & StringDecoder.DecodeString(975637818)
            letter = letter & Environment.NewLine & Environment.NewLine & StringDecoder.DecodeString(975638009)

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            SourceLabel.Text = "NIL"
            WindowMessageSender.chgChampThread(False)
            ConfirmSourceButton.Visible = False
            DriveGrid.ClearSelection()
            Return
        End If

        ' The source passes only if some other drive's free GB exceeds the source's used GB by
        ' more than 5 percent. With 100 GB used, a drive with 106 GB free passes (6 > 5), but one
        ' with 105 GB free does not.
        Dim v As Integer = 0
        For v = 0 To DriveGrid.Rows.Count - 1
            If v <> RowIndex Then

                If DriveGrid.Rows(v).Cells("DriveAvailableFreeSpaceCollection").Value - SourceUsedSpace > Convert.ToDouble(SourceUsedSpace) * 0.05 Then
                    OKindicator = 1
                    Exit For
                End If

            End If
        Next

        If OKindicator = 0 Then
            SourceLabel.Text = "NIL"
            letter = "Free space reported for drive " & SourceUsedSpace & " GB totals the same space level as the free space of all other available drives." & vbNewLine & vbNewLine & _
       "By basic backup logic, one drive alone cannot be source enough for its own minimal backup operation."
            letter = letter & Environment.NewLine & Environment.NewLine & "Your backing up operation has been cancelled, 'till at least one more drive is inserted with a free space larger than source's free space."

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            WindowMessageSender.chgChampThread(False)
            ConfirmSourceButton.Visible = False
            DriveGrid.ClearSelection()
            Return
        End If

SourceChecked:

        If SourceLabel.Text = "NIL" Then
            ChosenSourceLetterName = String.Empty
        Else

            DisplayInfo("Now displaying source drive size. One moment...")

            ' Counting runs on the calling thread, so on a large drive the form is unresponsive
            ' until it finishes.
            SourceFileCount = CountFilesRecursive(SourceLabel.Text)

            DisplayInfo(SourceFileCount & StringDecoder.DecodeString(975637037) & SourceLabel.Text & Environment.NewLine & Environment.NewLine & StringDecoder.DecodeString(975637001))
            SourceChosenPanel.Visible = True

            AttentionBlinker(SourceLabel)

        End If
        ' Stored even when the label is "NIL", holding the row of the last selected cell.
        RowIndexSource = RowIndex
        WindowMessageSender.chgChampThread(False)
    End Sub

    ''' <summary>
    ''' Counts files breadth-first, with the list acting as a queue. Index 0 is processed, its
    ''' subfolders are appended and it is then removed. A root holding 2 files and one subfolder
    ''' holding 3 files gives 5.
    ''' </summary>
    Private Function CountFilesRecursive(ByVal d As String) As Integer

        Dim dis As New List(Of IO.DirectoryInfo)
        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(d)
        dis.Add(di)

        Dim Fil As Integer = 0
        Do
            di = dis(0)
            ' Folders that cannot be listed add neither children nor files, and counting goes on
            ' with the rest.
            Try
                dis.AddRange(di.GetDirectories())
            Catch ex As Exception
            End Try

            Try
                Fil = Fil + (di.GetFiles()).Count
            Catch ex As Exception
            End Try

            dis.Remove(di)
        Loop Until dis.Count = 0

        Return Fil
    End Function

    ''' <summary>
    ''' Checks the source and target labels in a fixed order and stops at the first failure. Each
    ''' failure resets the offending label to "NIL" and shows a timed notice. The rules are that a
    ''' source must be set, neither target may equal the source, target 2 needs target 1, and the
    ''' two targets must differ.
    ''' </summary>
    Private Sub ValidateSelection(ByVal sender As Object)

        If SourceLabel.Text = "NIL" Then
            TargetChosenPanel.Visible = False
            BackupTarget1Label.Text = "NIL"
            BackupTarget2Label.Text = "NIL"

            Dim letter As String = "There's no source selected. Select a source by choosing a row corresponding to the drive of your preference."

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            Return
        End If

        If BackupTarget1Label.Text = SourceLabel.Text Then
            BackupTarget1Label.Text = "NIL"
            Dim letter As String = "Source options read from user configuration files."
            letter = letter & Environment.NewLine & Environment.NewLine & StringDecoder.DecodeString(975637356)

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            Return
        End If

        If BackupTarget2Label.Text = SourceLabel.Text Then
            BackupTarget2Label.Text = "NIL"
            Dim letter As String = "The same drive that pretends to be a destination, is selected as source."
            letter = letter & Environment.NewLine & Environment.NewLine & StringDecoder.DecodeString(975637256)

            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
            Return
        End If

        If BackupTarget1Label.Text = "NIL" Then
            If BackupTarget2Label.Text <> "NIL" Then
                BackupTarget2Label.Text = "NIL"
                Dim letter As String = StringDecoder.DecodeString(975637447)

                Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
                argBox.ShowDialog()
                Return
            End If
        End If

        If BackupTarget2Label.Text = BackupTarget1Label.Text And BackupTarget2Label.Text <> "NIL" Then
            BackupTarget2Label.Text = "NIL"
            Dim letter1 As String = StringDecoder.DecodeString(975637423)
            letter1 = letter1 & Environment.NewLine & Environment.NewLine & StringDecoder.DecodeString(975637256)

            Dim argBox1 As New TimedNoticeForm(letter1, "Source Drive:", "2")
            argBox1.ShowDialog()
            Return
        End If

    End Sub

    ''' <summary>
    ''' Converts a byte count to binary gigabytes. Values above 9 are truncated, so 15.7 becomes 15.
    ''' Smaller values are rounded to a whole number through the format string, so 3.6 becomes 4.
    ''' Any conversion failure returns -1.
    ''' </summary>
    Public Shared Function DriveFreeSpaceFormatted(ByVal thisdirr As Object) As Object
        Try
            Dim freeGb As Decimal = thisdirr / 1024 / 1024 / 1024
            If freeGb > 9 Then
                freeGb = Int(freeGb)
            Else
                freeGb = freeGb.ToString("######0")
            End If
            DriveFreeSpaceFormatted = freeGb
        Catch ex As Exception
            Dim errorValue As Integer
            errorValue = -1
            DriveFreeSpaceFormatted = errorValue
        End Try
    End Function

    ''' <summary>
    ''' Asks for confirmation only while the background worker is idle, and any answer except No
    ''' closes the form. While the worker is busy, the user gets a tone and a notice and the form
    ''' stays open.
    ''' </summary>
    Private Sub ConfirmClose()
        If bgwWorker.IsBusy = False Then
            CustomThreadServices1.PlayTone(400)
            Dim letter As String = StringDecoder.DecodeString(975636583)
            Dim argBox As New TimedNoticeForm(letter, StringDecoder.DecodeString(975636548), StringDecoder.DecodeString(975636530))
            Dim answer As DialogResult = argBox.ShowDialog()
            If answer <> DialogResult.No Then
                BackupChampionBlinker = 0
                ' These flags are set before Close so that code reacting to the close can see the
                ' exit was confirmed.
                _closeConfirmed = 1
                formisclosing = 1
                bgwWorker.Dispose()
                ' Resets the search form to its first row and triggers its reload button before
                ' this form closes.
                DatabaseSearchForm.DBRowIndex = 0
                DatabaseSearchForm.ReloadButton.PerformClick()
                Close()
            End If
        Else
            CustomThreadServices1.PlayTone(400)
            Dim letter As String = StringDecoder.DecodeString(975636539)
            Dim argBox As New TimedNoticeForm(letter, "Source Drive:", "2")
            argBox.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Flashes any control with a BackColor property four times at 200 ms each, blocking for about
    ''' 0.8 s, and then restores the original color.
    ''' </summary>
    Public Sub AttentionBlinker(ByVal whattoblink As Object)
        Dim origcolor As Object = whattoblink.BackColor

        CustomThreadServices1.PlayTone(1000)
        Dim i As Integer = 0
        ' DoEvents after each change lets the new color paint, because Thread.Sleep otherwise
        ' blocks repainting.
        Application.DoEvents()
        Do While i < 4
            If whattoblink.BackColor = origcolor Then
                whattoblink.BackColor = Color.Cornsilk
            Else
                whattoblink.BackColor = origcolor
            End If

            Thread.Sleep(200)
            Application.DoEvents()

            i = i + 1
        Loop

        whattoblink.BackColor = origcolor
    End Sub

End Class
