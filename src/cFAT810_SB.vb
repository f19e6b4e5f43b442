''' <summary>
''' Sends beep commands to a remote device over TCP, using the address and port given at
''' construction or set through the properties. Each C_SoundBeeper call opens a fresh connection,
''' sends one framed command, closes the connection and returns the send result or an error code.
''' </summary>
Public Class CFAT810_SB
    Inherits CFAT810Base
    Private m_DestIP As String
    Private m_DestPort As String

    Public Property FAT810_IP As String
        Get
            Return m_DestIP
        End Get
        Set(ByVal value As String)
            m_DestIP = value
        End Set
    End Property

    Public Property FAT810_Port As String
        Get
            Return m_DestPort
        End Get
        Set(ByVal value As String)
            m_DestPort = value
        End Set
    End Property

    Public Sub New(ByVal sIP As String, ByVal sPort As String)
        ' Either empty value raises ArgumentException before any field is set.
        If sIP.Length = 0 Or sPort.Length = 0 Then
            Throw New System.ArgumentException
        End If
        m_DestIP = sIP
        m_DestPort = sPort
    End Sub
    ''' Purpose: Execute Sound Beep operation
    ''' ======
    '''
    ''' Return:  Non-Negative value if successful, otherwise error code.
    ''' ======
    ''' Methodology:
    ''' ==============
    '''
    ''' Open a Tcp/Ip socket based on set IP Address and Port. 
    ''' 
    ''' Housekeeping:
    ''' ============
    '''
    ''' Closes Tcp/Ip socket upon completion.
    '''
    Public Function C_SoundBeeper(ByVal sPatt As String) As Integer
        Dim TcpClient As CTcpClient = Nothing
        Dim MsgIn(0) As Byte
        Dim MsgOut As String
        Dim MsgOut_b() As Byte
        Dim nResult As Integer = 0

        ' A pattern of "12" goes out as STX, "B/12", ETX.
        MsgOut = Chr(TCP_STX) & "B/" & sPatt & Chr(TCP_ETX)
        Try
            MsgOut_b = System.Text.Encoding.ASCII.GetBytes(MsgOut)
            TcpClient = New CTcpClient(m_DestIP, CInt(m_DestPort))

            nResult = TcpClient.SendData(MsgOut_b, MsgIn)

            TcpClient.TcpClientClose()
        Catch ex As Exception
            ' Any exception in the block yields this code, including a non-numeric port failing
            ' CInt or a failed connection.
            nResult = EM_ERR_COMMAND_EXECUTION_FAILED
        End Try

        Return nResult
    End Function

End Class
