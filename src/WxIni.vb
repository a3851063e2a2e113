''' <summary>
''' Settings in a plain INI file, AppName &amp; ".ini" in the folder of the running program, with the
''' argument order of VB's own SaveSetting and GetSetting.
''' </summary>
Public Class WxIni

    Public Function GetSetting(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
        Dim sLines As List(Of String) = ReadLines(AppName)
        Dim iLine As Integer = FindKey(sLines, Section, Key, Nothing)
        If iLine < 0 Then Return [Default]
        Return sLines(iLine).Substring(sLines(iLine).IndexOf("="c) + 1)
    End Function

    Public Sub SaveSetting(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal Setting As String)
        Dim sLines As List(Of String) = ReadLines(AppName)
        Dim iEnd As Integer
        Dim iLine As Integer = FindKey(sLines, Section, Key, iEnd)
        If iLine >= 0 Then
            sLines(iLine) = Key & "=" & Setting
        Else
            If iEnd < 0 Then
                sLines.Add("[" & Section & "]")
                iEnd = sLines.Count
            End If
            sLines.Insert(iEnd, Key & "=" & Setting)
        End If
        System.IO.File.WriteAllLines(IniFile(AppName), sLines.ToArray)
    End Sub

    Private Function IniFile(ByVal AppName As String) As String
        Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), AppName & ".ini")
    End Function

    Private Function ReadLines(ByVal AppName As String) As List(Of String)
        Dim sFile As String = IniFile(AppName)
        If Not System.IO.File.Exists(sFile) Then Return New List(Of String)
        Return New List(Of String)(System.IO.File.ReadAllLines(sFile))
    End Function

    ''' <summary>
    ''' Returns the line of Key in Section, or -1. iEnd is the line after the Section's last
    ''' key, or -1 when there is no such Section.
    ''' </summary>
    Private Function FindKey(ByVal sLines As List(Of String), ByVal Section As String, ByVal Key As String, ByRef iEnd As Integer) As Integer
        Dim bInSection As Boolean
        Dim i As Integer
        iEnd = -1
        For i = 0 To sLines.Count - 1
            If sLines(i).StartsWith("[") Then
                bInSection = (sLines(i).Trim = "[" & Section & "]")
                If bInSection Then iEnd = i + 1
            ElseIf bInSection Then
                If sLines(i).StartsWith(Key & "=") Then Return i
                If sLines(i).Trim.Length > 0 Then iEnd = i + 1
            End If
        Next i
        Return -1
    End Function

End Class
