Imports System.Text

Public Class CFAT810_LD
    Inherits CFAT810Base

    Private m_DestIP As String
    Private m_DestPort As String

    Public Sub New(ByVal sIP As String, ByVal sPort As String)
        If (sIP.Length = 0 Or sPort.Length = 0) Then
            Throw New ArgumentException()
        End If

        m_DestIP = sIP
        m_DestPort = sPort
    End Sub

    Public Property FAT810_IP() As String
        Get
            Return m_DestIP

        End Get

        Set(ByVal Value As String)
            m_DestIP = Value
        End Set
    End Property
    Public Property FAT810_Port() As String
        Get
            Return m_DestPort

        End Get

        Set(ByVal Value As String)
            m_DestPort = Value
        End Set
    End Property


    Public Function C_ClearDisplay() As Integer
        Dim sRBuf() As Byte
        Dim ret As Integer = 0


        Dim tcpClient As CTcpClient = Nothing ' Declare a TCP client class.
        Dim sendBytes() As Byte = {TCP_STX, &H43, TCP_ETX} 'CLS command ---> STX 'C' ETX (02 43 03)
        ReDim sRBuf(0)

        Try
            'Assign m_DestIP, m_DestPort to construction member, than create a instance of TCP Class 
            tcpClient = New CTcpClient(m_DestIP, m_DestPort)
            ret = tcpClient.SendData(sendBytes, sRBuf)
            tcpClient.TcpClientClose()
            If ret > 0 Then
                ret = sRBuf(0)
            End If
        Catch ex As Exception
            ret = EM_ERR_COMMAND_EXECUTION_FAILED
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Send command to display text on FAT810 Display that without color.
    ''' </summary>
    ''' <param name="sMsg">Show Text( 10 Characters per row, 28 Characters per column)</param>
    ''' <returns>Error code</returns>
    ''' <remarks>sMsg don't include control characters for example STX,ETX,SM...))</remarks>
    Public Function C_DisplayText(ByVal sMsg As String) As Integer
        Dim dispMsg As String = ""
        Dim iResult As Integer = 0
        Dim tcpClient As CTcpClient = Nothing
        Dim sRBuf(0) As Byte


        Try
            'Assign m_DestIP, m_DestPort to construction member, than create a instance of TCP Class 
            tcpClient = New CTcpClient(m_DestIP, m_DestPort)

            'prepare send text
            dispMsg = dispMsg + Chr(TCP_STX) + "SM/" + sMsg + Chr(TCP_ETX)
            Dim sendBytes As [Byte]() = Encoding.ASCII.GetBytes(dispMsg)

            'send text
            tcpClient.SendData(sendBytes, sRBuf)
            tcpClient.TcpClientClose()

            'Check reply code (ACK:06H)
            If sRBuf(0) = TCP_ACK Then
                iResult = EM_SUCCESS
            Else
                iResult = EM_ERR_TIMOUT
            End If

        Catch ex As Exception
            iResult = EM_ERR_COMMAND_EXECUTION_FAILED
        End Try

        Return iResult
    End Function

    ''' <summary>
    ''' Send color code + text command to the FAT810 Display.
    ''' </summary>
    ''' <param name="bSendData"> include color code byte + send text byte </param>
    ''' <returns>Error code</returns>
    Public Function C_DisplayText(ByVal bSendData() As Byte) As Integer
        Dim Result As Integer = 0
        Dim sRBuf(0) As Byte

        Dim tcpClient As CTcpClient = Nothing
        Dim dispMsg_Command As Byte() = {&H53, &H4D, &H2F} 'SM/ --> &H53: 'S' &H4D: 'M' &H2F:'/'
        Dim iIndex As Integer = 0
        Dim iCommand_Len As Integer = 0
        Dim sendData() As Byte
        Dim Total_Len As Integer = 0

        Try
            'Assign m_DestIP, m_DestPort to construction member, than create a instance of TCP Class 
            tcpClient = New CTcpClient(m_DestIP, m_DestPort)

            'calculate total length(bSendData() + dispMsg_Command + STX(02H) + ETX(03H))
            Total_Len = dispMsg_Command.Length + bSendData.Length + 2

            'redim buffer that will be send
            ReDim sendData(Total_Len - 1)

            'Add STX
            sendData(0) = TCP_STX

            'Add dispMsg_Command
            iIndex = 1
            iCommand_Len = dispMsg_Command.Length
            Array.Copy(dispMsg_Command, 0, sendData, iIndex, iCommand_Len)

            'Add SndData
            iIndex = iIndex + iCommand_Len
            iCommand_Len = bSendData.Length
            Array.Copy(bSendData, 0, sendData, iIndex, iCommand_Len)

            'Add ETX
            sendData(Total_Len - 1) = TCP_ETX

            'send text
            tcpClient.SendData(sendData, sRBuf)
            tcpClient.TcpClientClose()

            'check reply code (ACK:06H)
            If sRBuf(0) = TCP_ACK Then
                Result = EM_SUCCESS
            Else
                Result = EM_ERR_TIMOUT
            End If

        Catch ex As Exception
            Result = EM_ERR_COMMAND_EXECUTION_FAILED
        End Try

        Return Result
    End Function

End Class
