Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Net

Public Class CTCPServer
	Private m_sIP As String
	Private m_IPAdd As IPAddress
	Private m_iListenPort As Integer
	Private m_servListener As TcpListener
	Private m_ListenThread As Thread
	Private m_sData As String
	Private m_Reading As Boolean

	Public Sub New()
		m_sIP = ""
		m_IPAdd = Nothing
		m_iListenPort = -1
		m_servListener = Nothing
		m_ListenThread = Nothing
		m_sData = ""
		m_Reading = False
	End Sub

	Public Property IP_Address() As String
		Get
			Return m_sIP

		End Get
		Set(ByVal Value As String)
			Dim IPLen As Integer = 0
			IPLen = Value.Length
			If (IPLen <= 0 Or IPLen < 7) Then
				Exit Property
			End If

			Try
				m_IPAdd = IPAddress.Parse(Value)
				m_sIP = Value
			Catch ex As Exception
				m_IPAdd = Nothing
				m_sIP = ""

			End Try
		End Set
	End Property

	Public Property ListenPortNumber() As Integer
		Get
			Return m_iListenPort
		End Get
		Set(ByVal Value As Integer)
			If (Value < 0) Then
				Exit Property
			End If

			m_iListenPort = Value

		End Set
	End Property

	Public Sub GetStreamData(ByRef sData As String)
		sData = ""
		If m_Reading = False Then
			sData = m_sData
		End If

	End Sub

	Public Sub ThrListener()
		Dim receiveBytes(1024) As [Byte]
		Dim numberOfBytesRead As Integer = 0
		Dim client As TcpClient = Nothing

		Try
			While True

				'Listen for a new connection
				client = m_servListener.AcceptTcpClient()
				Try
					'Read the stream from the connection
					Dim netStream As NetworkStream = client.GetStream()

					m_sData = Nothing
					numberOfBytesRead = netStream.Read(receiveBytes, 0, receiveBytes.Length)

					While numberOfBytesRead <> 0
						m_Reading = True
						m_sData = m_sData + Encoding.ASCII.GetString(receiveBytes, 0, numberOfBytesRead)
						numberOfBytesRead = netStream.Read(receiveBytes, 0, receiveBytes.Length)
					End While
				Catch ex As IO.IOException
					' A reset or failed read ends this connection only; the server goes on listening.
				Finally
					m_Reading = False

					' Close connection
					client.Close()
				End Try
			End While

		Catch ex As Exception

		End Try

	End Sub

	Public Function ServerStart() As Integer
		Dim serverEndPoint As IPEndPoint = Nothing
		Try
			If (m_servListener Is Nothing) Then
				If (m_IPAdd IsNot Nothing And m_iListenPort >= 0) Then
					serverEndPoint = New IPEndPoint(m_IPAdd, m_iListenPort)
				Else
					serverEndPoint = New IPEndPoint(IPAddress.Any, 0)
				End If

				m_servListener = New TcpListener(serverEndPoint)
				m_servListener.Start()
			End If

			If Not (m_ListenThread IsNot Nothing) Then
				m_ListenThread = New Thread(New ThreadStart(AddressOf ThrListener))
				m_ListenThread.Start()
			End If

			Return CMsgInfo.SUCCESS

		Catch ex As Exception
			Return CMsgInfo.ERR_FAILED
		End Try

	End Function

	Public Function ServerStop() As Integer
		' Aborted while it waits in AcceptTcpClient: under Mono, aborting the thread as Stop ends it can end the program.
		m_ListenThread.Abort()
		m_servListener.Stop()
		' ServerStart starts a new listener and thread only where these are Nothing.
		m_servListener = Nothing
		m_ListenThread = Nothing


	End Function
End Class
