''' <summary>
''' Modal notice with a message, a title and Yes and No buttons. The third argument is a width or
''' a word from the callers; the notice sizes itself to its text instead.
''' </summary>
Public Class TimedNoticeForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents YesButton As System.Windows.Forms.Button
    Friend WithEvents NoButton As System.Windows.Forms.Button

    Public Sub New(ByVal message As String, ByVal title As String, ByVal width As String)
        InitializeComponent()
        MessageLabel.Text = message
        Text = title
    End Sub

    Private Sub InitializeComponent()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.YesButton = New System.Windows.Forms.Button()
        Me.NoButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(12, 12)
        Me.MessageLabel.MaximumSize = New System.Drawing.Size(460, 0)
        Me.MessageLabel.Name = "MessageLabel"
        '
        'YesButton
        '
        Me.YesButton.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.YesButton.Name = "YesButton"
        Me.YesButton.Size = New System.Drawing.Size(75, 26)
        Me.YesButton.Text = "Yes"
        '
        'NoButton
        '
        Me.NoButton.DialogResult = System.Windows.Forms.DialogResult.No
        Me.NoButton.Name = "NoButton"
        Me.NoButton.Size = New System.Drawing.Size(75, 26)
        Me.NoButton.Text = "No"
        '
        'TimedNoticeForm
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.YesButton)
        Me.Controls.Add(Me.NoButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TimedNoticeForm"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 12, 12)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ' The buttons go below the message once its height is known.
    Private Sub PlaceButtons(sender As Object, e As EventArgs) Handles MessageLabel.SizeChanged
        YesButton.Location = New System.Drawing.Point(12, MessageLabel.Bottom + 12)
        NoButton.Location = New System.Drawing.Point(YesButton.Right + 8, YesButton.Top)
    End Sub

End Class
