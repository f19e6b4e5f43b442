' FAT810 device stand-in: a plain replacement for a FAT810 network terminal, which these machines
' lack. It answers FAT810App's UDP and TCP requests from its own state and writes each request and
' its LCD contents to standard output.
' Arguments: <IP address> <TCP port> <MAC, six hex pairs joined by "-"> <device name>
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class FAT810Device
    Private Const UDP_PORT As Integer = 65535
    Private Const STX As Byte = &H2
    Private Const ETX As Byte = &H3
    Private Const ACK As Byte = &H6
    Private Const NAK As Byte = &H15
    Private Shared ReadOnly CP437 As Encoding = Encoding.GetEncoding(437)

    Private m_sIP As String
    Private m_iTcpPort As Integer
    Private m_iPort As Integer
    Private m_sMAC As String
    Private m_sName As String
    Private m_IOState As New Dictionary(Of String, String)
    Private m_Udp As UdpClient = Nothing
    Private m_BroadcastUdp As UdpClient = Nothing
    Private m_Listener As TcpListener = Nothing
    Private m_Lock As New Object

    Public LCD As String = ""
    Public Beep As String = ""

    Public Sub New(ByVal sIP As String, ByVal iPort As Integer, ByVal sMAC As String, ByVal sName As String)
        m_sIP = sIP
        m_iTcpPort = iPort
        m_iPort = iPort
        m_sMAC = sMAC
        m_sName = sName
    End Sub

    Public Sub Start()
        BindTo(IPAddress.Parse(m_sIP))
        m_BroadcastUdp = New UdpClient()
        m_BroadcastUdp.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        m_BroadcastUdp.Client.Bind(New IPEndPoint(IPAddress.Broadcast, UDP_PORT))
        StartThread(Sub() UdpLoop(m_BroadcastUdp))
    End Sub

    Public Sub [Stop]()
        SyncLock m_Lock
            m_BroadcastUdp.Close()
            m_Udp.Close()
            m_Listener.Stop()
        End SyncLock
    End Sub

    ' Binds the UDP socket and the TCP listener to an address; on failure neither is kept.
    Private Sub BindTo(ByVal addr As IPAddress)
        Dim udp As New UdpClient(New IPEndPoint(addr, UDP_PORT))
        Dim listener As New TcpListener(addr, m_iTcpPort)
        Try
            listener.Start()
        Catch ex As Exception
            udp.Close()
            Throw
        End Try
        If m_Udp IsNot Nothing Then
            m_Udp.Close()
            m_Listener.Stop()
        End If
        m_Udp = udp
        m_Listener = listener
        m_sIP = addr.ToString()
        StartThread(Sub() UdpLoop(udp))
        StartThread(Sub() TcpLoop(listener))
    End Sub

    Private Shared Sub StartThread(ByVal work As ThreadStart)
        Dim tr As New Thread(work)
        tr.IsBackground = True
        tr.Start()
    End Sub

    Private Sub UdpLoop(ByVal udp As UdpClient)
        Dim sender As New IPEndPoint(IPAddress.Any, 0)
        Try
            While True
                Dim sRequest As String = Encoding.ASCII.GetString(udp.Receive(sender))
                Console.WriteLine(m_sIP & " UDP: " & sRequest)
                Dim sReply As String
                SyncLock m_Lock
                    sReply = Answer(sRequest)
                    If sReply IsNot Nothing Then
                        Dim bReply As Byte() = Encoding.ASCII.GetBytes(sReply)
                        m_Udp.Send(bReply, bReply.Length, sender)
                    End If
                End SyncLock
            End While
        Catch ex As Exception
            ' The socket was closed by Stop or by a move to another address.
        End Try
    End Sub

    ' The UDP reply to a request, or Nothing where this device stays silent.
    Private Function Answer(ByVal sRequest As String) As String
        Dim sField() As String = sRequest.Split("/"c)
        Dim iPort As Integer

        Select Case sField(0)
            Case "X"
                Return "A" & m_sMAC & "/" & m_iPort & "/255.0.0.0/127.0.0.1/1.00/" & m_sName
            Case "A"
                If sField.Length <> 4 OrElse sField(1) <> MacInDecimal() Then
                    Return Nothing
                End If
                Dim newIP As IPAddress = Nothing
                If sField(3).Split("."c).Length <> 4 OrElse Not IPAddress.TryParse(sField(3), newIP) Then
                    Return "F"
                End If
                Try
                    BindTo(newIP)
                Catch ex As Exception
                    Return "F"
                End Try
                Return "A"
            Case "SPN"
                If sField.Length <> 2 OrElse Not Integer.TryParse(sField(1), iPort) OrElse iPort < 1 OrElse iPort > 65535 Then
                    Return "F"
                End If
                m_iPort = iPort
                Return "A"
            Case "GPN"
                Return "A" & m_iPort
            Case "PS"
                If sField.Length = 3 Then
                    m_IOState(sField(1)) = sField(2)
                    Return "A"
                End If
            Case "PG"
                If sField.Length = 2 Then
                    If m_IOState.ContainsKey(sField(1)) Then
                        Return "A" & m_IOState(sField(1))
                    End If
                    Return "A0"
                End If
        End Select
        Return "C"
    End Function

    ' The MAC as SettingIPPort joins it: "00-18-4D-50-12-68" gives "0.24.77.80.18.104".
    Private Function MacInDecimal() As String
        Return String.Join(".", Array.ConvertAll(m_sMAC.Split("-"c), Function(h) Convert.ToInt32(h, 16).ToString()))
    End Function

    Private Sub TcpLoop(ByVal listener As TcpListener)
        Try
            While True
                Dim client As TcpClient = listener.AcceptTcpClient()
                StartThread(Sub() Serve(client))
            End While
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    ' Reads requests until the peer closes; each is STX ... ETX, sent in one write.
    Private Sub Serve(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim buf(4095) As Byte
        Dim request As New List(Of Byte)
        Try
            Dim iLen As Integer = stream.Read(buf, 0, buf.Length)
            While iLen > 0
                request.AddRange(buf.Take(iLen))
                If request(request.Count - 1) = ETX Then
                    stream.WriteByte(Execute(request.ToArray()))
                    request.Clear()
                End If
                iLen = stream.Read(buf, 0, buf.Length)
            End While
        Catch ex As Exception
            ' The peer went away.
        End Try
        client.Close()
    End Sub

    Private Function Execute(ByVal request As Byte()) As Byte
        If request.Length < 2 OrElse request(0) <> STX Then
            Return NAK
        End If
        Dim sBody As String = CP437.GetString(request, 1, request.Length - 2)
        Console.WriteLine(m_sIP & " TCP: " & sBody)

        If sBody = "C" OrElse sBody.StartsWith("SM/") Then
            LCD = If(sBody = "C", "", sBody.Substring(3))
            Console.WriteLine(m_sIP & " LCD: " & LCD)
        ElseIf sBody.StartsWith("B/") Then
            Beep = sBody.Substring(2)
            Console.WriteLine(m_sIP & " beeps: " & Beep)
        ElseIf sBody <> "T" Then
            Return NAK
        End If
        Return ACK
    End Function

    Public Shared Sub Main(ByVal args() As String)
        Dim device As New FAT810Device(args(0), CInt(args(1)), args(2), args(3))
        device.Start()
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Class
