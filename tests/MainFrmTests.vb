Imports System.Reflection

Public Class MainFrmTests
    Inherits StandIns

    Private Shared Function GridRows(ByVal frm As MainFrm) As String()
        Dim rows As New List(Of String)
        For Each row As DataGridViewRow In frm.dgvFat810Dev.Rows
            If Not row.IsNewRow Then
                rows.Add(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
            End If
        Next
        rows.Sort()
        Return rows.ToArray()
    End Function

    <Fact>
    Public Sub Start_ListsDevices_AndRefreshFindsAMovedOne()
        Using frm As New MainFrm
            frm.Show()

            Assert.Equal("FAT810 Demo", frm.Text)
            Assert.Equal({"127.0.0.2|1001|Lobby|00-18-4D-50-12-68", "127.0.0.3|1002|Office|00-18-4D-50-12-69"}, GridRows(frm))
            ' Pink marks the device boxes as not yet chosen; a row click turns them white.
            Assert.Equal(Color.Pink, frm.txtFAT810IP.BackColor)
            Assert.Equal(Color.Pink, frm.txtFAT810Port.BackColor)

            Assert.Equal(0, New CFAT810_NC().C_AssignIP(DEFAULT_MAC_DECIMAL, "127.0.0.7", ""))
            frm.btnRefresh.PerformClick()

            Assert.Equal({"127.0.0.3|1002|Office|00-18-4D-50-12-69", "127.0.0.7|1001|Lobby|00-18-4D-50-12-68"}, GridRows(frm))
        End Using
    End Sub

    <Fact>
    Public Sub RowClick_FillsTheBoxes_WhichTurnWhite()
        ' With Office stopped only Lobby answers, so row 0 can only be Lobby.
        m_Second.Stop()
        Using frm As New MainFrm
            frm.Show()

            ' OnCellClick is protected, so reflection calls it to raise CellClick as a mouse click
            ' would, here on column 2 of row 0.
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
                .Invoke(frm.dgvFat810Dev, {New DataGridViewCellEventArgs(2, 0)})

            Assert.Equal("127.0.0.2", frm.txtFAT810IP.Text)
            Assert.Equal("1001", frm.txtFAT810Port.Text)
            Assert.Equal(Color.White, frm.txtFAT810IP.BackColor)
            Assert.Equal(Color.White, frm.txtFAT810Port.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarBroadcast_ShowsEachReply_ClearEmpties_NoDeviceTimesOut()
        Using frm As New MainFrm
            frm.Show()

            frm.tlsp_btBroadcast.PerformClick()
            Assert.Contains("A00-18-4D-50-12-68/1001/255.0.0.0/127.0.0.1/1.00/Lobby/127.0.0.2" & vbCrLf, frm.rtbDisplay.Text)
            Assert.Contains("A00-18-4D-50-12-69/1002/255.0.0.0/127.0.0.1/1.00/Office/127.0.0.3" & vbCrLf, frm.rtbDisplay.Text)

            frm.tlsp_btClear.PerformClick()
            Assert.Equal("", frm.rtbDisplay.Text)

            StopAll()
            frm.tlsp_btBroadcast.PerformClick()
            Assert.Equal(" ERR_TIMOUT!", frm.rtbDisplay.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LCDSendAndClear_ReachTheSelectedDevice_ErrorsGoToTheMessageBox()
        Using frm As New MainFrm
            frm.Show()
            frm.txtFAT810IP.Text = "127.0.0.2"
            frm.txtFAT810Port.Text = "1001"
            frm.txtLCDInput.Text = "Hello FAT810~"

            frm.btLCDSend.PerformClick()
            ' The LCD text arrives unchanged, tilde included.
            Assert.Equal("Hello FAT810~", m_First.LCD)

            frm.btnclear.PerformClick()
            Assert.Equal("", m_First.LCD)
            Assert.Equal("", frm.txtLCDInput.Text)
            ' Clear empties the device LCD, the input box and the message display alike.
            Assert.Equal("", frm.rtbDisplay.Text)

            frm.txtFAT810Port.Text = "1009"
            frm.btLCDSend.PerformClick()
            ' Nothing listens on 1009, so the failure lands in rtbDisplay, prefixed with the
            ' call's name.
            Assert.Equal("DisplayText:  ERR_COMMAND_EXECUTION_FAILED!", frm.rtbDisplay.Text)
        End Using
    End Sub
End Class
