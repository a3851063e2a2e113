Public Class frmWxPda

    Public WinSock As New WinSock
    ' What has arrived of a message whose closing ÿ has not come yet
    Private msReceived As String = String.Empty

    Private Sub frmWxPda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rtxtMessage.WordWrap = gblWordWrap
        ' Only the size comes from gblFontSize; the designer's font face is kept.
        rtxtMessage.Font = New System.Drawing.Font(rtxtMessage.Font.Name, gblFontSize, Drawing.FontStyle.Regular)
        timConnect.Enabled = True
        timReceive.Enabled = True
    End Sub

    Private Sub frmWxPda_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        timConnect.Enabled = False
        timReceive.Enabled = False
    End Sub

    Private Sub mnuRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRequest.Click
        If gfRequest Is Nothing Then
            gfRequest = New frmRequest
            gfRequest.Show()
        Else
            gfRequest.BringToFront()
        End If
    End Sub

    Private Sub mnuAlarms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlarms.Click
        Dim ofForm As New frmAlarms
        ofForm.ShowDialog()
        ofForm.Dispose()
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        Dim ofForm As New frmSettings
        ofForm.MyOwner = Me
        ofForm.ShowDialog()
        ofForm.Dispose()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        WinSock.Close()
        Me.Close()
    End Sub

    Private Sub timConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timConnect.Tick
        If wxCurrentAddress = "" OrElse Not WinSock.Connected Then
            wxCurrentAddress = String.Empty
            msReceived = String.Empty
            ' Connect closes the socket first; the backup is tried when the primary does not answer.
            Try
                WinSock.Connect(gblTCPAddress, gblTCPPort)
                wxCurrentAddress = gblTCPAddress
            Catch ex As Exception
                Try
                    WinSock.Connect(gblTCPAddressBackup, gblTCPPortBackup)
                    wxCurrentAddress = gblTCPAddressBackup
                Catch exBackup As Exception
                End Try
            End Try
        End If
    End Sub

    Private Sub timReceive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timReceive.Tick
        Dim iEnd As Integer
        msReceived &= WinSock.GetData
        iEnd = msReceived.IndexOf("ÿ"c)
        Do While iEnd >= 0
            ShowMessage(msReceived.Substring(0, iEnd))
            msReceived = msReceived.Substring(iEnd + 1)
            iEnd = msReceived.IndexOf("ÿ"c)
        Loop
    End Sub

    ''' <summary>
    ''' One message: a header line, CODE or CODE|Description|Counties|Expires for an alarm, then the
    ''' text.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String)
        Dim iHeaderEnd As Integer = sMessage.IndexOf(vbCrLf)
        If iHeaderEnd < 0 Then iHeaderEnd = sMessage.Length
        Dim sHeader() As String = sMessage.Substring(0, iHeaderEnd).Split("|"c)
        Dim sText As String = sMessage.Substring(Math.Min(iHeaderEnd + 2, sMessage.Length))
        Dim oAlarm As wxAlarm

        wxRecentProduct.Remove(sHeader(0))
        wxRecentProduct.Insert(0, sHeader(0))
        rtxtMessage.Text = sText
        If sHeader.Length = 4 Then
            oAlarm = New wxAlarm
            oAlarm.gaDescription = sHeader(1)
            oAlarm.gaCounties = sHeader(2)
            oAlarm.gaExpires = DateTime.ParseExact(sHeader(3), "yyyy-MM-dd HH:mm", Globalization.CultureInfo.InvariantCulture)
            oAlarm.aaText = sText
            wxAlarms.Add(oAlarm)
        End If
        If gfRequest IsNot Nothing AndAlso gfRequest.txtProduct.Text.Trim.ToUpper = sHeader(0) Then
            gfRequest.txtBox.Text = sText
        End If
    End Sub

End Class
