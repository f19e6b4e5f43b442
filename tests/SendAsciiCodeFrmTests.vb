Public Class SendAsciiCodeFrmTests

    ''' <summary>
    ''' Labels are padded, such as " 65", so they are trimmed. Single fails unless exactly one
    ''' button carries the label in the current view.
    ''' </summary>
    Private Shared Sub ClickCode(ByVal frm As SendAsciiCodeFrm, ByVal sLabel As String)
        frm.gbCodebtn.Controls.OfType(Of Button).Single(Function(b) b.Text.Trim() = sLabel).PerformClick()
    End Sub

    <Fact>
    Public Sub CodeClicks_AppendCodes_AndViewByConvertsTheList()
        Using frm As New SendAsciiCodeFrm("127.0.0.2", "1001")
            frm.Show()
            Assert.Equal(256, frm.gbCodebtn.Controls.OfType(Of Button).Count())

            ClickCode(frm, "65")
            ClickCode(frm, "255")
            Assert.Equal("65,255", frm.txtSendBinaryCodes.Text)
            ' Picking Decimal from the list while in Decimal converts nothing.
            GetType(ComboBox).GetMethod("OnSelectedIndexChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(frm.cbView, {EventArgs.Empty})
            Assert.Equal("65,255", frm.txtSendBinaryCodes.Text)

            frm.cbView.SelectedIndex = 1
            ' 65 and 255 become 41 and FF.
            Assert.Equal("41,FF", frm.txtSendBinaryCodes.Text)
            ' In hexadecimal view the buttons carry hex labels, so 4A is code 74, as the switch
            ' back to decimal shows.
            ClickCode(frm, "4A")
            Assert.Equal("41,FF,4A", frm.txtSendBinaryCodes.Text)

            frm.cbView.SelectedIndex = 0
            Assert.Equal("65,255,74", frm.txtSendBinaryCodes.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NumbersTransAscii_TurnsCodesIntoLCDBytes_AndStopsAtAnUnknownSystem()
        Using frm As New SendAsciiCodeFrm("127.0.0.2", "1001")
            Dim sAscii As String = ""
            ' The empty field is skipped. Codes map one-to-one to code page 437 bytes, so 0xC9
            ' comes through where ASCII would lose it.
            frm.NumbersTransAscii("Hexadecimal", "48,,C9,2", sAscii)
            Assert.Equal(New Byte() {&H48, &HC9, &H2}, Text.Encoding.GetEncoding(437).GetBytes(sAscii))

            sAscii = "Z"
            ' An unknown number system leaves the output untouched.
            frm.NumbersTransAscii("Octal", "65", sAscii)
            Assert.Equal("Z", sAscii)

            frm.Show()
            frm.UpdateBtnCodesText("Octal")
            ' Button 65 keeps its padded decimal label after an unknown system.
            Assert.Equal(" 65", frm.gbCodebtn.Controls.OfType(Of Button)().ElementAt(65).Text)
        End Using
    End Sub

    Public Class WithDevice
        Inherits StandIns

        <Fact>
        Public Sub Send_ShowsTheCodesOnTheLCD_ClearEmptiesBoth()
            Using frm As New SendAsciiCodeFrm("127.0.0.2", "1001")
                frm.Show()
                ClickCode(frm, "72")
                ClickCode(frm, "3")
                ClickCode(frm, "105")

                frm.btnLCDMsgSend.PerformClick()
                Assert.Equal("H" & Chr(3) & "i", m_First.LCD)

                frm.btnClear.PerformClick()
                Assert.Equal("", m_First.LCD)
                Assert.Equal("", frm.txtSendBinaryCodes.Text)

                frm.txtSendBinaryCodes.Text = "72,300"
                frm.btnLCDMsgSend.PerformClick()
                ' 300 does not fit in a byte, so the send is refused with this message and the LCD
                ' stays empty.
                Assert.Equal("Result: ERR_INVALID_COMMAND!", frm.labMsg.Text)
                Assert.Equal("", m_First.LCD)
            End Using
        End Sub
    End Class
End Class
