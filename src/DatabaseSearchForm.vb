''' <summary>
''' The database search form, with only the members that the other forms use.
''' </summary>
Public Class DatabaseSearchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts at 0, and nothing in this class changes it.
    ''' </summary>
    Public DBRowIndex As Integer = 0
    Friend WithEvents ReloadButton As System.Windows.Forms.Button
    Friend WithEvents BTNsearchByDate As System.Windows.Forms.Button
    Friend WithEvents BTNfindBlankProjects As System.Windows.Forms.Button
    ''' <summary>
    ''' Sits below the three buttons and has no text of its own.
    ''' </summary>
    Friend WithEvents LBL10 As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ReloadButton = New System.Windows.Forms.Button()
        Me.BTNsearchByDate = New System.Windows.Forms.Button()
        Me.BTNfindBlankProjects = New System.Windows.Forms.Button()
        Me.LBL10 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.ReloadButton.Location = New System.Drawing.Point(12, 12)
        Me.ReloadButton.Name = "ReloadButton"
        Me.ReloadButton.Text = "Reload"
        Me.BTNsearchByDate.Location = New System.Drawing.Point(100, 12)
        Me.BTNsearchByDate.Name = "BTNsearchByDate"
        Me.BTNsearchByDate.Text = "By date"
        Me.BTNfindBlankProjects.Location = New System.Drawing.Point(188, 12)
        Me.BTNfindBlankProjects.Name = "BTNfindBlankProjects"
        Me.BTNfindBlankProjects.Text = "No project"
        Me.LBL10.Location = New System.Drawing.Point(12, 48)
        Me.LBL10.Name = "LBL10"
        Me.LBL10.Size = New System.Drawing.Size(260, 40)
        Me.ClientSize = New System.Drawing.Size(284, 100)
        Me.Controls.Add(Me.ReloadButton)
        Me.Controls.Add(Me.BTNsearchByDate)
        Me.Controls.Add(Me.BTNfindBlankProjects)
        Me.Controls.Add(Me.LBL10)
        Me.Name = "DatabaseSearchForm"
        Me.Text = "Database search"
        Me.ResumeLayout(False)
    End Sub

End Class
