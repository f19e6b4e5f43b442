Imports System.Net.Sockets
Imports System.Threading
Imports System.Text

''' <summary>
''' Connects in the constructor with a 3 s limit, then runs two loops: one appends received text,
''' the other writes SendData when it is not empty. Both directions use code page 437.
''' </summary>
Public Class CTCPClient2
   

#Region "ClassVariable"

    Private m_DataStream As NetworkStream = Nothing
    Private m_tcpClient As TcpClient = Nothing
    Private m_sReceiveData As String = ""
    Private m_ReceiveLock As New Object
    Private m_sSendData As String = ""

    Private m_trSend As Thread = Nothing
    Private m_trListen As Thread = Nothing

    Private m_bActive As Boolean = False

    Private m_sIP As String = ""
    Private m_sPort As String = ""

    Private m_iresult As Integer = 0
    Private m_TimeoutObj As ManualResetEvent = Nothing
    Private m_SocketException As Exception = Nothing

    Private m_bConnectSuccess As Boolean = False

#End Region


#Region "Class Property"

    Public ReadOnly Property getIP()
        Get
            Return m_sIP
        End Get
    End Property

    Public ReadOnly Property getPort()
        Get
            Return m_sPort
        End Get
    End Property

    ''' <summary>
    ''' 100 after a normal loop pass or a normal stop, -100 after a loop error or once the server has
    ''' closed the connection.
    ''' </summary>
    Public ReadOnly Property getResult()
        Get
            Return m_iresult
        End Get
    End Property

    ''' <summary>
    ''' A non-empty value is written by the send thread, which then resets it to "".
    ''' </summary>
    Public Property SendData()

        Get
            Return m_sSendData
        End Get

        Set(ByVal value)
            m_sSendData = CStr(value)
        End Set
    End Property

    Public ReadOnly Property getReceiveLen()
        Get
            Return m_sReceiveData.Length
        End Get
    End Property

    ''' <summary>
    ''' Returns the buffered text and empties the buffer, so each received piece is returned once.
    ''' </summary>
    Public ReadOnly Property ReceiveData() As String

        Get
            Dim sReceive As String = ""

            SyncLock m_ReceiveLock
                sReceive = m_sReceiveData
                m_sReceiveData = ""
            End SyncLock

            Return sReceive
        End Get
    End Property


#End Region


#Region "Constructor"


    Public Sub New(ByVal sServIP As String, ByVal sServPort As String)

        Dim bConnectEnded As Boolean

        'check the input aggs
        If (sServIP.Length <= 0 Or sServPort.Length <= 0) Then
            Throw New ArgumentException("the IP or Port is NULL!")
        End If

        Try

            'use the asynchronous mode to connect the TCP server but it is a timeout mode connection.

            m_TimeoutObj = New ManualResetEvent(False)
            m_TimeoutObj.Reset()

            m_tcpClient = New TcpClient()

            ' use asynchronous mode to connect the server

            m_tcpClient.BeginConnect(sServIP, CInt(sServPort), New AsyncCallback(AddressOf CallBackMethod), m_tcpClient)
            ' True means the callback ran, on success or failure, so m_bConnectSuccess decides.
            ' False means 3000 ms passed.
            bConnectEnded = m_TimeoutObj.WaitOne(3000, False)


            If (bConnectEnded) Then

                If Not m_bConnectSuccess Then
                    m_tcpClient.Close()
                    Throw m_SocketException
                End If

            Else

                m_tcpClient.Close()
                Throw New TimeoutException("TimeOut Exception")

            End If


            'initialize the network stream ,used to send and read the data from the specify IP address
            'within asynchronous mode TCP server.


            m_DataStream = m_tcpClient.GetStream()

            m_sIP = sServIP
            m_sPort = sServPort

            'initialize the network listen thread and send thread

            m_trListen = New Thread(AddressOf ListenThread)
            m_trSend = New Thread(AddressOf SendThread)

            ' Must be True before Start, or both loops exit at once.
            m_bActive = True


            'start the thread
            m_trListen.Start()
            m_trSend.Start()


        Catch ex As Exception
            Throw ex
        End Try


    End Sub

#End Region

#Region "Private Sub"

    Private Sub CallBackMethod(ByVal asyncresult As IAsyncResult)

        Dim _tcpclient As TcpClient

        Try

            _tcpclient = CType(asyncresult.AsyncState, TcpClient)

            ' After a timeout the constructor has closed the client, and EndConnect is skipped.
            If (_tcpclient.Client IsNot Nothing) Then

                ' if success connect to the TCP server,then EndConnect 
                _tcpclient.EndConnect(asyncresult)
                m_bConnectSuccess = True

            End If

        Catch ex As Exception

            m_SocketException = ex
            m_bConnectSuccess = False

        Finally


            ' In Finally so the constructor's wait always ends, whether the connect worked or not.
            m_TimeoutObj.Set()

        End Try

    End Sub


    Private Sub ListenThread()
        Dim ibytelen As Integer
        Dim baInMessage() As Byte

        'set local variable
        baInMessage = New Byte(0) {}
        ibytelen = 0

        Dim sMsg As String = ""

        While m_bActive

            If m_DataStream Is Nothing Then
                Continue While
            End If

            Try

                If (m_DataStream.CanRead = True) Then

                    ' New Byte(n) has n + 1 elements, and Read fills at most n.
                    baInMessage = New Byte(m_tcpClient.ReceiveBufferSize) {}
                    ibytelen = m_DataStream.Read(baInMessage, 0, m_tcpClient.ReceiveBufferSize)
                    ' Read gives 0 once the server has closed the connection, which ends the loop as an error.
                    If ibytelen = 0 Then
                        Throw New IO.EndOfStreamException("The server closed the connection.")
                    End If
                    sMsg = Encoding.GetEncoding(437).GetString(baInMessage)
                    'Receive string
                    sMsg = sMsg.Substring(0, ibytelen)

                    SyncLock m_ReceiveLock
                        m_sReceiveData = m_sReceiveData + sMsg
                    End SyncLock

                End If

                m_iresult = CMsgInfo.SUCCESS
               
            Catch _exception As Exception
                ProcessException(_exception)
                Exit Sub

            End Try

        End While

    End Sub


    Private Sub SendThread()

        While m_bActive

            If m_DataStream Is Nothing Then
                Continue While
            End If

            Try
                'In As message mode is not now ,only out.
                If (m_sSendData.Length > 0 AndAlso m_DataStream.CanWrite = True) Then
                    Dim sSend As String = m_sSendData
                    Dim baOutMessage As Byte() = Encoding.GetEncoding(437).GetBytes(sSend)

                    m_DataStream.Write(baOutMessage, 0, baOutMessage.Length)
                    ' Cleared after Write so the same text is not sent twice; text set during the Write stays to be sent.
                    Interlocked.CompareExchange(m_sSendData, "", sSend)
                End If
                m_iresult = CMsgInfo.SUCCESS
                
            Catch _exception As Exception
                ProcessException(_exception)
                Exit Sub

            End Try

        End While

    End Sub


    Private Sub ProcessException(ByVal ex As Exception)

        ' CloseConnect's Abort arrives here. With m_bActive already False, it counts as a normal
        ' stop.
        If TypeOf ex Is ThreadAbortException Then
            'If the thread of listen and send is abort ,just cancel the exception.
            'because it is normal stop.

            If Not m_bActive Then
                'change the thread abort mode

                m_iresult = CMsgInfo.SUCCESS

            End If
        Else
            'Otherwise ,Set error.

            m_bActive = False
            ' Both loops test m_bActive, so an error in one stops the other.
            m_iresult = CMsgInfo.ERR_FAILED
        End If

    End Sub

#End Region

#Region "Public Sub"

    ''' <summary>
    ''' A second call does nothing, since the flag is False and the fields are Nothing.
    ''' </summary>
    Public Sub CloseConnect()

        'Close Receive and Send Thread
        If (m_bActive) Then
            ' Cleared before Abort so ProcessException treats the aborts as a normal stop.
            m_bActive = False
            m_trSend.Abort()
            m_trListen.Abort()

        End If

        'Close networkStream
        If Not m_DataStream Is Nothing Then

            m_DataStream.Close()
            m_DataStream = Nothing

        End If

        'Close Tcp client 
        If Not m_tcpClient Is Nothing Then
            m_tcpClient.Close()
            m_tcpClient = Nothing
        End If

    End Sub

#End Region


End Class
