''' <summary>
''' One active alarm. Properties, because the DataGrid of frmAlarms binds to properties only.
''' </summary>
Public Class wxAlarm

    Public Property gaDescription As String
    Public Property gaCounties As String
    Public Property gaExpires As DateTime
    ''' <summary>The alarm's whole text, for frmText.</summary>
    Public Property aaText As String

    ''' <summary>Time from now to gaExpires as h:mm, 0:00 once passed.</summary>
    Public ReadOnly Property gaTimeLeft() As String
        Get
            Dim tsLeft As TimeSpan = gaExpires - DateTime.Now
            If tsLeft < TimeSpan.Zero Then tsLeft = TimeSpan.Zero
            Return Int(tsLeft.TotalHours).ToString & ":" & tsLeft.Minutes.ToString("00")
        End Get
    End Property

End Class
