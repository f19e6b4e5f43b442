Imports System.Threading

Public Class CFAT810Base
	''' <summary>
	'''  function run on server.
	''' </summary>
	Public Const EM_SUCCESS As Integer = 0
	Public Const EM_ERR_TIMOUT As Integer = -1
	Public Const EM_ERR_INVALID_COMMAND As Integer = -2
	Public Const EM_ERR_COMMAND_EXECUTION_FAILED As Integer = -3
	Public Const EM_ERR_ACCESS_DENIED As Integer = -4
	Public Const EM_ERR_NETWORK_NOT_INSTALLED As Integer = -5
	Public Const EM_ERR_COMMAND_WAS_RECTJECTED_BY_THE_DS As Integer = -6
	Public Const EM_ERR_UNKNOW As Integer = -7

	Public Const TCP_STX As Integer = &H2
	Public Const TCP_ETX As Integer = &H3
	Public Const TCP_ACK As Integer = &H6
	Public Const TCP_NAK As Integer = &H15

	''' <summary>
	''' Wait until udpObj has finished receiving or no new data arrives, and save the received data to ref_sData.
	''' </summary>
	''' <param name="udpObj">created instance pointer</param>
	''' <param name="ref_sData">save of received data</param>
	Public Function GetResult_UDP(ByVal udpObj As CUdpClient, ByRef ref_sData As String) As Integer
		Dim Result As Integer = EM_SUCCESS
		Dim iCount As Integer = 10
		Dim iTimeOut As Integer = iCount
		Dim iRLen As Integer = 0
		Dim iPreLen As Integer = 0


		ref_sData = Nothing

		Try
			Do

				Application.DoEvents()
				System.Threading.Thread.Sleep(10)

				If udpObj.ReceiveIsEnd Then
					Exit Do
				End If

				iRLen = udpObj.ReceiveDataLen()
				If (iRLen = iPreLen) Then
					iTimeOut = iTimeOut - 1
				Else
					iPreLen = iRLen
					iTimeOut = iCount
				End If

				If (iTimeOut <= 0) Then
					Exit Do
				End If

			Loop

			ref_sData = udpObj.GetReceiveData
			If ref_sData.Length <= 0 Then
				Result = CFAT810Base.EM_ERR_TIMOUT
			End If

		Catch ex As Exception
			Result = EM_ERR_COMMAND_EXECUTION_FAILED
		End Try

		Return Result
	End Function
	Public Shared Function GetMsg(ByVal iMsg As Integer) As String
		Dim Msg As String = ""

		Select Case iMsg
			Case EM_SUCCESS
				Msg = " SUCCESS."
			Case EM_ERR_TIMOUT
				Msg = " ERR_TIMOUT!"
			Case EM_ERR_INVALID_COMMAND
				Msg = " ERR_INVALID_COMMAND!"
			Case EM_ERR_COMMAND_EXECUTION_FAILED
				Msg = " ERR_COMMAND_EXECUTION_FAILED!"
			Case EM_ERR_ACCESS_DENIED
				Msg = " ERR_ACCESS_DENIED!"
			Case EM_ERR_NETWORK_NOT_INSTALLED
				Msg = " ERR_NETWORK_NOT_INSTALLED!"
			Case EM_ERR_COMMAND_WAS_RECTJECTED_BY_THE_DS
				Msg = " ERR_COMMAND_WAS_RECTJECTED_BY_THE_DS!"
			Case TCP_ACK
				Msg = " ACK"
			Case TCP_NAK
				Msg = " NACK"
			Case Else
				Msg = " ERR_UNKNOW!"
		End Select

		Return Msg
	End Function

	Public Shared Function MsgCode(ByVal sReply As String) As Integer

		Select Case sReply
			Case "A"
				MsgCode = EM_SUCCESS
			Case "C"
				MsgCode = EM_ERR_INVALID_COMMAND
			Case "F"
				MsgCode = EM_ERR_COMMAND_EXECUTION_FAILED
			Case "D"
				MsgCode = EM_ERR_ACCESS_DENIED
			Case "R"
				MsgCode = EM_ERR_COMMAND_WAS_RECTJECTED_BY_THE_DS
			Case Else
				MsgCode = EM_ERR_UNKNOW
		End Select


	End Function
End Class
