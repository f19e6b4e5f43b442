Public Class CMsgInfo
	Public Const SUCCESS As Integer = 100
	Public Const ERR_FAILED As Integer = -100
	Public Const ERR_OCCUR_EXCEPTION As Integer = -103
	
	Public Shared Function GetMsg(ByVal iMsg As Integer) As String
		Dim Msg As String = ""

		Select Case iMsg
			Case CMsgInfo.SUCCESS
				Msg = " SUCCESS."
			Case CMsgInfo.ERR_FAILED
				Msg = " ERR_FAILED!!"
			Case CMsgInfo.ERR_OCCUR_EXCEPTION
				Msg = "ERR_OCCUR_EXCEPTION"
			
		End Select

		Return Msg

	End Function
End Class
