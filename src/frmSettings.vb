' Edits connection, display and alarm-type settings, then writes them to an ini store through
' WxIni and into globals when saved. Load fills the fields from globals and copies wxType entries
' 1 to 20 into wsTempType. The alarm fields show one type at a time: txtType_ValueChanged stores
' the shown fields into slot wsLastType, then loads the newly chosen slot. cmdSave checks the
' numeric fields, stores the shown slot, saves every setting and alarm type, then updates the
' globals and the owner's message box. cmdExit closes without writing anything to the ini store.
Imports System.IO
Imports System.Reflection

Partial Public Class frmSettings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Must be set before saving for the new font size and word wrap to reach the owner's message
    ''' box; if it is left unset, save still writes the file and the globals.
    ''' </summary>
    Public WriteOnly Property MyOwner() As frmWxPda
        Set(ByVal Value As frmWxPda)
            gfOwnerForm = Value
        End Set
    End Property

    ''' <summary>
    ''' Slots 1 to 20 each hold one alarm type and slot 0 is never used; they are filled from wxType
    ''' at load and copied back to wxType only in cmdSave.
    ''' </summary>
    Private wsTempType(20) As wxAlarmTypes
    ''' <summary>
    ''' Index of the slot shown in the alarm fields; the fields are written back to this slot before
    ''' any switch, so it must always name the slot on screen.
    ''' </summary>
    Private wsLastType As Integer
    Private gfOwnerForm As frmWxPda
    ' End of variable declaration

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        'Setup client combobox
        For i = 1 To 100
            ' The list offers ids 1 to 100, but the text can still be typed freely, which is why
            ' cmdSave checks that it is numeric.
            cmbClientId.Items.Add(i.ToString)
        Next i

        'Load setting values
        txtTcpAddress.Text = gblTCPAddress
        txtTcpPort.Text = gblTCPPort.ToString
        txtTcpAddressBackup.Text = gblTCPAddressBackup
        txtTcpPortBackup.Text = gblTCPPortBackup.ToString
        cmbClientId.Text = gblClientId.ToString
        cmbFontSize.Text = gblFontSize.ToString
        chkWordWrap.Checked = gblWordWrap

        'Load array of alarm settings
        For i = 1 To 20
            wsTempType(i) = wxType(i)
        Next i

        'Populate alarm form with values
        wsLastType = 1
        ' Slot 1 is shown first, matching wsLastType set just above.
        txtType.Text = "1"
        txtWave.Text = wsTempType(1).atWave
        cmbStyle.Text = wsTempType(1).atStyle
        chkProductToWave.Checked = wsTempType(1).atAwipsWave
        lblFore.BackColor = Color.FromArgb(wsTempType(1).atColorFore)
        lblBack.BackColor = Color.FromArgb(wsTempType(1).atColorBack)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim ini As WxIni
        Dim i As Integer

        ' Nothing is saved until the numbers can be read, so the file and the globals stay whole.
        If Not (IsNumeric(txtTcpPort.Text) And IsNumeric(txtTcpPortBackup.Text) And _
            IsNumeric(cmbClientId.Text) And IsNumeric(cmbFontSize.Text)) Then
            MessageBox.Show("Tcp Port, Client Id and Font Size must be numbers.", "Settings")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'Populate array choosen alarm
        With wsTempType(wsLastType)
            ' The shown slot is otherwise stored only when the type changes, so without this block
            ' the edits to the last type viewed would be lost.
            .atWave = txtWave.Text
            .atStyle = cmbStyle.Text
            .atAwipsWave = chkProductToWave.Checked
            .atColorBack = lblBack.BackColor.ToArgb
            .atColorFore = lblFore.BackColor.ToArgb
        End With

        ini = New WxIni
        'Save to Settings file
        ini.SaveSetting("WxPda", "Settings", "TCPAddress", txtTcpAddress.Text)
        ini.SaveSetting("WxPda", "Settings", "TCPPort", txtTcpPort.Text)
        ini.SaveSetting("WxPda", "Settings", "TCPAddressBackup", txtTcpAddressBackup.Text)
        ini.SaveSetting("WxPda", "Settings", "TCPPortBackup", txtTcpPortBackup.Text)
        ini.SaveSetting("WxPda", "Settings", "ClientId", cmbClientId.Text.Trim)
        ini.SaveSetting("WxPda", "Settings", "FontSize", cmbFontSize.Text)
        ini.SaveSetting("WxPda", "Settings", "WordWrap", chkWordWrap.Checked.ToString)

        'Save alarm types to Settings file
        For i = 1 To 20
            wxType(i) = wsTempType(i)
            ' Each type becomes one pipe-joined line; for example wave "a.wav", style "x", PopUp
            ' True, OnTop False, fore -16777216, back -1 and AwipsWave True give
            ' "a.wav|x|True|False|-16777216|-1|True". Only the wave is trimmed, and this form
            ' never changes atPopUp or atOnTop, so they are saved as loaded.
            ini.SaveSetting("WxPda", "Settings", "Alarm Type " & i, _
                Trim(wxType(i).atWave) & "|" & _
                wxType(i).atStyle & "|" & _
                wxType(i).atPopUp.ToString & "|" & _
                wxType(i).atOnTop.ToString & "|" & _
                wxType(i).atColorFore.ToString & "|" & _
                wxType(i).atColorBack.ToString & "|" & _
                wxType(i).atAwipsWave.ToString)
        Next i

        'Set global settings
        wxCurrentAddress = String.Empty
        gblTCPAddress = txtTcpAddress.Text
        ' The IsNumeric check above keeps these conversions from throwing; CInt rounds a decimal
        ' entry, so "80.6" is stored in the global as 81 while the file keeps the typed text.
        gblTCPPort = CInt(txtTcpPort.Text)
        gblTCPAddressBackup = txtTcpAddressBackup.Text
        gblTCPPortBackup = CInt(txtTcpPortBackup.Text)
        gblClientId = CInt(cmbClientId.Text)
        gblFontSize = CSng(cmbFontSize.Text)
        gblWordWrap = chkWordWrap.Checked
        'Set form propertiies
        If gfOwnerForm Is Nothing = False Then
            gfOwnerForm.rtxtMessage.WordWrap = gblWordWrap
            ' The new font keeps the current name, takes the new size and resets the style to
            ' Regular.
            gfOwnerForm.rtxtMessage.Font = New System.Drawing.Font(gfOwnerForm.rtxtMessage.Font.Name, gblFontSize, System.Drawing.FontStyle.Regular)
        End If
        Cursor.Current = Cursors.Default
        Close()
    End Sub

    Private Sub txtType_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.ValueChanged
        'Populate array with present values
        With wsTempType(wsLastType)
            .atWave = txtWave.Text
            .atStyle = cmbStyle.Text
            .atAwipsWave = chkProductToWave.Checked
            .atColorBack = lblBack.BackColor.ToArgb
            .atColorFore = lblFore.BackColor.ToArgb
        End With

        'Store newest selection and key vars
        wsLastType = CInt(txtType.Value)
        ' wsLastType was changed only after the old slot was stored; reading the new slot first
        ' would overwrite it with the previous type's screen values.
        With wsTempType(wsLastType)
            txtWave.Text = .atWave
            cmbStyle.Text = .atStyle
            chkProductToWave.Checked = .atAwipsWave
            lblBack.BackColor = Color.FromArgb(.atColorBack)
            lblFore.BackColor = Color.FromArgb(.atColorFore)
        End With
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim ofdlgOpen As System.Windows.Forms.OpenFileDialog
        Dim oResult As DialogResult

        'Check and Create sounds folder
        If File.Exists(Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & "\Sounds\") = False Then
            ' The folder beside the running assembly is created so the dialog's initial directory
            ' exists.
            Directory.CreateDirectory(Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & "\Sounds\")
        End If

        'Display Windows open dialog
        ofdlgOpen = New System.Windows.Forms.OpenFileDialog
        With ofdlgOpen
            .Filter = "(Wave *.wav)|*.wav|(All *.*)|*.*"
            .FileName = ""
            ' The Sounds folder sits beside the running assembly, from its Location path.
            .InitialDirectory = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & _
                "\Sounds\"
            oResult = .ShowDialog
        End With

        'Set sound text box 
        If oResult = DialogResult.OK And File.Exists(ofdlgOpen.FileName) Then
            ' The path is taken only when the dialog returns OK and the chosen file exists.
            txtWave.Text = ofdlgOpen.FileName
        End If
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        'Check for file. If it exists then play
        If txtWave.Text.Length > 0 Then
            ' The text is played as a file name without waiting for the sound to finish; only an
            ' empty path is skipped here.
            Call PlaySound(txtWave.Text, IntPtr.Zero, SND_ASYNC Or SND_FILENAME)
        End If
    End Sub

    Private Sub cmdColorFore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColorFore.Click
        'Process the color dialog box
        ColorDialog.Color = lblFore.BackColor
        ColorDialog.AllowFullOpen = True
        ColorDialog.FullOpen = False
        ColorDialog.AnyColor = True
        ColorDialog.ShowDialog()

        'Save the new selection
        lblFore.BackColor = ColorDialog.Color
    End Sub

    Private Sub cmdColorBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColorBack.Click
        'Process the color dialog box
        ColorDialog.Color = lblBack.BackColor
        ColorDialog.AllowFullOpen = True
        ColorDialog.FullOpen = False
        ColorDialog.AnyColor = True
        ColorDialog.ShowDialog()

        'Save the new selection
        lblBack.BackColor = ColorDialog.Color
    End Sub

    ''' <summary>
    ''' One handler serves all four connection fields, showing SIP on focus; the handler below hides
    ''' it again when any of them loses focus.
    ''' </summary>
    Private Sub txtTcpAddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTcpAddressBackup.GotFocus, txtTcpPortBackup.GotFocus, txtTcpAddress.GotFocus, txtTcpPort.GotFocus
        Call SIP.Show()
    End Sub
    Private Sub txtTcpAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTcpAddressBackup.LostFocus, txtTcpPortBackup.LostFocus, txtTcpAddress.LostFocus, txtTcpPort.LostFocus
        Call SIP.Hide()
    End Sub
End Class
