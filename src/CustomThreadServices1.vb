' A settings window for beep volume: it plays tones at the chosen level and saves that level to
' the SQLite database. The constructor checks whether Windows Media Player is present and, if it
' is, prepares one player per tone. Otherwise PlayTone falls back to Console.Beep. The preset
' buttons set NumericUpDown1 and play a 2000 tone as a preview. OK stores the value through
' BackupApp's database settings and closes.
Imports System.Threading
Imports System.Runtime.InteropServices.Marshal
Imports System.IO
Imports System.Data.SQLite
Imports System
Imports System.Data.OleDb
Public Class CustomThreadServices1

    ''' <summary>
    ''' PlayTone adds an entry and then removes item 0 on each pass, so the loop ends once every
    ''' pending entry is gone. The Integer is stored as its text.
    ''' </summary>
    Public ListOfSounds As New List(Of String)
    Private sSoundsLocation As String
    ''' <summary>
    ''' Stays 0 when wmplayer.exe is missing or its major version is 10 or lower. GetVersionInfo
    ''' throws on a missing file, and the empty Catch keeps the 0.
    ''' </summary>
    Public isWMPinstalled As Integer = 0 ' 0 means No , 1 means YES
    Public sPlayer400
    Public sPlayer1000
    Public sPlayer2000


    Public Sub New()

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        sSoundsLocation = Application.StartupPath + "\Sounds\"

        Try  ' Determines if WMP is installed
            Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Windows Media Player", "wmplayer.exe"))
            If fvi.FileMajorPart > 10 Then

                isWMPinstalled = 1 ' Ensures that WMP is version 11 etc and not some other program..

            End If
        Catch ex As Exception
        End Try


        ' We instanciate multiple player so they dont overwrite each other .... if the same player plays two different files.. 
        ' it will stop playing that one and play the new one...So we need  a way to play 3 or more sounds " simultaniusly".... LOL
        If isWMPinstalled = 1 Then

            sPlayer400 = New WMPLib.WindowsMediaPlayerClass
            sPlayer1000 = New WMPLib.WindowsMediaPlayerClass
            sPlayer2000 = New WMPLib.WindowsMediaPlayerClass

            ' With autoStart off, assigning URL below loads the file without playing it at
            ' startup.
            sPlayer400.settings.autoStart = False
            sPlayer1000.settings.autoStart = False
            sPlayer2000.settings.autoStart = False

            sPlayer400.URL = sSoundsLocation & "Beep_400.wav"
            sPlayer1000.URL = sSoundsLocation & "Beep.wav"
            sPlayer2000.URL = sSoundsLocation & "Beep_2000.wav"

        End If

    End Sub

    Public Sub PlayTone(ByVal freqcy As Integer)

        ' The 150 ms pause is also applied when beeps are off, so callers see the same delay
        ' either way.
        Dim sleeptime As Integer = 150

        If Me.NumericUpDown1.Value > 0 Then  ' means beeps are enabled

            ListOfSounds.Add(freqcy)

            Try

                ' Each pass plays freqcy, the argument passed in, not the queued entry itself.
                Do Until ListOfSounds.Count <= 0

                    If isWMPinstalled = 0 Then

                        ' Console.Beep plays for 200 ms at the system volume, so NumericUpDown1
                        ' has no effect on this path.
                        Console.Beep(freqcy, 200)
                    Else

                        ' For example, 400 uses sPlayer400. Any frequency without its own case,
                        ' such as 1500, plays Beep.wav through sPlayer1000.
                        Select Case freqcy

                            Case 400
                                ' Int truncates the control's Decimal value, so 37.6 becomes a
                                ' volume of 37.
                                sPlayer400.settings.volume = Int(Me.NumericUpDown1.Value)
                                sPlayer400.controls.play()

                            Case 1000
                                sPlayer1000.settings.volume = Int(Me.NumericUpDown1.Value)
                                sPlayer1000.controls.play()

                            Case 2000
                                sPlayer2000.settings.volume = Int(Me.NumericUpDown1.Value)
                                sPlayer2000.controls.play()
                            Case Else

                                sPlayer1000.settings.volume = Int(Me.NumericUpDown1.Value)
                                sPlayer1000.controls.play()

                        End Select

                    End If

                    ListOfSounds.Remove(ListOfSounds.Item(0))

                    Threading.Thread.Sleep(sleeptime)

                Loop

            Catch ex As Exception

            End Try

        Else

            Threading.Thread.Sleep(sleeptime)

        End If


    End Sub
    Private Sub BTNmute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNmute.Click

        ' A value of 0 makes PlayTone skip all playback.
        Me.NumericUpDown1.Value = 0  ' this shuts off beeps
        Me.NumericUpDown1.Refresh()  ' Rezets the control...

    End Sub

    Private Sub NTN25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN25.Click

        Me.NumericUpDown1.Value = 25
        Me.NumericUpDown1.Refresh()  ' Rezets the control...
        ' Plays a preview at the volume that was just set.
        PlayTone(2000)

    End Sub

    Private Sub BTN50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN50.Click

        Me.NumericUpDown1.Value = 50
        Me.NumericUpDown1.Refresh()  ' Rezets the control...
        PlayTone(2000)

    End Sub

    Private Sub BTN75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN75.Click

        Me.NumericUpDown1.Value = 75
        Me.NumericUpDown1.Refresh()  ' Rezets the control...
        PlayTone(2000)

    End Sub

    Private Sub BTN100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN100.Click

        Me.NumericUpDown1.Value = 100
        Me.NumericUpDown1.Refresh()  ' Rezets the control...
        PlayTone(2000)

    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        ' The tooltip is updated even when the database is unavailable or the save fails.
        BackupApp.HintToolTip.SetToolTip(BackupApp.SettingsButton, "Beep Volume is currently at " + Me.NumericUpDown1.Value.ToString + " %")

        Dim strCon As String
        Dim connect As SQLiteConnection = Nothing
        Dim command As SQLite.SQLiteCommand
        Dim sql_mainstring As String

        If BackupApp.DatabaseOK = 1 Then


            Try

                ' There is no WHERE clause, so BeepLevel is set on every row of MainDATATB.
                sql_mainstring = "UPDATE MainDATATB SET BeepLevel=@BeepLevel"

                strCon = "Data Source=" & BackupApp.DBfilenamepath

                connect = New SQLiteConnection(strCon)
                command = New SQLite.SQLiteCommand(connect)

                connect.Open()
                command.Connection = connect
                command.CommandText = sql_mainstring
                ' The level is saved as text, for example "75".
                command.Parameters.AddWithValue("@BeepLevel", CStr(Me.NumericUpDown1.Value))
                command.ExecuteNonQuery()
                connect.Close()

            Catch ex As Exception
                ' Errors are swallowed after the connection is closed, and the window still closes
                ' below.
                If connect IsNot Nothing Then connect.Close()
            End Try

        End If

        Me.Close()

    End Sub
End Class
