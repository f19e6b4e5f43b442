Module CommonLib

	Public Sub GetToken(ByVal sTokenStr As String, ByVal sdivide As String, ByRef TokenAry() As String)
		Dim iDvideLen As Integer = 0
		Dim sTokenStr_Dvide As String = ""
		Dim iTokenLen As Integer = 0
		Dim Start_Token As Integer = 0
		Dim Start_Token_Len As Integer = 0
		Dim Dvide_index_Start As Integer = 0
		Dim Tokens_index As Integer = 0
		Dim i As Integer = 1

		ReDim TokenAry(0)

		iDvideLen = sdivide.Length
		iTokenLen = sTokenStr.Length
		If iDvideLen <= 0 Or iTokenLen <= 0 Then
			Exit Sub
		End If

		sTokenStr_Dvide = sTokenStr.Substring(iTokenLen - iDvideLen, iDvideLen)
		If (String.Compare(sTokenStr_Dvide, sdivide) <> 0) Then
			sTokenStr = sTokenStr + sdivide
		End If

		While iTokenLen > Dvide_index_Start

			Dvide_index_Start = sTokenStr.IndexOf(sdivide, Dvide_index_Start)

			If (Dvide_index_Start >= 0) Then
				Start_Token_Len = Dvide_index_Start - 1 - Start_Token + 1
				Dvide_index_Start = Dvide_index_Start + iDvideLen

				If (Tokens_index >= i) Then
					ReDim Preserve TokenAry(Tokens_index)
					i = Tokens_index
				End If

				If (Start_Token_Len = 0) Then
					TokenAry(Tokens_index) = ""
				Else
					TokenAry(Tokens_index) = sTokenStr.Substring(Start_Token, Start_Token_Len)
				End If

				Tokens_index = Tokens_index + 1
				Start_Token = Dvide_index_Start
			Else
				Exit While
			End If

		End While
		Return

	End Sub
End Module
