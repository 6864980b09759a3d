Imports BackupChampion

Public Class StartTests

    <Fact>
    Public Sub ShowingTheWindowOpensTheDatabaseAndListsTheRootDriveBeforeTheHiddenText()
        ' Ui.Run executes the body on the shared message-loop thread, so Show and the startup
        ' drive-scan timer run as they do in the program.
        Ui.Run(Sub()
                   Dim window As BackupApp = BackupChampion.My.MyProject.Forms.BackupApp
                   Try
                       window.Show()
                       ' Pump's condition never becomes true, so it would handle messages for ten
                       ' seconds; the test instead expects the startup scan to end it by throwing
                       ' MissingMemberException out of DoEvents.
                       Dim stopped = Assert.Throws(Of MissingMemberException)(Sub() Ui.Pump(Function() False))

                       Assert.Contains("975642090", stopped.Message)
                       Assert.Equal(1S, window.DatabaseOK)
                       ' The subquery sorts the table names before group_concat joins them, so
                       ' this equality means the database holds exactly these two tables.
                       Assert.Equal("MainDATATB,tblSTART", Ui.Query(window, "SELECT group_concat(name) FROM (SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name)"))
                       Dim drives = window.DriveGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells("DriveLetterCollection").Value))
                       ' Finding "/" among the DriveLetterCollection cells shows the root drive
                       ' was listed before the scan stopped.
                       Assert.Contains("/", drives)
                       Assert.Equal(DataGridViewAutoSizeColumnMode.DisplayedCells, window.DriveGrid.Columns(2).AutoSizeMode)
                       Assert.Equal(DataGridViewAutoSizeColumnMode.Fill, window.DriveGrid.Columns(8).AutoSizeMode)
                   Finally
                       ' Disposing in Finally runs even after a failed assertion, so the next
                       ' access to the default form instance builds a fresh window.
                       window.Dispose()
                   End Try
               End Sub)
    End Sub

End Class
