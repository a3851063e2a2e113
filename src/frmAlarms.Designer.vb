Partial Class frmAlarms
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents grdAlarms As System.Windows.Forms.DataGrid
    Friend WithEvents timUpdate As System.Windows.Forms.Timer
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlarms))
        Me.grdAlarms = New System.Windows.Forms.DataGrid
        Me.timUpdate = New System.Windows.Forms.Timer
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'grdAlarms
        '
        Me.grdAlarms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdAlarms.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdAlarms.Location = New System.Drawing.Point(0, 0)
        Me.grdAlarms.Name = "grdAlarms"
        Me.grdAlarms.Size = New System.Drawing.Size(240, 264)
        Me.grdAlarms.TabIndex = 1
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Location = New System.Drawing.Point(160, 272)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(72, 20)
        Me.cmdExit.TabIndex = 0
        Me.cmdExit.Text = "&Exit"
        '
        'frmAlarms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 293)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.grdAlarms)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlarms"
        Me.Text = "Active Alarms"
        Me.ResumeLayout(False)

    End Sub

End Class
