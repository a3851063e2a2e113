<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The forms as the program joins them, with no server.</summary>
Public Class FormTests

    Public Shared ReadOnly IniFile As String = Path.Combine(Path.GetDirectoryName(GetType(WxIni).Assembly.Location), "WxPda.ini")

    Public Sub New()
        ' The forms read the settings that the start has read.
        LoadSettings()
    End Sub

    <Fact>
    Public Sub SettingsSaveReachesGlobalsIniAndOwnerAndTheStartReadsThemBack()
        File.Delete(IniFile)
        LoadSettings()
        Dim owner As New frmWxPda
        Dim form As New frmSettings
        form.MyOwner = owner
        form.Show()
        form.txtTcpAddress.Text = "primary.test"
        form.txtTcpPort.Text = "5001"
        form.txtTcpAddressBackup.Text = "backup.test"
        form.txtTcpPortBackup.Text = "5002"
        form.cmbClientId.Text = "7"
        form.cmbFontSize.Text = "9.5"
        form.chkWordWrap.Checked = True
        form.txtWave.Text = "a.wav"
        form.lblFore.BackColor = Color.Red
        form.txtType.Value = 2
        form.txtWave.Text = "b.wav"
        form.cmbStyle.Text = "1 Minute"
        form.chkProductToWave.Checked = True
        form.cmdSave.PerformClick()

        Assert.Equal("a.wav", wxType(1).atWave)
        Assert.Equal(Color.Red.ToArgb, wxType(1).atColorFore)
        Assert.Equal("b.wav", wxType(2).atWave)
        Assert.Contains("Alarm Type 2=b.wav|1 Minute|False|False|-16777216|-1|True", File.ReadAllLines(IniFile))
        Assert.True(owner.rtxtMessage.WordWrap)
        Assert.Equal(9.5F, owner.rtxtMessage.Font.Size)

        gblTCPAddress = "" : gblTCPPortBackup = 0 : gblClientId = 0 : gblFontSize = 0 : gblWordWrap = False
        wxType(1) = Nothing : wxType(2) = Nothing
        LoadSettings()
        Assert.Equal("primary.test", gblTCPAddress)
        Assert.Equal(5002, gblTCPPortBackup)
        Assert.Equal(7, gblClientId)
        Assert.Equal(9.5F, gblFontSize)
        Assert.True(gblWordWrap)
        Assert.Equal(Color.Red.ToArgb, wxType(1).atColorFore)
        Assert.Equal("1 Minute", wxType(2).atStyle)
        Assert.True(wxType(2).atAwipsWave)
        owner.Dispose()
    End Sub

    <Fact>
    Public Sub SettingsSaveWithAPortThatIsNotANumberLeavesTheFileAndTheGlobalsAsTheyWere()
        File.Delete(IniFile)
        LoadSettings()
        Dim form As New frmSettings
        form.Show()
        form.txtTcpAddress.Text = "primary.test"
        form.txtTcpPort.Text = "abc"
        ' Save's notice is a modal box, the last form opened; a timer closes it.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form).Last.Close()
        form.cmdSave.PerformClick()
        closer.Dispose()
        Assert.False(File.Exists(IniFile))
        Assert.Equal("", gblTCPAddress)
        Assert.True(form.Visible)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub SettingsExitAfterEditsLeavesAlarmTypesAsTheyWere()
        Dim before As wxAlarmTypes = wxType(1)
        Dim form As New frmSettings
        form.Show()
        form.txtWave.Text = "edited.wav"
        form.txtType.Value = 2
        form.cmdExit.PerformClick()
        Assert.Equal(before, wxType(1))
    End Sub

    <Fact>
    Public Sub RecentListsProductsAndGivesThePickedOne()
        wxRecentProduct.Clear()
        wxRecentProduct.AddRange({"ZFPOAX", "TORFWD"})
        Dim form As New frmRecent
        form.Show()
        Assert.Equal(New Object() {"ZFPOAX", "TORFWD"}, form.lstRecent.Items.Cast(Of Object).ToArray)
        form.lstRecent.SelectedIndex = 1
        Assert.Equal("TORFWD", form.SelectedProduct)

        form = New frmRecent
        form.Show()
        form.cmdExit.PerformClick()
        Assert.Equal("", form.SelectedProduct)
    End Sub

    <Fact>
    Public Sub AlarmsGridShowsAlarmsAndTimeLeft()
        wxAlarms.Clear()
        wxAlarms.Add(New wxAlarm With {.gaDescription = "Tornado Warning", .gaCounties = "Oakland", .gaExpires = DateTime.Now.AddHours(-1)})
        wxAlarms.Add(New wxAlarm With {.gaDescription = "Flood Watch", .gaCounties = "Macomb", .gaExpires = DateTime.Now.AddMinutes(90.5)})
        Dim form As New frmAlarms
        form.Show()
        Assert.Equal("Tornado Warning", form.grdAlarms(0, 0))
        Assert.Equal("Macomb", form.grdAlarms(1, 1))
        Assert.Equal("0:00", wxAlarms(0).gaTimeLeft)
        Assert.Equal("1:30", wxAlarms(1).gaTimeLeft)
        form.cmdExit.PerformClick()
    End Sub

    <Fact>
    Public Sub RequestWithoutConnectionShowsTheNoticeAndAnEmptyCodeChangesNothing()
        gfMainForm = New frmWxPda
        Dim form As New frmRequest
        form.Show()
        form.txtProduct.Text = "zfpoax"
        form.cmdRequest.PerformClick()
        Assert.Equal("You are not connected to the Weather Message server.", form.txtBox.Text)
        form.txtProduct.Text = ""
        form.txtBox.Text = "as it was"
        form.cmdRequest.PerformClick()
        Assert.Equal("as it was", form.txtBox.Text)
        form.mnuExit.PerformClick()
    End Sub

    <Fact>
    Public Sub IniKeepsOneLineAKeyAndGivesTheDefaultForAMissingKey()
        Dim ini As New WxIni
        Dim sTestFile As String = Path.Combine(Path.GetDirectoryName(IniFile), "WxIniTest.ini")
        File.Delete(sTestFile)
        ini.SaveSetting("WxIniTest", "Settings", "TCPPort", "1")
        ini.SaveSetting("WxIniTest", "Other", "TCPPort", "3")
        ini.SaveSetting("WxIniTest", "Settings", "TCPPort", "2")
        Assert.Equal({"[Settings]", "TCPPort=2", "[Other]", "TCPPort=3"}, File.ReadAllLines(sTestFile))
        Assert.Equal("2", ini.GetSetting("WxIniTest", "Settings", "TCPPort", "0"))
        Assert.Equal("default", ini.GetSetting("WxIniTest", "Settings", "ClientId", "default"))
    End Sub

End Class
