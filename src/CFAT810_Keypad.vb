''' <summary>
''' Sends a keypad-read command through the given TCP client and returns the result of
''' WaitResponse_TCP, or 0 when no client is supplied.
''' </summary>
Public Class CFAT810_Keypad
    Inherits CFAT810Base
#Region "CFAT810_Keypad-変数"
#End Region

    Public Sub New()
        '#### 初期化：開始 ####

        '#### 初期化：終了 ####
    End Sub

    '**************************************************************************
    '   関数名 : ReceiveKeypad
    '   機能   : キーパッド読み込み
    '   変数   : CTCPClient2 tcp1 : TCP通信クライアント
    '   戻り値 : int 
    '               WaitResponse_TCPの応答結果
    '               tcp1がNothingの場合は0
    '**************************************************************************
    Public Function ReceiveKeypad(ByVal tcp1 As CTCPClient2) As Integer

        Dim strCommand As String
        Dim intRtn As Integer
        ' Frame is the letter T between STX (Chr(2)) and ETX (Chr(3)) control characters.
        strCommand = Chr(2) & "T" & Chr(3)

        intRtn = 0
        ' With no client nothing is sent, and the function returns Integer's default 0 because the
        ' return value is assigned only in the Else branch.
        If tcp1 Is Nothing Then
            'シミュレータの動作のみ

        Else
            'シミュレータ含む実動作
            tcp1.SendData = strCommand
            ' SendData is set first, so the awaited response follows this command.
            intRtn = WaitResponse_TCP(tcp1)
            ReceiveKeypad = intRtn
        End If


    End Function

End Class
