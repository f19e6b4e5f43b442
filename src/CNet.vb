' Sends a one-byte ASCII "X" between two UDP sockets bound to the configured broadcast address and
' waits for it to arrive, printing "Error" if sending or receiving throws.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Convert

Public Class CNet

    Public Shared Sub TestBroadcast()

        Dim SendBytes(200) As Byte

        Dim broadcastIPAddr As IPAddress
        Dim ReceivingIPEndPoint As IPEndPoint
        Dim SendingPortnum As Int32 = 8080
        Dim ReceivingPortnum As Int32 = 3128
        broadcastIPAddr = IPAddress.Parse(My.Settings.TestBroadcastIP)
        ' Despite the names, this endpoint gets port 8080 and the sending endpoint gets 3128, so
        ' the socket bound to 8080 sends to 3128.
        ReceivingIPEndPoint = New IPEndPoint(broadcastIPAddr, SendingPortnum)
        Dim SendingIPEndPoint As IPEndPoint = New IPEndPoint(broadcastIPAddr, ReceivingPortnum)
        Dim ReceivingSocket As UdpClient = New UdpClient(SendingIPEndPoint)
        Dim SendingSocket As UdpClient = New UdpClient(ReceivingIPEndPoint)
        Try

            SendBytes = Encoding.ASCII.GetBytes("X")
            SendingSocket.Send(SendBytes, SendBytes.Length, SendingIPEndPoint)
            ' Blocks until a datagram reaches port 3128, then overwrites ReceivingIPEndPoint with
            ' the sender's address.
            ReceivingSocket.Receive(ReceivingIPEndPoint)

        Catch ex As Exception
            Console.WriteLine("Error")
        End Try
        ' The Catch handles every exception, so both sockets are closed afterwards.
        SendingSocket.Close()
        ReceivingSocket.Close()

    End Sub

End Class
