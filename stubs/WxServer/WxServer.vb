' Stand-in for the weather product server, which can't be had here. WxServer.exe PORT FOLDER listens
' on 127.0.0.1:PORT. FOLDER holds one file a product, CODE.txt: a header line (CODE, or
' CODE|Description|Counties|yyyy-MM-dd HH:mm for an alarm), then the text. On "P" & CODE & "ÿ" it
' sends that file to the client that asked; every second it sends each file added or changed in
' FOLDER to every connected client. Each message ends in "ÿ", and text goes as ISO-8859-1.

Module WxServer

    Private ReadOnly oLatin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")

    Sub Main(ByVal args() As String)
        Dim oListener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        Dim sFolder As String = args(1)
        ' Each client, with what it has sent that does not yet end in ÿ
        Dim oClients As New Dictionary(Of TcpClient, String)
        Dim oSeen As New Dictionary(Of String, DateTime)
        Dim dLastLook As DateTime = DateTime.MinValue

        oListener.Start()
        Console.WriteLine("WxServer on 127.0.0.1:" & args(0) & ", products in " & Path.GetFullPath(sFolder))
        Changed(sFolder, oSeen)
        Do
            Do While oListener.Pending
                oClients.Add(oListener.AcceptTcpClient, String.Empty)
                Console.WriteLine("client connected")
            Loop
            For Each oClient As TcpClient In oClients.Keys.ToList
                Dim sReceived As String = Receive(oClient)
                If sReceived Is Nothing Then
                    oClients.Remove(oClient)
                    Continue For
                End If
                Dim sRequests As String = oClients(oClient) & sReceived
                Dim iEnd As Integer = sRequests.IndexOf("ÿ"c)
                Do While iEnd >= 0
                    Dim sCode As String = sRequests.Substring(0, iEnd).Substring(1)
                    Dim sFile As String = Path.Combine(sFolder, sCode & ".txt")
                    If sRequests.StartsWith("P") AndAlso File.Exists(sFile) Then
                        Send(oClient, sFile)
                    Else
                        Console.WriteLine("no product " & sCode)
                    End If
                    sRequests = sRequests.Substring(iEnd + 1)
                    iEnd = sRequests.IndexOf("ÿ"c)
                Loop
                oClients(oClient) = sRequests
            Next
            If (DateTime.Now - dLastLook).TotalSeconds >= 1 Then
                dLastLook = DateTime.Now
                For Each sFile As String In Changed(sFolder, oSeen)
                    For Each oClient As TcpClient In oClients.Keys
                        Send(oClient, sFile)
                    Next
                Next
            End If
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>The files added or changed since the last look.</summary>
    Private Function Changed(ByVal sFolder As String, ByVal oSeen As Dictionary(Of String, DateTime)) As List(Of String)
        Dim oChanged As New List(Of String)
        For Each sFile As String In Directory.GetFiles(sFolder, "*.txt")
            Dim dWritten As DateTime = File.GetLastWriteTimeUtc(sFile)
            If Not oSeen.ContainsKey(sFile) OrElse oSeen(sFile) <> dWritten Then oChanged.Add(sFile)
            oSeen(sFile) = dWritten
        Next
        Return oChanged
    End Function

    ''' <summary>What the client has sent so far; Nothing, and the client closed, once it has gone.</summary>
    Private Function Receive(ByVal oClient As TcpClient) As String
        Dim bBuffer(4095) As Byte
        Dim iRead As Integer
        Dim sData As String = String.Empty
        Try
            Do While oClient.Client.Poll(0, SelectMode.SelectRead)
                iRead = oClient.Client.Receive(bBuffer)
                ' Readable with nothing to read: the client has gone.
                If iRead = 0 Then Exit Try
                sData &= oLatin1.GetString(bBuffer, 0, iRead)
            Loop
            Return sData
        Catch ex As SocketException
        End Try
        Console.WriteLine("client gone")
        oClient.Close()
        Return Nothing
    End Function

    ''' <summary>Sends a product file, with CR LF line ends and the closing ÿ.</summary>
    Private Sub Send(ByVal oClient As TcpClient, ByVal sFile As String)
        Dim bData() As Byte = oLatin1.GetBytes(File.ReadAllText(sFile).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf) & "ÿ")
        Try
            oClient.GetStream.Write(bData, 0, bData.Length)
            Console.WriteLine("sent " & Path.GetFileName(sFile))
        Catch ex As IOException
            ' A client gone since its last read; the next read drops it.
        End Try
    End Sub

End Module
