<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRequest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtBox As System.Windows.Forms.TextBox
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents cmdRequest As System.Windows.Forms.Button
    Friend WithEvents mnuRecent As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRequest))
        Me.lblProduct = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuRecent = New System.Windows.Forms.MenuItem
        Me.txtBox = New System.Windows.Forms.TextBox
        Me.txtProduct = New System.Windows.Forms.TextBox
        Me.cmdRequest = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblProduct
        '
        Me.lblProduct.Location = New System.Drawing.Point(0, 8)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(80, 20)
        Me.lblProduct.Text = "Product Code"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuExit)
        Me.MainMenu1.MenuItems.Add(Me.mnuRecent)
        '
        'mnuExit
        '
        Me.mnuExit.Text = "&Exit"
        '
        'mnuRecent
        '
        Me.mnuRecent.Text = "&Recent"
        '
        'txtBox
        '
        Me.txtBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBox.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtBox.Location = New System.Drawing.Point(0, 32)
        Me.txtBox.MaxLength = 65535
        Me.txtBox.Multiline = True
        Me.txtBox.Name = "txtBox"
        Me.txtBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBox.Size = New System.Drawing.Size(240, 232)
        Me.txtBox.TabIndex = 2
        Me.txtBox.WordWrap = False
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(80, 8)
        Me.txtProduct.MaxLength = 8
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(72, 21)
        Me.txtProduct.TabIndex = 1
        '
        'cmdRequest
        '
        Me.cmdRequest.Location = New System.Drawing.Point(160, 8)
        Me.cmdRequest.Name = "cmdRequest"
        Me.cmdRequest.Size = New System.Drawing.Size(64, 20)
        Me.cmdRequest.TabIndex = 0
        Me.cmdRequest.Text = "&Request"
        '
        'frmRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdRequest)
        Me.Controls.Add(Me.txtProduct)
        Me.Controls.Add(Me.txtBox)
        Me.Controls.Add(Me.lblProduct)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmRequest"
        Me.Text = "Request Product"
        Me.ResumeLayout(False)

    End Sub

End Class
