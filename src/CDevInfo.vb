Public Class CDevInfo
    Private m_sIP As String
    Private m_sPort As String
    Private m_sDevName As String
    Private m_sMAC As String

    Public Property IP_Address() As String
        Get
            Return m_sIP
        End Get
        Set(ByVal Value As String)
            m_sIP = Value
        End Set
    End Property
    Public Property Port() As String
        Get
            Return m_sPort
        End Get
        Set(ByVal Value As String)
            m_sPort = Value
        End Set
    End Property
    Public Property Device_Name() As String
        Get
            Return m_sDevName
        End Get
        Set(ByVal Value As String)
            m_sDevName = Value
        End Set
    End Property
    Public Property MAC_Address() As String
        Get
            Return m_sMAC
        End Get
        Set(ByVal Value As String)
            m_sMAC = Value
        End Set
    End Property
    Public Sub New(ByVal sIP As String, ByVal sPort As String, ByVal sDevName As String, ByVal sMAC As String)

        m_sIP = sIP
        m_sPort = sPort
        m_sDevName = sDevName
        m_sMAC = sMAC

    End Sub
End Class
