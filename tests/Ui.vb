Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports BackupChampion

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on one thread with a message loop, as the program runs its forms, and drives the
''' forms there.
''' </summary>
Friend NotInheritable Class Ui

    Private Shared _host As Control

    Friend Shared Sub Run(ByVal body As Action)
        If _host Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             _host = New Control()
                                             _host.CreateControl()
                                             ready.Set()
                                             Application.Run()
                                         End Sub)
            loopThread.IsBackground = True
            loopThread.SetApartmentState(ApartmentState.STA)
            loopThread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        _host.Invoke(New MethodInvoker(Sub()
                                           Try
                                               body()
                                           Catch ex As Exception
                                               failure = ex
                                           End Try
                                       End Sub))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Handles messages until done() is true or ten seconds pass.
    ''' </summary>
    Friend Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(10)
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' The main window as My.Application shows it, with the startup drive scan stopped.
    ''' </summary>
    Friend Shared Function ShownWindow() As BackupApp
        Dim window As BackupApp = BackupChampion.My.MyProject.Forms.BackupApp
        window.Show()
        window.TimerListDrives.Enabled = False
        Return window
    End Function

    Friend Shared Sub CloseWindow()
        BackupChampion.My.MyProject.Forms.BackupApp.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the grid as the startup scan does; the scan ends at the hidden text of its last line.
    ''' </summary>
    Friend Shared Sub Scan(ByVal window As BackupApp)
        Assert.Throws(Of MissingMemberException)(Sub() window.ScanAllDrives())
    End Sub

    Friend Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Friend Shared Sub SetMember(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, which raises its event; an exception from a
    ''' handler comes out as itself.
    ''' </summary>
    Friend Shared Sub Raise(ByVal target As Object, ByVal type As Type, ByVal method As String, ByVal ParamArray args() As Object)
        Try
            type.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ''' <summary>
    ''' Answers each notice with the given button and keeps its message.
    ''' </summary>
    Friend Shared Function AnswerNotices(ByVal result As DialogResult, ByVal messages As List(Of String)) As DialogDriver(Of TimedNoticeForm)
        Return New DialogDriver(Of TimedNoticeForm)(Sub(notice)
                                                        messages.Add(notice.MessageLabel.Text)
                                                        notice.DialogResult = result
                                                    End Sub)
    End Function

    ''' <summary>
    ''' The first value that the SQL gives from the window's database.
    ''' </summary>
    Friend Shared Function Query(ByVal window As BackupApp, ByVal sql As String) As Object
        Using connect As New System.Data.SQLite.SQLiteConnection("Data Source=" & window.DBfilenamepath)
            connect.Open()
            Using command As New System.Data.SQLite.SQLiteCommand(sql, connect)
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    Friend Shared Function TempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Class

''' <summary>
''' Acts once on each form of type T that shows while it is in use, as a user would.
''' </summary>
Friend NotInheritable Class DialogDriver(Of T As Form)
    Implements IDisposable

    Private ReadOnly _act As Action(Of T)
    Private ReadOnly _done As New HashSet(Of Form)
    Private WithEvents Watch As New System.Windows.Forms.Timer With {.Interval = 50}

    Friend Sub New(ByVal act As Action(Of T))
        _act = act
        Watch.Start()
    End Sub

    Private Sub Look(sender As Object, e As EventArgs) Handles Watch.Tick
        For Each shown As T In Application.OpenForms.OfType(Of T)().ToArray()
            If shown.Visible AndAlso _done.Add(shown) Then _act(shown)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Dispose()
    End Sub

End Class
