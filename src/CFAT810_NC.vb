Imports System

Public Class CFAT810_NC
	Inherits CFAT810Base
	''' <example>ex: Out_Msg = "00-01-52-05-A2-44/10.10.58.11..00-01-52-05-A2-34/10.10.58.11"</example>
	Public Function C_Broadcast(ByRef Out_Msg As String) As Integer
		Dim iResult As Integer
		Dim sSndMsg As String = ""

		Dim udpClient As CUdpClient = Nothing

		Out_Msg = ""
		Try
			'Assign the udp port number to  Receive Broadcast origin data
			udpClient = New CUdpClient(UShort.MaxValue)

			'Construct send command
			sSndMsg = "X"

			'Send a UDP broadcast to search all FAT810 devices.
			udpClient.SendData(sSndMsg, "255.255.255.255", UShort.MaxValue)

			'Wait and get the mac and ip address of all FAT810 devices that replied.
			iResult = GetResult_UDP(udpClient, Out_Msg)

			'Close udp listener 
			udpClient.UdpClientClose()

		Catch ex As Exception
			iResult = EM_ERR_COMMAND_EXECUTION_FAILED
		End Try

		Return iResult
	End Function
	Public Function C_AssignIP(ByVal sMac As String, ByVal sNewIP As String, ByVal sPassword As String) As Integer

		Dim iResult As Integer
		Dim sSndMsg As String = ""
		Dim sRetMsg As String = ""


		Dim udpClient As CUdpClient = Nothing

		iResult = EM_SUCCESS
		Try
			'Assign the udp port number to  Receive Broadcast origin data
			udpClient = New CUdpClient(UShort.MaxValue)

			'Construct send command
			sSndMsg = "A" + "/" + sMac + "/" + sPassword + "/" + sNewIP

			'Broadcast the assign IP command.
			udpClient.SendData(sSndMsg, "255.255.255.255", UShort.MaxValue)

			'Wait for the reply.
			iResult = GetResult_UDP(udpClient, sRetMsg)

			'Close udp listener 
			udpClient.UdpClientClose()

			If (iResult < 0) Then
				Return iResult
			End If

			iResult = MsgCode(sRetMsg.Substring(0, 1))
		Catch ex As Exception
			iResult = EM_ERR_COMMAND_EXECUTION_FAILED
		End Try

		Return iResult
	End Function
	Public Function S_Port(ByVal sIP As String, ByVal sPort As String) As Integer
		Dim iResult As Integer
		Dim sSndMsg As String = ""
		Dim sRetMsg As String = ""
		Dim udpClient As CUdpClient = Nothing

		iResult = EM_SUCCESS
		Try
			'Assign the udp port number to  Receive Broadcast origin data
			udpClient = New CUdpClient(UShort.MaxValue)

			'Construct send command
			sSndMsg = "SPN" + "/" + sPort

			'Send the set port command.
			udpClient.SendData(sSndMsg, sIP, UShort.MaxValue)

			'Wait for the reply.
			iResult = GetResult_UDP(udpClient, sRetMsg)

			'Close udp listener 
			udpClient.UdpClientClose()

			If (sRetMsg.Length < 1) Then
				Return iResult
			End If

			iResult = MsgCode(sRetMsg.Substring(0, 1))

		Catch ex As Exception
			iResult = EM_ERR_COMMAND_EXECUTION_FAILED
		End Try

		Return iResult
	End Function

	Public Function G_Port(ByVal sIP As String, ByRef ref_sPort As String) As Integer
		Dim iResult As Integer
		Dim sSndMsg As String = ""
		Dim sRetMsg As String = ""
		Dim udpClient As CUdpClient = Nothing
		Dim iRetMsgLen As Integer = 0

		iResult = EM_SUCCESS
		ref_sPort = ""
		Try
			'Assign the udp port number to  Receive Broadcast origin data
			udpClient = New CUdpClient(UShort.MaxValue)

			'Construct send command
			sSndMsg = "GPN"

			'Send the get port command.
			udpClient.SendData(sSndMsg, sIP, UShort.MaxValue)

			'Wait for the reply.
			iResult = GetResult_UDP(udpClient, sRetMsg)

			'Close udp listener 
			udpClient.UdpClientClose()

			iRetMsgLen = sRetMsg.Length

			If (iRetMsgLen >= 1) Then
				iResult = MsgCode(sRetMsg.Substring(0, 1))

				If (iResult = EM_SUCCESS) Then
					ref_sPort = sRetMsg.Substring(1, iRetMsgLen - 1)
				End If
			End If

		Catch ex As Exception
			iResult = EM_ERR_COMMAND_EXECUTION_FAILED
		End Try

		Return iResult
	End Function
	Public Function TestTcpConnect(ByVal sDesIP As String, ByVal sDesPort As String) As Integer
		Dim ret As Integer = EM_SUCCESS
		Dim tcpClient As CTcpClient = Nothing
		Dim sCommand() As Byte = {TCP_STX, &H54, TCP_ETX}

		Try

			If (sDesPort.Length > 0) Then
				tcpClient = New CTcpClient(sDesIP, sDesPort)
				tcpClient.SendData(sCommand, Nothing)
				tcpClient.TcpClientClose()
			End If
			ret = EM_SUCCESS

		Catch ex As Exception
			ret = EM_ERR_COMMAND_EXECUTION_FAILED
		End Try

		Return ret

	End Function

End Class
