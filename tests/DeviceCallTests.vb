Public Class DeviceCallTests
    Inherits StandIns

    <Fact>
    Public Sub SetIPDialog_AssignIP_MovesTheDevice_UnknownMacTimesOut()
        Dim nc As New CFAT810_NC
        Dim sReplies As String = ""
        Using dlg As New SettingIPPort
            dlg.InitialSetIPDlg()
            dlg.Show()
            dlg.txtIP1.Text = "127"
            dlg.txtIP2.Text = "0"
            dlg.txtIP3.Text = "0"
            dlg.txtIP4.Text = "9"
            dlg.btnSetIPandPort.PerformClick()

            Assert.True(dlg.IsSet)
            Assert.Equal(CFAT810Base.EM_SUCCESS, nc.C_AssignIP(dlg.MacAddress, dlg.NewIP, ""))
        End Using

        nc.C_Broadcast(sReplies)
        Assert.Contains("/Lobby/127.0.0.9" & vbCrLf, sReplies)
        Assert.DoesNotContain("/127.0.0.2" & vbCrLf, sReplies)

        Assert.Equal(CFAT810Base.EM_ERR_TIMOUT, nc.C_AssignIP("1.2.3.4.5.6", "127.0.0.10", ""))
    End Sub

    <Fact>
    Public Sub UdpClient_KeepsAReplyToASendMadeWhileItWaits()
        Dim udp As New CUdpClient(65535)
        Dim sReply As String = ""
        ' Both halves wait before sending: 30 ms stays inside the 100 ms receive timeout, and 300
        ' ms goes past it.
        Threading.Thread.Sleep(30)

        udp.SendData("GPN", "127.0.0.2", 65535)
        Assert.Equal(CFAT810Base.EM_SUCCESS, New CFAT810_NC().GetResult_UDP(udp, sReply))
        ' Closed before the next CUdpClient binds the same local port 65535.
        udp.UdpClientClose()
        Assert.Equal("A1001", sReply)

        ' A wait past the 100 ms receive timeout still gets the reply.
        udp = New CUdpClient(65535)
        Threading.Thread.Sleep(300)
        udp.SendData("GPN", "127.0.0.3", 65535)
        Assert.Equal(CFAT810Base.EM_SUCCESS, New CFAT810_NC().GetResult_UDP(udp, sReply))
        udp.UdpClientClose()
        Assert.Equal("A1002", sReply)
    End Sub

    <Fact>
    Public Sub SetPort_ThenGetPortReadsIt()
        Dim nc As New CFAT810_NC
        Dim sPort As String = ""

        Assert.Equal(CFAT810Base.EM_SUCCESS, nc.S_Port("127.0.0.2", "2001"))
        Assert.Equal(CFAT810Base.EM_SUCCESS, nc.G_Port("127.0.0.2", sPort))
        Assert.Equal("2001", sPort)
        Assert.Equal(CFAT810Base.EM_ERR_COMMAND_EXECUTION_FAILED, nc.S_Port("127.0.0.2", "70000"))
    End Sub

    <Fact>
    Public Sub TestTcpConnect_SucceedsOnTheDevicePort_FailsOnAClosedOne()
        Dim nc As New CFAT810_NC
        ' Str puts a leading space before a positive number, so the port arrives as " 1001".
        ' Nothing listens on 1009.
        Assert.Equal(CFAT810Base.EM_SUCCESS, nc.TestTcpConnect("127.0.0.2", Str(1001)))
        Assert.Equal(CFAT810Base.EM_ERR_COMMAND_EXECUTION_FAILED, nc.TestTcpConnect("127.0.0.2", Str(1009)))
    End Sub

    <Fact>
    Public Sub DisplayText_ReachesTheLCD_ClearDisplayClearsIt()
        Dim ld As New CFAT810_LD("127.0.0.3", "1002")

        Assert.Equal(CFAT810Base.EM_SUCCESS, ld.C_DisplayText("Office"))
        Assert.Equal("Office", m_Second.LCD)
        Assert.Equal(CFAT810Base.TCP_ACK, ld.C_ClearDisplay())
        Assert.Equal("", m_Second.LCD)

        Assert.Throws(Of ArgumentException)(Function() New CFAT810_LD("", "1002"))
    End Sub

    <Fact>
    Public Sub SetIOState_ThenGetIOStateReadsIt()
        Dim io As New CFAT810_ExtendedCableIO
        Dim sMsg As String = ""

        Assert.Equal(CFAT810Base.EM_SUCCESS, io.S_IOState("127.0.0.2", "3", "1", sMsg))
        Assert.Equal("A", sMsg)
        Assert.Equal(CFAT810Base.EM_SUCCESS, io.G_IOState("127.0.0.2", "3", sMsg))
        Assert.Equal("A1", sMsg)
    End Sub

    <Fact>
    Public Sub SoundBeeper_ReachesTheDevice()
        Assert.Equal(CMsgInfo.SUCCESS, New CFAT810_SB("127.0.0.2", "1001").C_SoundBeeper("12"))
        Assert.Equal("12", m_First.Beep)
    End Sub
End Class
