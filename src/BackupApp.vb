<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BackupApp
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents AppTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ScanDrivesButton As System.Windows.Forms.Button
    Friend WithEvents DrivesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Target2Button As System.Windows.Forms.Button
    Friend WithEvents Target1Button As System.Windows.Forms.Button
    Friend WithEvents SourceTitleLabel As System.Windows.Forms.Label
    Friend WithEvents BackupSourceLabel As System.Windows.Forms.Label
    Friend WithEvents Target1TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Target2TitleLabel As System.Windows.Forms.Label
    Friend WithEvents BackupTarget1Label As System.Windows.Forms.Label
    Friend WithEvents BackupTarget2Label As System.Windows.Forms.Label
    Friend WithEvents SourceChosenPanel As System.Windows.Forms.Panel
    Friend WithEvents TargetChosenPanel As System.Windows.Forms.Panel
    Friend WithEvents StartBackupButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel2 As System.Windows.Forms.Label
    Friend WithEvents BackupSuccessButton As System.Windows.Forms.Button
    Friend WithEvents Progress1Label As System.Windows.Forms.Label
    Friend WithEvents MainPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ClickDriveHintLabel As System.Windows.Forms.Label
    Friend WithEvents Target1ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Target2ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Target2PercentRemainingLabel As System.Windows.Forms.Label
    Friend WithEvents Target1PercentRemainingLabel As System.Windows.Forms.Label
    Friend WithEvents Percent2Label As System.Windows.Forms.Label
    Friend WithEvents CoverLabel As System.Windows.Forms.Label
    Friend WithEvents Percent1Label As System.Windows.Forms.Label
    Friend WithEvents Percent01Panel As System.Windows.Forms.Panel
    Friend WithEvents BackupChampionLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents DummyButton As System.Windows.Forms.Button
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents DecorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MovePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ShadowPanel As System.Windows.Forms.Panel
    Friend WithEvents LinePanel As System.Windows.Forms.Panel
    Friend WithEvents VolumeButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton2 As System.Windows.Forms.Button
    Friend WithEvents ConfirmSourceButton As System.Windows.Forms.Button
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents RecallDescriptionButton As System.Windows.Forms.Button

    Public ThisBackupStatusDetailed As String = String.Empty
    Public UserClosedDescriptionForm As Integer = 0
    Public DatabaseOK As Short = 0
    Public LastRowId As Object
    Dim _isBackupRunning As Boolean
    Dim _dragOffsetX As Integer
    Dim _copiedFileCount As Integer
    Public FirstMediaFileFound As Integer = 0
    Public BackupChampionBlinker As Integer = 0
    ''' <summary>
    ''' CDate reads the date using the current culture, but with day and month both 01 the result is
    ''' the same either way. Starting the earliest date high and the latest date low means any real
    ''' file date moves each one.
    ''' </summary>
    Public SourceEarliestFile As DateTime = CDate("01/01/2030") 'Backup champion didn't exist in 2030!
    Public SourceLatestFile As DateTime = CDate("01/01/2010") 'Backup champion didn't exist in 2010!
    Public LBLinfoForeColor
    Public WithEvents bgwWorker As New System.ComponentModel.BackgroundWorker
    Public WithEvents BlinkerTimer As New System.Windows.Forms.Timer 'timers for timing stuff
    Public WithEvents TimerListDrives As New System.Windows.Forms.Timer 'timers for timing stuff
    Public WithEvents TimerCopyProgress As New System.Windows.Forms.Timer 'timers for timing stuff
    Public CopyingPrev As String
    Public formisclosing As Integer = 0
    Public R4PtargetDirName As String = "BackupChampion"
    Public OutputDirTarget As String 'location of where to start the backup
    Public WhichTarget As Integer = 1
    Public ChosenSourceLetterName As String = String.Empty
    Public UniqueVolumeID As String = String.Empty
    ''' <summary>
    ''' A value of -1 means no grid row has been picked yet. Real DataGridView row indexes start at
    ''' 0, so -1 cannot match a drive.
    ''' </summary>
    Public RowIndexSource As Integer = -1
    Public Target1IndexSource As Integer = -1
    Public Target2IndexSource As Integer = -1
    Dim _progressMaximum As Integer = 100
    Dim _pendingValue As Object = 0
    Dim AvailableSpace As Decimal = 0
    Dim SelectedSourceSize As Decimal = 0
    Dim SelectedTargetSize As Decimal = 0
    Dim SourceDirSize As Long = 0
    ''' <summary>
    ''' These are Double rather than an integer type, so large values do not overflow. They are not
    ''' held exactly past 2^53.
    ''' </summary>
    Dim SerialPartOne As Double = 0
    Dim SerialPartTwo As Double = 0
    Dim _closeConfirmed As Integer = 0

    ''' <summary>
    ''' Field initializers such as the timers and the worker run before this line. Controls only
    ''' exist after InitializeComponent, so nothing may touch them earlier.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed even if disposing the components
        ' throws.
        Try
            ' The components are only disposed when Dispose is called directly. On the finalizer
            ' path, disposing is False, so other managed objects are left alone.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
