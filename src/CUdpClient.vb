Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text

Public Class CUdpClient
	Private m_RemoteEP As IPEndPoint = Nothing
	Private m_trUdpListener As Thread = Nothing
	Private m_UdpClient As UdpClient = Nothing
	Private m_iresult As Integer = 0
	Private m_sData As String = ""
	Private m_DataLock As New Object

	Private m_bReceiveEnd As Boolean = True
	Private m_DefaultTimeOut As Integer = 100
	Private m_ReceiveTimeOut As Integer = m_DefaultTimeOut
	Private m_SendTimeout As Integer = m_DefaultTimeOut


	Public Property SendTimeOut() As Integer
		Get
			Return m_SendTimeout
		End Get

		Set(ByVal Value As Integer)
			If (Value <= 0) Then
				Value = m_DefaultTimeOut
			End If

			m_SendTimeout = Value

		End Set
	End Property
	Public Property ReceiveTimeOut() As Integer
		Get
			Return m_ReceiveTimeOut
		End Get

		Set(ByVal Value As Integer)
			If (Value <= 0) Then
				Value = m_DefaultTimeOut
			End If

			m_ReceiveTimeOut = Value

		End Set
	End Property

	Public ReadOnly Property GetResultCode() As Integer
		Get
			Return m_iresult
		End Get

	End Property
	Public ReadOnly Property GetReceiveData() As String
		Get
			Dim sReceiveData As String = ""
			SyncLock m_DataLock
				sReceiveData = m_sData
				m_sData = ""
			End SyncLock
			Return sReceiveData
		End Get
	End Property
	Public ReadOnly Property ReceiveIsEnd() As Boolean
		Get
			Return m_bReceiveEnd
		End Get
	End Property

	Public Sub New(ByVal iListenerPort As Integer)
		If (iListenerPort < 0) Then
			Throw New ArgumentException()
		End If

		Try
			Dim LocalEP As IPEndPoint = Nothing
			Dim sLocalHostName As String = Dns.GetHostName()
			Dim sLocalIP As String = Dns.GetHostEntry(sLocalHostName).AddressList(0).ToString

			LocalEP = New IPEndPoint(IPAddress.Parse(sLocalIP), iListenerPort)

			m_UdpClient = New UdpClient(LocalEP)
			m_RemoteEP = New IPEndPoint(IPAddress.Any, 0)
			m_trUdpListener = New Thread(AddressOf trListener)
			m_trUdpListener.Start()
		Catch ex As Exception
			m_UdpClient = Nothing
			Throw ex
		End Try

	End Sub

	Public Function ReceiveDataLen() As Integer
		Return m_sData.Length()
	End Function
	''' <summary>
	''' Send UDP data
	''' </summary>
	''' <param name="sData">Send data</param>
	''' <param name="RemoteEP">Destination IP endpoint</param>
	''' <returns>Integer</returns>
	Public Function SendData(ByVal sData As String, ByVal RemoteEP As IPEndPoint) As Integer
		Dim ret As Integer = CMsgInfo.SUCCESS

		If sData.Length <= 0 Then
			Return ret
		End If

		Try
			Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(sData)

			m_RemoteEP.Address = RemoteEP.Address
			m_RemoteEP.Port = RemoteEP.Port

			m_UdpClient.Client.SendTimeout = m_SendTimeout
			m_UdpClient.Send(sendBytes, sendBytes.Length, RemoteEP)

			ret = CMsgInfo.SUCCESS
		Catch ex As Exception
			ret = CMsgInfo.ERR_OCCUR_EXCEPTION
		End Try

		Return ret

	End Function

	''' <summary>
	''' Send UDP data
	''' </summary>
	''' <param name="sData">Send data</param>
	''' <param name="sRemoteIP">Destination IP string</param>
	''' <param name="iRemotePort">Destination port</param>
	''' <returns>Integer</returns>
	''' <remarks>To send a broadcast, set sRemoteIP = '255.255.255.255'</remarks>
	Public Function SendData(ByVal sData As String, ByVal sRemoteIP As String, Optional ByVal iRemotePort As Integer = -1) As Integer
		Dim ret As Integer = CMsgInfo.ERR_FAILED
		Dim tRemoteEP As IPEndPoint = Nothing
		If (iRemotePort >= 0 And iRemotePort <= UShort.MaxValue And sRemoteIP.Length > 0) Then

			Try
				If (String.Compare(sRemoteIP, "255.255.255.255") = 0) Then
					tRemoteEP = New IPEndPoint(IPAddress.Broadcast, iRemotePort)
				Else
					tRemoteEP = New IPEndPoint(IPAddress.Parse(sRemoteIP), iRemotePort)
				End If
				ret = SendData(sData, tRemoteEP)
			Catch ex As Exception
				ret = CMsgInfo.ERR_OCCUR_EXCEPTION
			End Try

		End If
		Return ret
	End Function

	Public Sub trListener()
		m_bReceiveEnd = False
		While True
			System.Threading.Thread.Sleep(1)
			ReceiveData()
			If m_bReceiveEnd Then
				Exit While
			End If

		End While

	End Sub

	Public Sub ReceiveData()
		Dim retIP As String = ""
		Dim retPort As String = ""
		Dim rData As String = ""
		Dim sRIP As String = ""
		Dim sRPort As String = ""
		Dim bBroadcast As Boolean = False

		m_bReceiveEnd = False
		m_iresult = CMsgInfo.SUCCESS
		m_UdpClient.Client.ReceiveTimeout = m_ReceiveTimeOut

		Try
			Dim tRemoteEP As IPEndPoint = New IPEndPoint(m_RemoteEP.Address, m_RemoteEP.Port)
			Dim receiveBytes As [Byte]() = m_UdpClient.Receive(tRemoteEP)

			sRIP = m_RemoteEP.Address.ToString
			sRPort = m_RemoteEP.Port.ToString
			If (String.Compare(sRIP, "255.255.255.255") = 0) Then
				bBroadcast = True
			End If

			retIP = tRemoteEP.Address.ToString
			retPort = tRemoteEP.Port.ToString
			rData = Encoding.ASCII.GetString(receiveBytes)
			If (String.Compare(retPort, sRPort) <> 0) Then
				Exit Sub
			End If

			SyncLock m_DataLock
				If bBroadcast Then
					m_sData = m_sData + rData + "/" + retIP + vbCrLf
				Else
					If (String.Compare(retIP, sRIP) = 0) Then
						m_sData = m_sData + rData
						m_bReceiveEnd = True
					End If
				End If
			End SyncLock

			rData = ""
			retIP = ""
			retPort = ""

		Catch ex As SocketException When ex.SocketErrorCode = SocketError.TimedOut
			' No datagram within the receive timeout: keep listening; GetResult_UDP decides when to stop waiting.
		Catch ex As Exception
			m_bReceiveEnd = True
			m_iresult = CMsgInfo.ERR_OCCUR_EXCEPTION
		End Try

	End Sub

	Public Sub UdpClientClose()
		m_trUdpListener.Abort()
		m_UdpClient.Close()

	End Sub

End Class
