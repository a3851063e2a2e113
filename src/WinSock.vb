''' <summary>
''' The connection to the weather server, over a TcpClient. Text goes both ways as ISO-8859-1, so
''' that "ÿ" is the single byte 255.
''' </summary>
Public Class WinSock

    Private ocClient As System.Net.Sockets.TcpClient
    Private Shared ReadOnly oLatin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

    Public Sub Connect(ByVal Host As String, ByVal Port As Integer)
        Close()
        ocClient = New System.Net.Sockets.TcpClient
        ocClient.Connect(Host, Port)
    End Sub

    Public Sub Close()
        If ocClient IsNot Nothing Then ocClient.Close()
        ocClient = Nothing
    End Sub

    Public ReadOnly Property Connected() As Boolean
        Get
            Return ocClient IsNot Nothing AndAlso ocClient.Connected
        End Get
    End Property

    Public Sub SendData(ByVal Data As String)
        Dim bData() As Byte = oLatin1.GetBytes(Data)
        ocClient.GetStream.Write(bData, 0, bData.Length)
    End Sub

    ''' <summary>What has arrived so far, without waiting; "" when nothing has.</summary>
    Public Function GetData() As String
        Dim sData As String = String.Empty
        Dim bBuffer(4095) As Byte
        Dim iRead As Integer
        Do While Connected AndAlso ocClient.Client.Poll(0, System.Net.Sockets.SelectMode.SelectRead)
            Try
                iRead = ocClient.Client.Receive(bBuffer)
            Catch ex As System.Net.Sockets.SocketException
                iRead = 0
            End Try
            ' Readable with nothing to read: the server has closed the connection.
            If iRead = 0 Then Close()
            sData &= oLatin1.GetString(bBuffer, 0, iRead)
        Loop
        Return sData
    End Function

End Class
