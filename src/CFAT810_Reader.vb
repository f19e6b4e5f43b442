Public Class CFAT810_Reader
    Inherits CFAT810Base

    '응답확인
    'ASCII STX 1byte 고정 값
    'R 1byte (고정 값)
    '‘/’ 1byte(고정 값)
    '응답코드 ACK/NAK 1byte
    'TAG NO. 객체 식별자 19byte
    'ASCII ETX 1byte (고정 값)
    Public Function ReaderSendCardInfo(tcp1 As CTCPClient2, sParam As String) As Integer
        ' Frame is STX, command "R/", payload, then ETX.
        Dim sData As String = ASCII_STX & "R/" & sParam & ASCII_ETX
        ReaderSendCardInfo = 0
        ' With no connection nothing is sent and the result stays 0.
        If tcp1 Is Nothing Then Exit Function
        tcp1.SendData = sData
        ReaderSendCardInfo = WaitResponse_TCP(tcp1)

    End Function

End Class
