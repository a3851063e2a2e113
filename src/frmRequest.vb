''' <summary>
''' Form for requesting a product by name, either typed in or chosen from the recent-products
''' dialog. Either way it sends "P", then the trimmed upper-case name, then a "ÿ" character through
''' the main form's WinSock connection. When that connection is down, it shows a message in txtBox
''' instead.
''' </summary>
Public Class frmRequest

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
        gfRequest = Nothing
    End Sub

    Private Sub cmdRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRequest.Click
        ' The length check runs on the untrimmed text. Input of "  " therefore passes, trims to an
        ' empty name and sends just "Pÿ".
        If txtProduct.Text.Length > 0 Then
            txtBox.Text = "Requesting " & txtProduct.Text
            If gfMainForm.WinSock.Connected Then
                gfMainForm.WinSock.SendData("P" & txtProduct.Text.Trim.ToUpper & "ÿ")
            Else
                txtBox.Text = "You are not connected to the Weather Message server."
            End If
        End If
    End Sub

    Private Sub mnuRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent.Click
        Dim ofForm As New frmRecent
        ofForm.ShowDialog()
        ' The length is zero when the dialog was left with its exit button, so nothing is sent in
        ' that case.
        If ofForm.SelectedProduct.Length > 0 Then
            txtProduct.Text = ofForm.SelectedProduct
            If gfMainForm.WinSock.Connected Then
                gfMainForm.WinSock.SendData("P" & ofForm.SelectedProduct.Trim.ToUpper & "ÿ")
            Else
                txtBox.Text = "You are not connected to the Weather Message server."
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its selection has been read.
        ofForm.Dispose()
    End Sub

    Private Sub frmRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtBox.WordWrap = gblWordWrap
        ' The font keeps the text box's current face but takes the global size and Regular style.
        txtBox.Font = New System.Drawing.Font(txtBox.Font.Name, gblFontSize, Drawing.FontStyle.Regular)
    End Sub

    Private Sub txtProduct_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProduct.GotFocus
        ' The soft input panel is shown while the product box has focus and hidden again when
        ' focus leaves it.
        OpenNETCF.WindowsCE.Forms.SIP.Show()
    End Sub

    Private Sub txtProduct_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProduct.LostFocus
        OpenNETCF.WindowsCE.Forms.SIP.Hide()
    End Sub
End Class
