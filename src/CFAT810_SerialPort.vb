''' <summary>
''' Sends a framed direct command for an external serial port through a TCP client and returns the
''' result of waiting for the reply.
''' </summary>
Public Class CFAT810_SerialPort
    Inherits CFAT810Base

#Region "Direct Commands Serial Port"
    '--------------------------------------------------------------------------------------
    Public Function CommunicationWithExtSerPort(ByVal sDirectCommunWithExtSerPort As String, ByVal sExtSerPort As String, ByVal tcp1 As CTCPClient2) As Integer
        Dim blnResult As Integer
        Dim objRetData As Object
        Dim objException As Exception


        If tcp1 Is Nothing Then Return -3


        ' The frame is STX, then "D/", the command, a slash and the port name, then ETX.
        objRetData = Chr(2) & "D/" & sDirectCommunWithExtSerPort & "/" & sExtSerPort & Chr(3)
        Try
            tcp1.SendData = objRetData
            blnResult = WaitResponse_TCP(tcp1)

        Catch objException
            ' -3 covers both a missing client and any exception while sending or waiting.
            blnResult = -3
        End Try

        Return blnResult
    End Function
    '--------------------------------------------------------------------------------------
#End Region

End Class
