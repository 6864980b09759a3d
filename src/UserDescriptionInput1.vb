Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.SQLite
''' <summary>
''' Dialog for the Description and Project of one tblSTART row; LastRowID picks the row saved,
''' PreviousRowID the row being browsed.
''' </summary>
Public Class UserDescriptionInput1
    ''' <summary>
    ''' Row that OK writes to and that the recall button reloads. Browsing only shows the navigation
    ''' buttons while this is above zero.
    ''' </summary>
    Public LastRowID As Double = 1
    ''' <summary>
    ''' Optional higher ceiling for browsing. It is used only when it is positive and larger than
    ''' LastRowID; otherwise browsing stops at LastRowID.
    ''' </summary>
    Public OverallLastRowID As Double = 0
    ''' <summary>
    ''' Picks which search BtnOK_Click reruns after a save. "BLANKproject" reruns the blank-projects
    ''' search, and any other value reruns the date search.
    ''' </summary>
    Public WhichSearchUsedLast As String = String.Empty
    ''' <summary>
    ''' Field initializers run in order, so this starts at 1, the value LastRowID has just been
    ''' given.
    ''' </summary>
    Public PreviousRowID As Double = LastRowID
    ''' <summary>
    ''' Description and Project most recently read from tblSTART. Both are cleared before each read,
    ''' so a missing row leaves them empty.
    ''' </summary>
    Public DescriptionLast As String = String.Empty
    Public ProjectLast As String = String.Empty
    ''' <summary>
    ''' SQLite connection string. Every query here opens and closes its own connection with it.
    ''' </summary>
    Public connection As String
    Sub New()
        MyBase.New()
        ' The connection string is a decoded prefix followed by the database file path held by
        ' BackupApp.
        connection = StringDecoder.DecodeString(975636020) & BackupApp.DBfilenamepath
        InitializeComponent()
        TopMost = True
        ' Called after InitializeComponent because it sets the visibility of buttons that
        ' InitializeComponent creates.
        UpdatePrevID()

    End Sub

    ''' <summary>
    ''' Resets browsing to start at LastRowID. The navigation buttons are shown only when LastRowID
    ''' is positive.
    ''' </summary>
    Public Sub UpdatePrevID()
        If LastRowID > 0 Then
            PreviousRowID = LastRowID
            If PreviousRowID < 1 Then
                PreviousRowID = LastRowID
            ElseIf PreviousRowID > LastRowID Then
                PreviousRowID = 1
            End If
            BTNgoBack.Visible = True
            BTNgoForward.Visible = True
        Else
            BTNgoBack.Visible = False
            BTNgoForward.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Refills the project drop-down. When the database is not flagged OK, the list is left as it
    ''' was.
    ''' </summary>
    Public Sub GetProjectNames()
        If BackupApp.DatabaseOK = 1 Then
            ComboBoxProjectNames.Items.Clear()
            ComboBoxProjectNames.Refresh()
            Dim connect As SQLiteConnection = Nothing
            Dim dreader As SQLiteDataReader = Nothing
            Try
                ' Paired with the False call at the end of the block and in the catch, so an error
                ' does not leave it set.
                WindowMessageSender.chgChampThread(True)
                Dim command As SQLiteCommand
                ' GROUP BY yields one entry per distinct Project value. A NULL project converts
                ' through ToString to an empty string.
                Dim Sql As String = "SELECT Project FROM tblSTART GROUP BY Project "
                connect = New SQLiteConnection(connection)
                command = New SQLiteCommand(connect)
                connect.Open()
                command.Connection = connect

                command.CommandText = Sql
                dreader = command.ExecuteReader()
                While dreader.Read
                    ComboBoxProjectNames.Items.Add(dreader(0).ToString)
                End While
                dreader.Close()
                connect.Close()
                WindowMessageSender.chgChampThread(False)
            Catch ex As Exception
                If dreader IsNot Nothing Then dreader.Close()
                If connect IsNot Nothing Then connect.Close()
                WindowMessageSender.chgChampThread(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads one row into the dialog. The argument is floored with Int, so 3.7 reads row 3, and
    ''' values below 1 skip the load entirely.
    ''' </summary>
    Public Sub PreviousValues(whichrowID As Object)

        Dim myrowID As Object = Int(whichrowID)
        If BackupApp.DatabaseOK = 1 And myrowID > 0 Then
            ' The project list is rebuilt before the row's project is set as the combo text.
            GetProjectNames()
            WindowMessageSender.chgChampThread(True)
            LBLmoveon.Visible = False
            DescriptionLast = String.Empty
            ProjectLast = String.Empty
            Dim connect As SQLiteConnection = Nothing
            Dim dreader As SQLiteDataReader = Nothing
            Try
                Dim command As SQLiteCommand
                Dim Sql As String = String.Empty
                Sql = "SELECT Description, Project FROM tblSTART WHERE rowid = " & myrowID
                connect = New SQLiteConnection(connection)
                command = New SQLiteCommand(connect)
                connect.Open()
                command.Connection = connect
                command.CommandText = Sql
                dreader = command.ExecuteReader()
                ' rowid is unique, so this loop runs at most once. If no row matches, the cleared
                ' values are shown, which blanks both fields.
                While dreader.Read
                    DescriptionLast = dreader(0).ToString
                    ProjectLast = dreader(1).ToString
                End While
                dreader.Close()
                connect.Close()

                DescriptionTextBox1.Text = DescriptionLast


                ' A failure while setting the combo text is swallowed here, so the busy flag below
                ' is still reset.
                Try

                    ComboBoxProjectNames.Text = ProjectLast

                Catch exx As Exception

                End Try

                WindowMessageSender.chgChampThread(False)

            Catch ex As Exception
                If dreader IsNot Nothing Then dreader.Close()
                If connect IsNot Nothing Then connect.Close()
                ' The browsed record could not be read, so its fields show empty.
                DescriptionTextBox1.Text = DescriptionLast
                ComboBoxProjectNames.Text = ProjectLast
                WindowMessageSender.chgChampThread(False)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Does the same read as PreviousValues but always for LastRowID. On a read error it leaves the
    ''' text fields as they were instead of clearing them.
    ''' </summary>
    Public Sub EditValues()

        Dim myrowID As Double = LastRowID
        If BackupApp.DatabaseOK = 1 And myrowID > 0 Then
            GetProjectNames()
            WindowMessageSender.chgChampThread(True)
            LBLmoveon.Visible = False
            DescriptionLast = String.Empty
            ProjectLast = String.Empty
            Dim connect As SQLiteConnection = Nothing
            Dim dreader As SQLiteDataReader = Nothing
            Try
                Dim command As SQLiteCommand
                Dim Sql As String = String.Empty
                Sql = "SELECT Description, Project FROM tblSTART WHERE rowid = " & myrowID
                connect = New SQLiteConnection(connection)
                command = New SQLiteCommand(connect)
                connect.Open()
                command.Connection = connect
                command.CommandText = Sql
                dreader = command.ExecuteReader()
                While dreader.Read
                    DescriptionLast = dreader(0).ToString
                    ProjectLast = dreader(1).ToString
                End While
                dreader.Close()
                connect.Close()

                DescriptionTextBox1.Text = DescriptionLast
                Try
                    ComboBoxProjectNames.Text = ProjectLast
                Catch exx As Exception

                End Try

                WindowMessageSender.chgChampThread(False)
            Catch ex As Exception
                If dreader IsNot Nothing Then dreader.Close()
                If connect IsNot Nothing Then connect.Close()
                WindowMessageSender.chgChampThread(False)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Saves to LastRowID, not to the browsed PreviousRowID, whatever record is on screen.
    ''' </summary>
    Public Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        LBLmoveon.Visible = False
        ' Set before the update runs, so it is recorded even when the save fails.
        BackupApp.UserClosedDescriptionForm = 1

        Dim connect As SQLiteConnection = Nothing
        Try
            ' Description and Project go in as parameters, while the row number is concatenated
            ' from LastRowID as text. For example, 42 gives "rowid = 42".
            Dim Sql As String = "UPDATE tblSTART SET " + "Description=@Description, " + "Project=@Project WHERE rowid = " & LastRowID & ""  ''The ID number associated with the dialog
            connect = New SQLiteConnection(connection)
            Dim command As New SQLiteCommand(connect)
            connect.Open()
            command.Connection = connect
            command.CommandText = Sql
            command.Parameters.AddWithValue("@Description", DescriptionTextBox1.Text)
            command.Parameters.AddWithValue("@Project", ComboBoxProjectNames.Text)
            command.ExecuteNonQuery()
            connect.Close()
            ' A refresh happens only after a successful save, while the search form is showing and
            ' the main window is hidden. It reruns the last search so the edited row appears
            ' updated.
            If DatabaseSearchForm.Visible = True And BackupApp.Visible = False Then
                If WhichSearchUsedLast = "STARTdate" Then
                    DatabaseSearchForm.BTNsearchByDate.PerformClick()
                ElseIf WhichSearchUsedLast = "BLANKproject" Then
                    DatabaseSearchForm.BTNfindBlankProjects.PerformClick()
                Else
                    DatabaseSearchForm.BTNsearchByDate.PerformClick()
                End If
            End If

        Catch ex As Exception
            If connect IsNot Nothing Then connect.Close()
            ' The error message goes to whichever window the user is looking at.
            If DatabaseSearchForm.Visible = True Then
                DatabaseSearchForm.LBL10.Text = "There was an error when attempting to make changes"
            Else
                BackupApp.ResultLabel.Text = "There was an error when attempting to make changes"
            End If
        End Try
        ' The tone and the close happen on both the success and the error paths.
        CustomThreadServices1.PlayTone(2000)
        Me.Close()

    End Sub
    Private Sub OpenBackupSource(sender As System.Object, e As System.EventArgs) Handles LBLBackupSource.Click
        BackupApp.OpenBackupSource()
        ' Refocusing and setting TopMost again after opening the backup source keeps the dialog in
        ' front of what was opened.
        Me.Focus()
        TopMost = True
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Reloads LastRowID's record but leaves PreviousRowID unchanged, so the next browse step
    ''' continues from the last browsed row.
    ''' </summary>
    Public Sub RepopulateFields()
        If LastRowID > 0 Then
            PreviousValues(LastRowID)

        End If

    End Sub

    Private Sub PrevID_click(sender As System.Object, e As System.EventArgs) Handles BTNrecall.Click
        If LastRowID > 0 Then
            PreviousValues(LastRowID)

        End If
    End Sub

    ''' <summary>
    ''' Despite its button's name, this steps PreviousRowID upward. With LastRowID 10 and
    ''' OverallLastRowID 12, stepping from 12 gives 13, which wraps to 1.
    ''' </summary>
    Private Sub PreviousIDforward(sender As System.Object, e As System.EventArgs) Handles BTNgoBack.Click

        Dim UpperIDlimit As Double = 0
        ' The cap is the larger of the two IDs, but OverallLastRowID counts only when it is
        ' positive.
        If OverallLastRowID > 0 And OverallLastRowID > LastRowID Then
            UpperIDlimit = OverallLastRowID
        Else
            UpperIDlimit = LastRowID
        End If
        If LastRowID > 0 Then
            PreviousRowID = PreviousRowID + 1
            If PreviousRowID < 1 Then
                PreviousRowID = UpperIDlimit
            ElseIf PreviousRowID > UpperIDlimit Then
                PreviousRowID = 1
            End If
            PreviousValues(PreviousRowID)
        End If

    End Sub
    ''' <summary>
    ''' Steps PreviousRowID downward. From 1 it goes to 0, which wraps to the upper limit, for
    ''' example 12 in the case above.
    ''' </summary>
    Private Sub PreviousID(sender As System.Object, e As System.EventArgs) Handles BTNgoForward.Click

        Dim UpperIDlimit As Double = 0
        If OverallLastRowID > 0 And OverallLastRowID > LastRowID Then
            UpperIDlimit = OverallLastRowID
        Else
            UpperIDlimit = LastRowID
        End If
        If LastRowID > 0 Then
            PreviousRowID = PreviousRowID - 1
            If PreviousRowID < 1 Then
                PreviousRowID = UpperIDlimit
            ElseIf PreviousRowID > UpperIDlimit Then
                PreviousRowID = 1
            End If
            PreviousValues(PreviousRowID)
        End If
    End Sub


    ''' <summary>
    ''' Closes without saving, and UserClosedDescriptionForm is not set on this path.
    ''' </summary>
    Private Sub CancelClick(sender As System.Object, e As System.EventArgs) Handles BTNquit.Click
        Close()
    End Sub
End Class
