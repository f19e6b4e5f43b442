Option Explicit On
Imports System.Net.Sockets
Imports System.Text

Public Class CTcpClient
	Private m_sIP As String = ""
	Private m_iPort As Integer = -1
	Private m_TcpClient As TcpClient = Nothing

	Public Sub New(ByVal sIP As String, ByVal iPort As Integer)
		If Not (sIP.Length > 0 And iPort >= 0) Then
			Throw New ArgumentException()
		End If

		Try
			m_sIP = sIP
			m_iPort = iPort
			m_TcpClient = New TcpClient(sIP, iPort)
			m_TcpClient.ReceiveTimeout = 20
			m_TcpClient.SendTimeout = 20
		Catch ex As Exception
			m_sIP = ""
			m_iPort = -1
			m_TcpClient = Nothing
			Throw ex
		End Try

	End Sub

	Public ReadOnly Property iPort() As Integer
		Get
			Return m_iPort
		End Get
	End Property

	Public ReadOnly Property sIP() As String
		Get
			Return m_sIP
		End Get
	End Property


	Public Function SendData(ByVal bData() As Byte, ByRef bRBuf() As Byte) As Integer
		Dim ret As Integer
		Dim ReceLen As Integer = 0
		Dim ntkStream As NetworkStream = Nothing
		Dim RBuf() As Byte

		If m_TcpClient Is Nothing Then
			ret = CMsgInfo.ERR_FAILED
			Return ret
		End If

		Try
			If bData.Length > 0 Then
				ntkStream = m_TcpClient.GetStream
				If ntkStream.CanWrite And ntkStream.CanRead Then

					'Send command to server

					ntkStream.Write(bData, 0, bData.Length)
					If bRBuf IsNot Nothing Then
						ReDim RBuf(m_TcpClient.ReceiveBufferSize)
						ReceLen = ntkStream.Read(RBuf, 0, m_TcpClient.ReceiveBufferSize)

						'check result
						ReDim bRBuf(ReceLen - 1)
						Array.Copy(RBuf, bRBuf, ReceLen)

					End If
					ret = CMsgInfo.SUCCESS
				Else
					ret = CMsgInfo.ERR_FAILED
				End If
			End If

		Catch ex As Exception
			ret = CMsgInfo.ERR_OCCUR_EXCEPTION
		End Try
		Return ret

	End Function

	Public Function SendData(ByVal sData As String, ByRef bRBuf() As Byte) As Integer
		If sData.Length > 0 Then

			Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(sData)
			Return SendData(sendBytes, bRBuf)

		End If
	End Function

	Public Sub TcpClientClose()
		If m_TcpClient Is Nothing Then
			Exit Sub
		End If

		m_TcpClient.Close()


	End Sub
End Class
