Module modGlobals

    'Settings, read by Main and written by frmSettings
    Public gblTCPAddress As String
    Public gblTCPPort As Integer
    Public gblTCPAddressBackup As String
    Public gblTCPPortBackup As Integer
    Public gblClientId As Integer
    Public gblFontSize As Single
    Public gblWordWrap As Boolean

    ''' <summary>Alarm types in slots 1 to 20; slot 0 is never used.</summary>
    Public wxType(20) As wxAlarmTypes
    Public wxAlarms As New List(Of wxAlarm)
    ''' <summary>Product codes, newest first, each once.</summary>
    Public wxRecentProduct As New List(Of String)
    ''' <summary>The address connected to now; empty means (re)connect.</summary>
    Public wxCurrentAddress As String = String.Empty

    Public gfMainForm As frmWxPda
    Public gfRequest As frmRequest

    Public Structure wxAlarmTypes
        Dim atWave As String
        Dim atStyle As String
        Dim atPopUp As Boolean
        Dim atOnTop As Boolean
        Dim atColorFore As Integer
        Dim atColorBack As Integer
        Dim atAwipsWave As Boolean
    End Structure

    Public Const SND_ASYNC As Integer = &H1
    Public Const SND_FILENAME As Integer = &H20000

    ''' <summary>
    ''' Plays a wave file, as the Windows call of this name does, with System.Media.SoundPlayer; it
    ''' does not wait for the end when SND_ASYNC is set.
    ''' </summary>
    Public Function PlaySound(ByVal pszSound As String, ByVal hmod As IntPtr, ByVal fdwSound As Integer) As Boolean
        Try
            Dim oPlayer As New System.Media.SoundPlayer(pszSound)
            If (fdwSound And SND_ASYNC) <> 0 Then oPlayer.Play() Else oPlayer.PlaySync()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub Main()
        LoadSettings()
        gfMainForm = New frmWxPda
        Application.Run(gfMainForm)
    End Sub

    ''' <summary>Reads back what frmSettings.cmdSave_Click writes, with defaults for missing keys.</summary>
    Public Sub LoadSettings()
        Dim ini As New WxIni
        Dim sFields() As String
        Dim i As Integer

        gblTCPAddress = ini.GetSetting("WxPda", "Settings", "TCPAddress", "")
        gblTCPPort = CInt(ini.GetSetting("WxPda", "Settings", "TCPPort", "0"))
        gblTCPAddressBackup = ini.GetSetting("WxPda", "Settings", "TCPAddressBackup", "")
        gblTCPPortBackup = CInt(ini.GetSetting("WxPda", "Settings", "TCPPortBackup", "0"))
        gblClientId = CInt(ini.GetSetting("WxPda", "Settings", "ClientId", "1"))
        gblFontSize = CSng(ini.GetSetting("WxPda", "Settings", "FontSize", "8"))
        gblWordWrap = CBool(ini.GetSetting("WxPda", "Settings", "WordWrap", "False"))

        For i = 1 To 20
            ' The seven fields that cmdSave_Click writes: wave|style|popup|ontop|fore|back|awipswave
            sFields = ini.GetSetting("WxPda", "Settings", "Alarm Type " & i, "|Once|False|False|-16777216|-1|False").Split("|"c)
            With wxType(i)
                .atWave = sFields(0)
                .atStyle = sFields(1)
                .atPopUp = CBool(sFields(2))
                .atOnTop = CBool(sFields(3))
                .atColorFore = CInt(sFields(4))
                .atColorBack = CInt(sFields(5))
                .atAwipsWave = CBool(sFields(6))
            End With
        Next i
    End Sub

End Module
