Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class NetworkClassTests

    ''' <summary>
    ''' Port 0 lets the system pick a free port. The listener is stopped at once so that the server
    ''' under test can bind that port.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ' Sends sText to the server, then returns what GetStreamData hands over once it holds sText.
    Private Shared Function SendToServer(ByVal server As CTCPServer, ByVal sText As String) As String
        ' Polls up to 100 times, 20 ms apart, and returns the last data seen even if it never
        ' matched, so a failing assert shows what did arrive. Write uses sText.Length as the byte
        ' count, which matches only because the text is ASCII.
        Dim sData As String = ""
        Using client As New TcpClient("127.0.0.1", server.ListenPortNumber)
            client.GetStream().Write(Encoding.ASCII.GetBytes(sText), 0, sText.Length)
        End Using
        For i As Integer = 1 To 100
            server.GetStreamData(sData)
            If sData = sText Then Exit For
            Thread.Sleep(20)
        Next
        Return sData
    End Function

    <Fact>
    Public Sub TCPServer_HandsOverWhatAClientSent()
        Dim server As New CTCPServer
        server.IP_Address = "127.0.0.1"
        server.ListenPortNumber = FreePort()
        Assert.Equal(CMsgInfo.SUCCESS, server.ServerStart())

        ' A client that resets its connection leaves the server listening.
        Dim reset As New TcpClient("127.0.0.1", server.ListenPortNumber)
        ' A zero-second linger makes Close reset the connection instead of ending it gracefully.
        reset.Client.LingerState = New LingerOption(True, 0)
        reset.Client.Close()
        Assert.Equal("hello", SendToServer(server, "hello"))
        server.ServerStop()

        ' The server has to start again after ServerStop, on the same port as before.
        Assert.Equal(CMsgInfo.SUCCESS, server.ServerStart())
        Assert.Equal("again", SendToServer(server, "again"))
        server.ServerStop()
    End Sub

    <Fact>
    Public Sub TestBroadcast_ReachesItsOwnSocket()
        Dim output As New StringWriter
        Dim oldOut As TextWriter = Console.Out
        FAT810_App.My.MySettings.Default("TestBroadcastIP") = "127.0.0.1"
        ' Console output is captured because the only failure signal checked is the word Error in
        ' it. Finally restores the real writer even if the wait throws.
        Console.SetOut(output)
        Try
            ' Running on a task with a 5 s wait turns a hang in TestBroadcast into a failed assert
            ' instead of a stuck run.
            Assert.True(Threading.Tasks.Task.Run(AddressOf CNet.TestBroadcast).Wait(5000))
        Finally
            Console.SetOut(oldOut)
        End Try
        Assert.DoesNotContain("Error", output.ToString())
    End Sub

    Public Class WithDevice
        Inherits StandIns

        <Fact>
        Public Sub TCPClient2_KeepsTheConnection_UntilCloseConnect()
            ' Nothing listens on 1009, so the constructor's connect throws a SocketException or a
            ' subclass of it.
            Dim ex As Exception = Record.Exception(Function() New CTCPClient2("127.0.0.2", "1009"))
            Assert.IsAssignableFrom(Of SocketException)(ex)

            Dim tcp As New CTCPClient2("127.0.0.2", "1001")
            Dim sReply As String = ""
            tcp.SendData = Chr(2) & "C" & Chr(3)
            For i As Integer = 1 To 100
                sReply &= tcp.ReceiveData
                If sReply.Length > 0 Then Exit For
                Thread.Sleep(20)
            Next
            Assert.Equal(Chr(6), sReply)

            tcp.CloseConnect()
            tcp.SendData = Chr(2) & "C" & Chr(3)
            Thread.Sleep(100)
            ' After CloseConnect the assigned frame is still in SendData 100 ms later, which the
            ' test takes as proof that nothing sent it.
            Assert.Equal(Chr(2) & "C" & Chr(3), tcp.SendData)

            ' Once the server closes the connection, both loops end and nothing more is sent.
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            tcp = New CTCPClient2("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port.ToString())
            listener.AcceptTcpClient().Close()
            listener.Stop()
            Thread.Sleep(100)
            tcp.SendData = "X"
            Thread.Sleep(100)
            Assert.Equal("X", tcp.SendData)
            tcp.CloseConnect()
        End Sub
    End Class
End Class
