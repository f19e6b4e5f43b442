''' <summary>
''' Windows form that finds devices on the network, lists them in a grid and sends commands to the
''' one whose IP and port sit in two text boxes. On load and on refresh, the broadcast reply is
''' parsed into CDevInfo rows for dgvFat810Dev, and clicking a row copies its first two cells into
''' the IP and port boxes. The toolbar handlers gather settings through a SettingIPPort dialog, call
''' CFAT810_NC and turn the error code into text with CFAT810Base.GetMsg. The LCD buttons build a
''' CFAT810_LD from the boxes on each click. Every result goes through DisplayMsg into rtbDisplay.
''' </summary>
Public Class MainFrm
    Private Sub DisplayMsg(InsertMsg As String)

        Dim CurMsg As String = ""
        Dim Seperator As String = ""

        ' An empty message is dropped here, so callers can pass "" to show nothing.
        If InsertMsg.Length <= 0 Then
            Exit Sub
        End If

        CurMsg = rtbDisplay.Text

        ' New text goes on top, newest first, and a separator is added only when old text exists;
        ' for example, inserting "B" above "A" gives "B", a line of '=', then "A".
        If CurMsg.Length > 0 Then
            Seperator = vbNewLine + "============" + vbNewLine
        End If

        rtbDisplay.Text = InsertMsg + Seperator + CurMsg

    End Sub
    Private Sub UpdateFat810DevicesInfo()

        Dim strRtn As String = ""
        Dim LstInfo As List(Of CDevInfo) = New List(Of CDevInfo)

        Dim NumField As Integer = 0
        Dim sArr() As String
        Dim strBuf() As String
        Dim NumOfRow As Integer = 0
        Dim i As Integer = 0
        Dim strTmp As String = ""
        Dim NumOfAddedRec As Integer = 0

        NumField = 0
        NumOfRow = 0
        sArr = New String(0) {}
        strBuf = New String(0) {}

        Dim FAT810devNC As New CFAT810_NC
        ' The broadcast reply is fetched again here, apart from the Broadcast button, and the
        ' error code is ignored; an empty reply leaves the grid as it was.
        FAT810devNC.C_Broadcast(strRtn)

        If strRtn.Length <= 0 Then
            Exit Sub
        End If

        ' Line breaks become a "|0d0a|" marker so GetToken can split on one delimiter string.
        strRtn = strRtn.Replace(vbNewLine, "|0d0a|")

        CommonLib.GetToken(strRtn, "|0d0a|", sArr) 'set of Value ('A' XXX/YYY/EEE/SSS)

        NumOfRow = sArr.GetUpperBound(0)

        For i = 0 To NumOfRow

            NumField = sArr(i).Length

            If NumField <= 0 Then
                Continue For
            End If

            NumField -= 1
            ' Drops the leading ID character; a one-character row becomes "" and then fails the
            ' field-count check below.
            strTmp = sArr(i).Substring(1, NumField) ' remove first ID character

            CommonLib.GetToken(strTmp, "/", strBuf)

            NumField = strBuf.Length

            ' Only rows with exactly seven '/'-separated fields are kept; for example,
            ' "Xa/b/c/d/e/f/g" becomes CDevInfo("g", "b", "f", "a").
            If Not NumField = 7 Then
                Continue For
            End If


            LstInfo.Add(New CDevInfo(strBuf(6), strBuf(1), strBuf(5), strBuf(0)))
            NumOfAddedRec += 1
        Next

        ' The grid is rebound only when at least one record was parsed, so a reply with no valid
        ' rows keeps the previous list.
        If NumOfAddedRec > 0 Then
            dgvFat810Dev.DataSource = LstInfo
        End If

    End Sub
    Private Sub Init_FrmCtrlObj()

        txtFAT810IP.Text = ""
        txtFAT810Port.Text = ""

    End Sub
    Private Sub tlsp_btBroadcast_Click(sender As System.Object, e As System.EventArgs) Handles tlsp_btBroadcast.Click
        ' Declare the variables
        Dim ErrCode As Integer = 0
        Dim strRtn As String = ""

        Dim FAT810devNC As New CFAT810_NC

        Cursor.Current = Cursors.WaitCursor

        ErrCode = FAT810devNC.C_Broadcast(strRtn)

        ' The raw broadcast reply is shown when there is one; when it is empty, the text for the
        ' error code is shown instead.
        If strRtn.Length <= 0 Then
            strRtn = CFAT810Base.GetMsg(ErrCode)

        End If

        DisplayMsg(strRtn)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tlsp_btClear_Click(sender As System.Object, e As System.EventArgs) Handles tlsp_btClear.Click
        rtbDisplay.Clear()
    End Sub

    Private Sub tlsp_btChangeIP_Click(sender As System.Object, e As System.EventArgs) Handles tlsp_btChangeIP.Click

        Dim strDisplay As String = ""
        Dim ErrCode As Integer = 0
        Dim SetDlg As New SettingIPPort
        Dim FAT810devNC As New CFAT810_NC

        Cursor.Current = Cursors.WaitCursor


        SetDlg.InitialSetIPDlg()
        SetDlg.ShowDialog()


        ' If the dialog was cancelled, strDisplay stays "" and DisplayMsg shows nothing.
        If SetDlg.IsSet Then
            ErrCode = FAT810devNC.C_AssignIP(SetDlg.MacAddress, SetDlg.NewIP, "")
            strDisplay = "Assign IP: " + CFAT810Base.GetMsg(ErrCode)
        End If
        SetDlg.Dispose()

        DisplayMsg(strDisplay)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub tlsp_btSetPort_Click(sender As System.Object, e As System.EventArgs) Handles tlsp_btSetPort.Click
        Dim strDisplay As String = ""
        Dim ErrCode As Integer = 0
        Dim SetDlg As New SettingIPPort
        Dim FAT810devNC As New CFAT810_NC

        Cursor.Current = Cursors.WaitCursor


        SetDlg.InitialSetPortDlg()
        SetDlg.ShowDialog()


        If SetDlg.IsSet Then

            ' Str puts a leading space before a non-negative number, so Trim strips it before the
            ' value is sent; the message text below keeps that space.
            ErrCode = FAT810devNC.S_Port(SetDlg.NewIP, Str(SetDlg.NewPort).Trim)
            strDisplay = "Set Port:" + Str(SetDlg.NewPort) + " is " + CFAT810Base.GetMsg(ErrCode)

            ' An error code of zero or more counts as success here, and only then is the reboot
            ' note added.
            If ErrCode >= 0 Then
                strDisplay += ", need reboot the FAT810 Device."

            End If
        End If
        SetDlg.Dispose()

        DisplayMsg(strDisplay)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub tlsp_btTestTCP_Click(sender As System.Object, e As System.EventArgs) Handles tlsp_btTestTCP.Click
        Dim strDisplay As String = ""
        Dim ErrCode As Integer = 0
        Dim SetDlg As New SettingIPPort
        Dim FAT810devNC As New CFAT810_NC

        Cursor.Current = Cursors.WaitCursor


        SetDlg.InitialTestTCP()
        SetDlg.ShowDialog()


        If SetDlg.IsSet Then
            ErrCode = FAT810devNC.TestTcpConnect(SetDlg.NewIP, Str(SetDlg.NewPort))
            strDisplay = "Test TCP:" + CFAT810Base.GetMsg(ErrCode)
        End If
        SetDlg.Dispose()

        DisplayMsg(strDisplay)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MainFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The grid is filled first, then both boxes start pink because they are empty.
        UpdateFat810DevicesInfo()
        txtFAT810IP.BackColor = Color.Pink
        txtFAT810Port.BackColor = Color.Pink
    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        UpdateFat810DevicesInfo()
    End Sub

    Private Sub dgvFat810Dev_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFat810Dev.CellClick
        ' RowIndex is -1 for a header click, which this check skips.
        If dgvFat810Dev.RowCount > 0 AndAlso e.RowIndex >= 0 Then
            Init_FrmCtrlObj()
            ' Setting Text fires txtFAT810_TextChanged, which recolors the boxes.
            txtFAT810IP.Text = dgvFat810Dev(0, e.RowIndex).Value
            txtFAT810Port.Text = dgvFat810Dev(1, e.RowIndex).Value
        End If

    End Sub

    Private Sub btnSendBinary_Click(sender As System.Object, e As System.EventArgs) Handles btnSendBinary.Click
        Dim sendAsciiFrm As SendAsciiCodeFrm = Nothing

        Cursor.Current = Cursors.WaitCursor

        ' The form is built from the raw box text; any exception from building or showing it is
        ' reported as a bad IP or port.
        Try
            sendAsciiFrm = New SendAsciiCodeFrm(txtFAT810IP.Text, txtFAT810Port.Text)

            sendAsciiFrm.ShowDialog()
            sendAsciiFrm.Dispose()

        Catch ex As Exception

            MsgBox("The FAT8xx's IP or Port value is error!!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btLCDSend_Click(sender As System.Object, e As System.EventArgs) Handles btLCDSend.Click

        Dim LCD_fat810 As CFAT810_LD = Nothing
        Dim ErrCode As Integer = 0
        Dim strDisplay As String = ""

        ' A CFAT810_LD that fails to build from the box text ends the handler before the wait
        ' cursor is set.
        Try
            LCD_fat810 = New CFAT810_LD(txtFAT810IP.Text, txtFAT810Port.Text)
        Catch ex As Exception
            MsgBox("The FAT8xx's IP or Port value is error!!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End Try

        Cursor.Current = Cursors.WaitCursor

        ErrCode = LCD_fat810.C_DisplayText(txtLCDInput.Text)

        ' Only failures are reported; a successful send prints nothing.
        If ErrCode < 0 Then
            strDisplay = "DisplayText: " + CFAT810Base.GetMsg(ErrCode)
            DisplayMsg(strDisplay)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnclear_Click(sender As System.Object, e As System.EventArgs) Handles btnclear.Click
        Dim LCD_fat810 As CFAT810_LD = Nothing
        Dim ErrCode As Integer = 0
        Dim strDisplay As String = ""

        Try
            LCD_fat810 = New CFAT810_LD(txtFAT810IP.Text, txtFAT810Port.Text)
        Catch ex As Exception
            MsgBox("The FAT8xx's IP or Port value is error!!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Exit Sub
        End Try

        Cursor.Current = Cursors.WaitCursor

        ErrCode = LCD_fat810.C_ClearDisplay()

        If ErrCode < 0 Then
            strDisplay = "ClearDisplay: " + CFAT810Base.GetMsg(ErrCode)
            DisplayMsg(strDisplay)
        Else
            ' The input box is cleared only after the device display was cleared without error.
            txtLCDInput.Text = ""
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub txtFAT810_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFAT810IP.TextChanged, txtFAT810Port.TextChanged
        Dim lenFATIP As Integer = txtFAT810IP.Text.Length
        Dim lenFATPort As Integer = txtFAT810Port.Text.Length

        ' An empty box turns pink, but a box turns white only when both are filled, so while one
        ' is empty the other keeps its previous color.
        If lenFATIP = 0 Or lenFATPort = 0 Then
            If lenFATIP = 0 Then
                txtFAT810IP.BackColor = Color.Pink
            End If

            If lenFATPort = 0 Then
                txtFAT810Port.BackColor = Color.Pink
            End If
        Else
            If lenFATIP > 0 Then
                txtFAT810IP.BackColor = Color.White
            End If

            If lenFATPort > 0 Then
                txtFAT810Port.BackColor = Color.White
            End If

        End If
    End Sub
End Class
