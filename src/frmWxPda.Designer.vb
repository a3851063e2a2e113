<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWxPda
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rtxtMessage As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlarms As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents timConnect As System.Windows.Forms.Timer
    Friend WithEvents timReceive As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rtxtMessage = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuRequest = New System.Windows.Forms.MenuItem
        Me.mnuAlarms = New System.Windows.Forms.MenuItem
        Me.mnuSettings = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.timConnect = New System.Windows.Forms.Timer
        Me.timReceive = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'rtxtMessage
        '
        Me.rtxtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxtMessage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.rtxtMessage.MaxLength = 65535
        Me.rtxtMessage.Multiline = True
        Me.rtxtMessage.Name = "rtxtMessage"
        Me.rtxtMessage.ReadOnly = True
        Me.rtxtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.rtxtMessage.TabIndex = 0
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuRequest)
        Me.MainMenu1.MenuItems.Add(Me.mnuAlarms)
        Me.MainMenu1.MenuItems.Add(Me.mnuSettings)
        Me.MainMenu1.MenuItems.Add(Me.mnuExit)
        '
        'mnuRequest
        '
        Me.mnuRequest.Text = "&Request"
        '
        'mnuAlarms
        '
        Me.mnuAlarms.Text = "&Alarms"
        '
        'mnuSettings
        '
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "E&xit"
        '
        'timConnect
        '
        Me.timConnect.Interval = 1000
        '
        'timReceive
        '
        Me.timReceive.Interval = 250
        '
        'frmWxPda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.rtxtMessage)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmWxPda"
        Me.Text = "WxPda"
        Me.ResumeLayout(False)

    End Sub

End Class
