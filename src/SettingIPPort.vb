''' <summary>
''' A modal dialog that collects either a new IP for a MAC address, a new port for an IP, or an IP
''' and port to test a TCP connection. The caller first calls one of the three Initial methods,
''' which set the title, enable and label the input groups, and set one mode flag. The Set/Test
''' button then builds the values from the text boxes according to that flag, sets IsSet and closes
''' the dialog. The caller reads the results through the read-only properties afterwards, and Cancel
''' clears them all first.
''' </summary>
Public Class SettingIPPort
    Private m_IsSet As Boolean = False
    Private m_IsSetIP As Boolean = False
    Private m_IsSetPort As Boolean = False
    Private m_IsTestTCP As Boolean = False

    Private m_sMacAdd As String = ""
    Private m_sNewIP As String = ""
    ''' <summary>
    ''' -1 means no port was read, and Cancel puts this value back.
    ''' </summary>
    Private m_iNewPort As Integer = -1

    Public ReadOnly Property IsSet() As Boolean
        Get
            Return m_IsSet
        End Get
    End Property

    Public ReadOnly Property MacAddress() As String
        Get
            Return m_sMacAdd
        End Get
    End Property

    Public ReadOnly Property NewIP() As String
        Get
            Return m_sNewIP
        End Get
    End Property

    Public ReadOnly Property NewPort() As Integer
        Get
            Return m_iNewPort
        End Get
    End Property

    Public ReadOnly Property IsSetIP() As Boolean
        Get
            Return m_IsSetIP
        End Get
    End Property

    Public ReadOnly Property IsSetPort() As Boolean
        Get
            Return m_IsSetPort
        End Get
    End Property

    Public Sub InitialSetPortDlg()
        Me.Text = "Setting Port"

        gpPort.Enabled = True
        gpPort.Text = "New Port"

        gpIPaddr.Enabled = True
        gpIPaddr.Text = "Destination IP"

        ' This flag selects the port branch when the button is clicked, so the MAC text is ignored
        ' in this mode.
        m_IsSetPort = True

        btnSetIPandPort.Text = "Set"

        gpMac.Enabled = False
    End Sub

    Public Sub InitialSetIPDlg()
        Me.Text = "Setting IP"

        gpMac.Enabled = True
        gpMac.Text = "Destination MAC"

        gpIPaddr.Enabled = True
        gpIPaddr.Text = "New IP"

        m_IsSetIP = True

        btnSetIPandPort.Text = "Set"

        gpPort.Enabled = False
    End Sub

    Public Sub InitialTestTCP()
        Me.Text = "Test TCP Connection"

        gpPort.Enabled = True
        gpPort.Text = "Destination Port"

        gpIPaddr.Enabled = True
        gpIPaddr.Text = "Destination IP"

        m_IsTestTCP = True

        btnSetIPandPort.Text = "Test"

        gpMac.Enabled = False
    End Sub

    ''' <summary>
    ''' The mode flags are checked in the order IP, port, test, so the first one set decides which
    ''' values are read. If no Initial method was called, only IsSet becomes True.
    ''' </summary>
    Private Sub btnSetIPandPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetIPandPort.Click
        m_IsSet = True

        If m_IsSetIP Then
            m_sMacAdd = txtMac1.Text + "." + txtMac2.Text + "." + txtMac3.Text + "." + txtMac4.Text + "." + txtMac5.Text + "." + txtMac6.Text
            m_sNewIP = txtIP1.Text + "." + txtIP2.Text + "." + txtIP3.Text + "." + txtIP4.Text
        ElseIf m_IsSetPort Then
            m_sNewIP = txtIP1.Text + "." + txtIP2.Text + "." + txtIP3.Text + "." + txtIP4.Text
            ' Val reads the leading number, so "8080" gives 8080, "80ab" gives 80, and empty text
            ' gives 0.
            m_iNewPort = Val(txtPort.Text)
        ElseIf m_IsTestTCP Then
            m_sNewIP = txtIP1.Text + "." + txtIP2.Text + "." + txtIP3.Text + "." + txtIP4.Text
            m_iNewPort = Val(txtPort.Text)
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing the flags and values here means a caller that sees IsSet False also finds empty
    ''' strings and a port of -1.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_IsSet = False
        m_IsSetIP = False
        m_IsSetPort = False
        m_IsTestTCP = False

        m_sMacAdd = ""
        m_sNewIP = ""
        m_iNewPort = -1

        Me.Close()
    End Sub
End Class
