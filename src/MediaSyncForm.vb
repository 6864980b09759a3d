''' <summary>
''' Modeless notice that the backup holds media files; SuccessLabel shows once the backup succeeds.
''' </summary>
Public Class MediaSyncForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts hidden, drawn green, just below the notice.
    ''' </summary>
    Friend WithEvents SuccessLabel As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.SuccessLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'NoticeLabel
        '
        Me.NoticeLabel.Location = New System.Drawing.Point(12, 12)
        Me.NoticeLabel.Name = "NoticeLabel"
        Me.NoticeLabel.Size = New System.Drawing.Size(296, 40)
        Me.NoticeLabel.Text = "Media files were found in this backup."
        '
        'SuccessLabel
        '
        Me.SuccessLabel.ForeColor = System.Drawing.Color.Green
        Me.SuccessLabel.Location = New System.Drawing.Point(12, 56)
        Me.SuccessLabel.Name = "SuccessLabel"
        Me.SuccessLabel.Size = New System.Drawing.Size(296, 20)
        Me.SuccessLabel.Text = "Backup completed successfully."
        Me.SuccessLabel.Visible = False
        '
        'MediaSyncForm
        '
        Me.ClientSize = New System.Drawing.Size(320, 88)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.SuccessLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "MediaSyncForm"
        Me.ShowInTaskbar = False
        Me.Text = "Media files"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

End Class
