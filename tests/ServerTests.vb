''' <summary>The main form connected to a TcpListener on 127.0.0.1 that plays the server.</summary>
Public Class ServerTests
    Implements IDisposable

    Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)
    Private Server As TcpClient

    Public Sub New()
        LoadSettings()
        wxRecentProduct.Clear()
        wxAlarms.Clear()
        wxCurrentAddress = String.Empty
        Listener.Start()
        gblTCPAddress = "127.0.0.1"
        gblTCPPort = CType(Listener.LocalEndpoint, IPEndPoint).Port
        gfMainForm = New frmWxPda
        gfMainForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If gfRequest IsNot Nothing Then gfRequest.mnuExit.PerformClick()
        gfMainForm.mnuExit.PerformClick()
        Listener.Stop()
    End Sub

    ''' <summary>Runs the forms' timers until bDone, for ten seconds at most.</summary>
    Private Sub Pump(ByVal bDone As Func(Of Boolean))
        Dim dUntil As DateTime = DateTime.Now.AddSeconds(10)
        Do Until bDone()
            Assert.True(DateTime.Now < dUntil, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub AcceptTheMainForm()
        Pump(Function() Listener.Pending)
        Server = Listener.AcceptTcpClient
        Pump(Function() gfMainForm.WinSock.Connected AndAlso wxCurrentAddress <> "")
    End Sub

    Private Function Latin1(ByVal sText As String) As Byte()
        Return Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(sText)
    End Function

    Private Function Received(ByVal iCount As Integer) As Byte()
        Dim bData(iCount - 1) As Byte
        Dim iRead As Integer
        Server.ReceiveTimeout = 10000
        Do While iRead < iCount
            iRead += Server.GetStream.Read(bData, iRead, iCount - iRead)
        Loop
        Return bData
    End Function

    Private Sub Send(ByVal sText As String)
        Server.GetStream.Write(Latin1(sText), 0, sText.Length)
    End Sub

    <Fact>
    Public Sub RequestAndRecentSendTheCodeAndByte255()
        AcceptTheMainForm()
        gfMainForm.mnuRequest.PerformClick()
        gfRequest.txtProduct.Text = " zfpoax "
        gfRequest.cmdRequest.PerformClick()
        Assert.Equal(Latin1("PZFPOAXÿ"), Received(8))

        wxRecentProduct.Add("TORFWD")
        Dim picker As New Timer With {.Interval = 50}
        AddHandler picker.Tick, Sub()
                                    Dim recent As frmRecent = Application.OpenForms.OfType(Of frmRecent).FirstOrDefault
                                    If recent IsNot Nothing Then picker.Stop() : recent.lstRecent.SelectedIndex = 0
                                End Sub
        picker.Start()
        gfRequest.mnuRecent.PerformClick()
        Assert.Equal(Latin1("PTORFWDÿ"), Received(8))
    End Sub

    <Fact>
    Public Sub MessagesSplitAcrossReadsReachTheFormsAndLists()
        AcceptTheMainForm()
        gfMainForm.mnuRequest.PerformClick()
        gfRequest.txtProduct.Text = "zfpoax"
        Send("ZFPOAX" & vbCrLf & "Zone forecast.ÿTORFWD|Tornado Warning|Oakland, Macomb|2026-12-15 18:30" & vbCrLf & "Torn")
        Pump(Function() gfRequest.txtBox.Text = "Zone forecast.")
        Send("ado warning.ÿ")
        Pump(Function() wxAlarms.Count = 1)

        Assert.Equal("Tornado warning.", gfMainForm.rtxtMessage.Text)
        Assert.Equal({"TORFWD", "ZFPOAX"}, wxRecentProduct)
        Assert.Equal("Tornado Warning", wxAlarms(0).gaDescription)
        Assert.Equal("Oakland, Macomb", wxAlarms(0).gaCounties)
        Assert.Equal(New DateTime(2026, 12, 15, 18, 30, 0), wxAlarms(0).gaExpires)
        Assert.Equal("Tornado warning.", wxAlarms(0).aaText)
        Assert.Equal("Zone forecast.", gfRequest.txtBox.Text)

        Send("ZFPOAX" & vbCrLf & "Updated.ÿ")
        Pump(Function() gfRequest.txtBox.Text = "Updated.")
        Assert.Equal({"ZFPOAX", "TORFWD"}, wxRecentProduct)
    End Sub

    <Fact>
    Public Sub ConnectsToTheBackupAndAgainOnceTheServerCloses()
        Dim closedPort As New TcpListener(IPAddress.Loopback, 0)
        closedPort.Start()
        gblTCPPortBackup = gblTCPPort
        gblTCPAddressBackup = "localhost"
        gblTCPPort = CType(closedPort.LocalEndpoint, IPEndPoint).Port
        closedPort.Stop()
        AcceptTheMainForm()
        Assert.Equal("localhost", wxCurrentAddress)

        Server.Close()
        Threading.Thread.Sleep(200)
        Assert.Equal("", gfMainForm.WinSock.GetData)
        Assert.False(gfMainForm.WinSock.Connected)
        AcceptTheMainForm()
    End Sub

End Class
