<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BackupApp
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A borderless Windows Forms window where drives are listed in a read-only, single-select
    ''' grid, one is taken as the source and up to two as targets, and a backup is started, stopped
    ''' or cancelled with per-target progress bars. The fields below hold that choice and the
    ''' running figures: picked grid row indexes, sizes, file counts, the file date range and status
    ''' text. InitializeComponent builds every control hidden except the grid, the scan button and
    ''' the status labels. The source and target labels start at "NIL", and most buttons only show
    ''' once later code makes them visible.
    ''' </summary>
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
    ''' <summary>
    ''' InitializeComponent gives this label exactly the grid's bounds, at (12,56) and 796x196, and
    ''' starts it hidden.
    ''' </summary>
    Friend WithEvents CoverLabel As System.Windows.Forms.Label
    Friend WithEvents Percent1Label As System.Windows.Forms.Label
    Friend WithEvents Percent01Panel As System.Windows.Forms.Panel
    Friend WithEvents BackupChampionLinkLabel As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Placed at (-40,-40), outside the 820x580 client area, with a 10x10 size and TabStop off, so
    ''' it never shows and is skipped by the Tab key.
    ''' </summary>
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
    Friend WithEvents WorkingOnItLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' This label has the grid's bounds too. It is added to Controls after the grid, so it sits
    ''' behind the grid in the z-order.
    ''' </summary>
    Friend WithEvents lblDatagridBackground As System.Windows.Forms.Label

    Public ThisBackupStatusDetailed As String = String.Empty
    Public UserClosedDescriptionForm As Integer = 0
    Public DatabaseOK As Short = 0
    ''' <summary>
    ''' Application.StartupPath is the folder of the executable, so the database path does not
    ''' depend on the current working directory.
    ''' </summary>
    Public DBfilenamepath As String = IO.Path.Combine(Application.StartupPath, "BackupChampion.db3")
    ''' <summary>
    ''' The licence state that StartBackupClick checks: 1 and -1 refuse a backup.
    ''' </summary>
    Public FoobarNow As Integer = 0
    ''' <summary>
    ''' Typed Object, so it can hold any boxed value and stays Nothing until it is assigned.
    ''' </summary>
    Public LastRowId As Object
    ''' <summary>
    ''' Dim at class level makes these Private. The form has no border, so there is no system title
    ''' bar to drag it by.
    ''' </summary>
    Dim _isDragging As Boolean
    Dim _dragOffsetX As Integer
    Dim _dragOffsetY As Integer
    Public FirstMediaFileFound As Integer = 0
    Public BackupChampionBlinker As Integer = 0
    ''' <summary>
    ''' CDate reads the date using the current culture, but with day and month both 01 the result is
    ''' the same either way. Starting the earliest date high and the latest date low means any real
    ''' file date moves each one.
    ''' </summary>
    Public SourceEarliestFile As DateTime = CDate("01/01/2030") 'Backup champion didn't exist in 2030!
    Public SourceLatestFile As DateTime = CDate("01/01/2010") 'Backup champion didn't exist in 2010!
    ''' <summary>
    ''' This field has no As clause, so it is typed Object and starts as Nothing.
    ''' </summary>
    Public LBLinfoForeColor
    Public WithEvents bgwWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers may touch controls
    ''' directly. The BackgroundWorker's DoWork runs on a pool thread and may not touch them.
    ''' </summary>
    Public WithEvents BlinkerTimer As New System.Windows.Forms.Timer 'timers for timing stuff
    Public WithEvents TimerListDrives As New System.Windows.Forms.Timer 'timers for timing stuff
    Public WithEvents TimerCopyProgress As New System.Windows.Forms.Timer 'timers for timing stuff
    Public CopyingPrev As String
    Public formisclosing As Integer = 0
    Public BackupFolderName As String = "BackupChampion"
    Public OutputDirTarget As String 'location of where to start the backup
    Public WhichTarget As Integer = 1
    Public ChosenSourceLetterName As String = String.Empty
    Public UniqueVolumeID As String = String.Empty
    ''' <summary>
    ''' A value of -1 means no grid row has been picked yet. Real DataGridView row indexes start at
    ''' 0, so -1 cannot match a drive.
    ''' </summary>
    Public RowIndexSource As Integer = -1
    ''' <summary>
    ''' These use the same -1 convention as RowIndexSource: -1 means no target row is picked.
    ''' </summary>
    Public Target1IndexSource As Integer = -1
    Public Target2IndexSource As Integer = -1
    ''' <summary>
    ''' Starts at 100, so a target reads as fully remaining until progress is worked out.
    ''' </summary>
    Dim _percentRemaining As Integer = 100
    ''' <summary>
    ''' Holds a boxed Integer 0, so arithmetic on it is late-bound.
    ''' </summary>
    Dim _targetSize As Object = 0
    ''' <summary>
    ''' Decimal keeps byte sizes exact, with no rounding.
    ''' </summary>
    Dim SourceUsedSpace As Decimal = 0
    Dim SelectedSourceSize As Decimal = 0
    Dim SelectedTargetSize As Decimal = 0
    Dim SourceDirSize As Long = 0
    ''' <summary>
    ''' These are Double rather than an integer type, so large values do not overflow. They are not
    ''' held exactly past 2^53.
    ''' </summary>
    Dim SourceFileCount As Double = 0
    Dim SourceUsedBytes As Double = 0
    ''' <summary>
    ''' Like formisclosing, this is an Integer flag that starts at 0.
    ''' </summary>
    Dim _closeConfirmed As Integer = 0

    ''' <summary>
    ''' Field initializers such as the timers and the worker run before this line. Controls only
    ''' exist after InitializeComponent, so nothing may touch them earlier.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.BannerPanel = New System.Windows.Forms.Panel()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.SettingsButton = New System.Windows.Forms.Button()
        Me.HelpLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.CloseButton2 = New System.Windows.Forms.Button()
        Me.DriveGrid = New System.Windows.Forms.DataGridView()
        Me.lblDatagridBackground = New System.Windows.Forms.Label()
        Me.CoverLabel = New System.Windows.Forms.Label()
        Me.ScanDrivesButton = New System.Windows.Forms.Button()
        Me.ConfirmSourceButton = New System.Windows.Forms.Button()
        Me.SourceChosenPanel = New System.Windows.Forms.Panel()
        Me.Target1Button = New System.Windows.Forms.Button()
        Me.TargetChosenPanel = New System.Windows.Forms.Panel()
        Me.Target2Button = New System.Windows.Forms.Button()
        Me.WorkingOnItLabel = New System.Windows.Forms.Label()
        Me.SourceTitleLabel = New System.Windows.Forms.Label()
        Me.SourceLabel = New System.Windows.Forms.Label()
        Me.Target1TitleLabel = New System.Windows.Forms.Label()
        Me.BackupTarget1Label = New System.Windows.Forms.Label()
        Me.Target2TitleLabel = New System.Windows.Forms.Label()
        Me.BackupTarget2Label = New System.Windows.Forms.Label()
        Me.DetailsPanel = New System.Windows.Forms.Panel()
        Me.PrimaryProgressBar = New System.Windows.Forms.ProgressBar()
        Me.PrimaryPercentLabel = New System.Windows.Forms.Label()
        Me.SecondaryProgressBar = New System.Windows.Forms.ProgressBar()
        Me.SecondaryPercentLabel = New System.Windows.Forms.Label()
        Me.StartBackupButton = New System.Windows.Forms.Button()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.BackupSuccessButton = New System.Windows.Forms.Button()
        Me.RecallDescriptionButton = New System.Windows.Forms.Button()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.ScanStatusLabel = New System.Windows.Forms.Label()
        Me.DummyButton = New System.Windows.Forms.Button()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.CopyProgressTimer = New System.Windows.Forms.Timer(Me._components)
        CType(Me.DriveGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BannerPanel
        '
        Me.BannerPanel.BackColor = System.Drawing.Color.Olive
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Size = New System.Drawing.Size(820, 44)
        Me.BannerPanel.Name = "BannerPanel"
        Me.BannerPanel.Controls.Add(Me.LogoPictureBox)
        Me.BannerPanel.Controls.Add(Me.SettingsButton)
        Me.BannerPanel.Controls.Add(Me.HelpLinkLabel)
        Me.BannerPanel.Controls.Add(Me.CloseButton2)
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = Global.BackupChampion.My.Resources.BC_Champ_icon_transparent_b1
        Me.LogoPictureBox.Location = New System.Drawing.Point(8, 6)
        Me.LogoPictureBox.Size = New System.Drawing.Size(240, 32)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabStop = False
        Me.LogoPictureBox.Name = "LogoPictureBox"
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.BackColor = System.Drawing.Color.Transparent
        Me.InfoLabel.ForeColor = System.Drawing.Color.DarkGreen
        Me.InfoLabel.Location = New System.Drawing.Point(8, 8)
        Me.InfoLabel.Visible = False
        Me.InfoLabel.Name = "InfoLabel"
        '
        'SettingsButton
        '
        Me.SettingsButton.Location = New System.Drawing.Point(560, 8)
        Me.SettingsButton.Size = New System.Drawing.Size(80, 28)
        Me.SettingsButton.Text = "Beep"
        Me.SettingsButton.UseVisualStyleBackColor = True
        Me.SettingsButton.Name = "SettingsButton"
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.LinkColor = System.Drawing.Color.Ivory
        Me.HelpLinkLabel.Location = New System.Drawing.Point(660, 14)
        Me.HelpLinkLabel.Text = "Help"
        Me.HelpLinkLabel.Name = "HelpLinkLabel"
        '
        'CloseButton2
        '
        Me.CloseButton2.Location = New System.Drawing.Point(770, 8)
        Me.CloseButton2.Size = New System.Drawing.Size(40, 28)
        Me.CloseButton2.Text = "X"
        Me.CloseButton2.UseVisualStyleBackColor = True
        Me.CloseButton2.Name = "CloseButton2"
        '
        'DriveGrid
        '
        Me.DriveGrid.AllowUserToAddRows = False
        Me.DriveGrid.AllowUserToDeleteRows = False
        Me.DriveGrid.BackgroundColor = System.Drawing.Color.White
        Me.DriveGrid.Location = New System.Drawing.Point(12, 56)
        Me.DriveGrid.MultiSelect = False
        Me.DriveGrid.ReadOnly = True
        Me.DriveGrid.RowHeadersVisible = False
        Me.DriveGrid.Size = New System.Drawing.Size(796, 196)
        Me.DriveGrid.Name = "DriveGrid"
        '
        'lblDatagridBackground
        '
        Me.lblDatagridBackground.BackColor = System.Drawing.Color.White
        Me.lblDatagridBackground.Location = New System.Drawing.Point(12, 56)
        Me.lblDatagridBackground.Size = New System.Drawing.Size(796, 196)
        Me.lblDatagridBackground.Visible = False
        Me.lblDatagridBackground.Name = "lblDatagridBackground"
        '
        'CoverLabel
        '
        Me.CoverLabel.Location = New System.Drawing.Point(12, 56)
        Me.CoverLabel.Size = New System.Drawing.Size(796, 196)
        Me.CoverLabel.Visible = False
        Me.CoverLabel.Name = "CoverLabel"
        '
        'ScanDrivesButton
        '
        Me.ScanDrivesButton.Location = New System.Drawing.Point(12, 262)
        Me.ScanDrivesButton.Size = New System.Drawing.Size(120, 30)
        Me.ScanDrivesButton.Text = "Scan drives"
        Me.ScanDrivesButton.UseVisualStyleBackColor = True
        Me.ScanDrivesButton.Name = "ScanDrivesButton"
        '
        'ConfirmSourceButton
        '
        Me.ConfirmSourceButton.Location = New System.Drawing.Point(140, 262)
        Me.ConfirmSourceButton.Size = New System.Drawing.Size(150, 30)
        Me.ConfirmSourceButton.Text = "Use as source"
        Me.ConfirmSourceButton.UseVisualStyleBackColor = True
        Me.ConfirmSourceButton.Visible = False
        Me.ConfirmSourceButton.Name = "ConfirmSourceButton"
        '
        'SourceChosenPanel
        '
        Me.SourceChosenPanel.Location = New System.Drawing.Point(296, 258)
        Me.SourceChosenPanel.Size = New System.Drawing.Size(160, 38)
        Me.SourceChosenPanel.Visible = False
        Me.SourceChosenPanel.Name = "SourceChosenPanel"
        Me.SourceChosenPanel.Controls.Add(Me.Target1Button)
        '
        'Target1Button
        '
        Me.Target1Button.Location = New System.Drawing.Point(4, 4)
        Me.Target1Button.Size = New System.Drawing.Size(150, 30)
        Me.Target1Button.Text = "Use as target 1"
        Me.Target1Button.UseVisualStyleBackColor = True
        Me.Target1Button.Visible = False
        Me.Target1Button.Name = "Target1Button"
        '
        'TargetChosenPanel
        '
        Me.TargetChosenPanel.Location = New System.Drawing.Point(462, 258)
        Me.TargetChosenPanel.Size = New System.Drawing.Size(160, 38)
        Me.TargetChosenPanel.Visible = False
        Me.TargetChosenPanel.Name = "TargetChosenPanel"
        Me.TargetChosenPanel.Controls.Add(Me.Target2Button)
        '
        'Target2Button
        '
        Me.Target2Button.Location = New System.Drawing.Point(4, 4)
        Me.Target2Button.Size = New System.Drawing.Size(150, 30)
        Me.Target2Button.Text = "Use as target 2"
        Me.Target2Button.UseVisualStyleBackColor = True
        Me.Target2Button.Visible = False
        Me.Target2Button.Name = "Target2Button"
        '
        'WorkingOnItLabel
        '
        Me.WorkingOnItLabel.AutoSize = True
        Me.WorkingOnItLabel.Location = New System.Drawing.Point(632, 270)
        Me.WorkingOnItLabel.Text = "Working on it..."
        Me.WorkingOnItLabel.Visible = False
        Me.WorkingOnItLabel.Name = "WorkingOnItLabel"
        '
        'SourceTitleLabel
        '
        Me.SourceTitleLabel.AutoSize = True
        Me.SourceTitleLabel.Location = New System.Drawing.Point(12, 306)
        Me.SourceTitleLabel.Text = "Source:"
        Me.SourceTitleLabel.Name = "SourceTitleLabel"
        '
        'SourceLabel
        '
        Me.SourceLabel.AutoSize = True
        Me.SourceLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SourceLabel.Location = New System.Drawing.Point(90, 306)
        Me.SourceLabel.Text = "NIL"
        Me.SourceLabel.Name = "SourceLabel"
        '
        'Target1TitleLabel
        '
        Me.Target1TitleLabel.AutoSize = True
        Me.Target1TitleLabel.Location = New System.Drawing.Point(12, 332)
        Me.Target1TitleLabel.Text = "Target 1:"
        Me.Target1TitleLabel.Name = "Target1TitleLabel"
        '
        'BackupTarget1Label
        '
        Me.BackupTarget1Label.AutoSize = True
        Me.BackupTarget1Label.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackupTarget1Label.Location = New System.Drawing.Point(90, 332)
        Me.BackupTarget1Label.Text = "NIL"
        Me.BackupTarget1Label.Name = "BackupTarget1Label"
        '
        'Target2TitleLabel
        '
        Me.Target2TitleLabel.AutoSize = True
        Me.Target2TitleLabel.Location = New System.Drawing.Point(12, 358)
        Me.Target2TitleLabel.Text = "Target 2:"
        Me.Target2TitleLabel.Name = "Target2TitleLabel"
        '
        'BackupTarget2Label
        '
        Me.BackupTarget2Label.AutoSize = True
        Me.BackupTarget2Label.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackupTarget2Label.Location = New System.Drawing.Point(90, 358)
        Me.BackupTarget2Label.Text = "NIL"
        Me.BackupTarget2Label.Name = "BackupTarget2Label"
        '
        'DetailsPanel
        '
        Me.DetailsPanel.Location = New System.Drawing.Point(420, 302)
        Me.DetailsPanel.Size = New System.Drawing.Size(388, 72)
        Me.DetailsPanel.Visible = False
        Me.DetailsPanel.Name = "DetailsPanel"
        Me.DetailsPanel.Controls.Add(Me.PrimaryProgressBar)
        Me.DetailsPanel.Controls.Add(Me.PrimaryPercentLabel)
        Me.DetailsPanel.Controls.Add(Me.SecondaryProgressBar)
        Me.DetailsPanel.Controls.Add(Me.SecondaryPercentLabel)
        '
        'PrimaryProgressBar
        '
        Me.PrimaryProgressBar.Location = New System.Drawing.Point(4, 4)
        Me.PrimaryProgressBar.Size = New System.Drawing.Size(300, 24)
        Me.PrimaryProgressBar.Visible = False
        Me.PrimaryProgressBar.Name = "PrimaryProgressBar"
        '
        'PrimaryPercentLabel
        '
        Me.PrimaryPercentLabel.AutoSize = True
        Me.PrimaryPercentLabel.Location = New System.Drawing.Point(312, 8)
        Me.PrimaryPercentLabel.Visible = False
        Me.PrimaryPercentLabel.Name = "PrimaryPercentLabel"
        '
        'SecondaryProgressBar
        '
        Me.SecondaryProgressBar.Location = New System.Drawing.Point(4, 40)
        Me.SecondaryProgressBar.Size = New System.Drawing.Size(300, 24)
        Me.SecondaryProgressBar.Visible = False
        Me.SecondaryProgressBar.Name = "SecondaryProgressBar"
        '
        'SecondaryPercentLabel
        '
        Me.SecondaryPercentLabel.AutoSize = True
        Me.SecondaryPercentLabel.Location = New System.Drawing.Point(312, 44)
        Me.SecondaryPercentLabel.Visible = False
        Me.SecondaryPercentLabel.Name = "SecondaryPercentLabel"
        '
        'StartBackupButton
        '
        Me.StartBackupButton.Location = New System.Drawing.Point(12, 384)
        Me.StartBackupButton.Size = New System.Drawing.Size(150, 32)
        Me.StartBackupButton.Text = "Start backup"
        Me.StartBackupButton.UseVisualStyleBackColor = True
        Me.StartBackupButton.Visible = False
        Me.StartBackupButton.Name = "StartBackupButton"
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(170, 384)
        Me.StopButton.Size = New System.Drawing.Size(100, 32)
        Me.StopButton.Text = "Stop"
        Me.StopButton.UseVisualStyleBackColor = True
        Me.StopButton.Visible = False
        Me.StopButton.Name = "StopButton"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(278, 384)
        Me.CloseButton.Size = New System.Drawing.Size(100, 32)
        Me.CloseButton.Text = "Cancel backup"
        Me.CloseButton.UseVisualStyleBackColor = True
        Me.CloseButton.Visible = False
        Me.CloseButton.Name = "CloseButton"
        '
        'BackupSuccessButton
        '
        Me.BackupSuccessButton.BackColor = System.Drawing.Color.Lime
        Me.BackupSuccessButton.Location = New System.Drawing.Point(386, 384)
        Me.BackupSuccessButton.Size = New System.Drawing.Size(250, 32)
        Me.BackupSuccessButton.Visible = False
        Me.BackupSuccessButton.Name = "BackupSuccessButton"
        '
        'RecallDescriptionButton
        '
        Me.RecallDescriptionButton.Location = New System.Drawing.Point(644, 384)
        Me.RecallDescriptionButton.Size = New System.Drawing.Size(164, 32)
        Me.RecallDescriptionButton.Text = "Describe backup"
        Me.RecallDescriptionButton.UseVisualStyleBackColor = True
        Me.RecallDescriptionButton.Visible = False
        Me.RecallDescriptionButton.Name = "RecallDescriptionButton"
        '
        'ResultLabel
        '
        Me.ResultLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResultLabel.Location = New System.Drawing.Point(12, 424)
        Me.ResultLabel.Size = New System.Drawing.Size(796, 118)
        Me.ResultLabel.Name = "ResultLabel"
        '
        'ScanStatusLabel
        '
        Me.ScanStatusLabel.AutoEllipsis = True
        Me.ScanStatusLabel.Location = New System.Drawing.Point(12, 550)
        Me.ScanStatusLabel.Size = New System.Drawing.Size(796, 20)
        Me.ScanStatusLabel.Name = "ScanStatusLabel"
        '
        'DummyButton
        '
        Me.DummyButton.Location = New System.Drawing.Point(-40, -40)
        Me.DummyButton.Size = New System.Drawing.Size(10, 10)
        Me.DummyButton.TabStop = False
        Me.DummyButton.Name = "DummyButton"
        '
        'BackupApp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(820, 580)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.DriveGrid)
        Me.Controls.Add(Me.lblDatagridBackground)
        Me.Controls.Add(Me.CoverLabel)
        Me.Controls.Add(Me.ScanDrivesButton)
        Me.Controls.Add(Me.ConfirmSourceButton)
        Me.Controls.Add(Me.SourceChosenPanel)
        Me.Controls.Add(Me.TargetChosenPanel)
        Me.Controls.Add(Me.WorkingOnItLabel)
        Me.Controls.Add(Me.SourceTitleLabel)
        Me.Controls.Add(Me.SourceLabel)
        Me.Controls.Add(Me.Target1TitleLabel)
        Me.Controls.Add(Me.BackupTarget1Label)
        Me.Controls.Add(Me.Target2TitleLabel)
        Me.Controls.Add(Me.BackupTarget2Label)
        Me.Controls.Add(Me.DetailsPanel)
        Me.Controls.Add(Me.StartBackupButton)
        Me.Controls.Add(Me.StopButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.BackupSuccessButton)
        Me.Controls.Add(Me.RecallDescriptionButton)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.ScanStatusLabel)
        Me.Controls.Add(Me.DummyButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BackupApp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup"
        CType(Me.DriveGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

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
                ' The ToolTip and the CopyProgressTimer were built with _components as their
                ' container, so disposing the container disposes both of them.
                _components.Dispose()
            End If
        Finally
            ' The base Form dispose also disposes the controls in the Controls collection, and
            ' their children with them.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
