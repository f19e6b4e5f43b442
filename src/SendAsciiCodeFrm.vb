' Builds a 16 by 16 grid of buttons, one for each byte code 0 to 255. Clicking a button builds a
' comma-separated list of codes, which is sent as raw bytes to a display reached through
' CFAT810_LD at the IP and port given to the constructor. On Load, initialize lays out the grid
' and UpdateBtnCodesText labels it, and each button click appends its trimmed label to
' txtSendBinaryCodes. Switching cbView converts the text box with NumberSystemTransfer and
' relabels the grid, and m_sNumSystem records which system the text box is in. Sending parses the
' list with NumbersTransAscii into a code page 437 string and turns that back into bytes for
' C_DisplayText.
Imports System.Text
Public Class SendAsciiCodeFrm

    ''' <summary>
    ''' Button idx sits in column idx \ 16 and row idx Mod 16, so its code is column * 16 + row;
    ''' labX heads the columns and labY the rows.
    ''' </summary>
    Protected btnCodes(255) As Button
    Protected labX(15) As Label
    Protected labY(15) As Label

    Dim m_sIP As String = ""
    Dim m_sPort As String = ""
    ' The system the code list is written in; the form starts in Decimal.
    Dim m_sNumSystem As String = "Decimal"

    ''' <summary>
    ''' The IP and port are only kept to build a new CFAT810_LD on each clear or send. An empty
    ''' value throws ArgumentException, and since Or evaluates both sides, a Nothing argument fails
    ''' on .Length.
    ''' </summary>
    Public Sub New(ByVal sIP As String, ByVal sPort As String)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        If sIP.Length = 0 Or sPort.Length = 0 Then
            Throw New ArgumentException
        Else
            m_sIP = sIP
            m_sPort = sPort
        End If
    End Sub

    ''' <summary>
    ''' Each control is created only while its slot is Nothing, so a second call adds no controls,
    ''' though it resets the header texts to the X and Y placeholders.
    ''' </summary>
    Private Sub initialize()

        Dim codefont As Font = Nothing

        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim ScWidth As Integer = 0
        Dim ScHeight As Integer = 0

        Dim tLeft As Integer = 0
        Dim tTop As Integer = 0
        Dim idx As Integer = 0

        codefont = New Font("PMingLiU", 9, FontStyle.Regular, GraphicsUnit.Point, Byte.MinValue)

        ' The box is split into 18 cells per side, 16 for codes plus room for headers; assigning
        ' to Integer rounds, so a width of 360 gives cells 20 wide.
        ScWidth = Me.gbCodebtn.Width / 18
        ScHeight = Me.gbCodebtn.Height / 18
        tTop = ScHeight
        tLeft = 3
        For x = 0 To 15
            If labY(x) Is Nothing Then
                labY(x) = New Label
                Me.gbCodebtn.Controls.Add(labY(x))
                labY(x).Font = codefont
                labY(x).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                labY(x).Width = ScWidth
                labY(x).Height = ScHeight
                labY(x).Top = tTop
                tTop += ScHeight
                labY(x).Left = tLeft
            End If
            labY(x).Text = "Y"
        Next

        ' Column headers sit at a fixed top of 10, starting one cell in from the left, while row
        ' headers run down the left edge one cell below the top.
        tTop = 10
        tLeft = ScWidth
        For y = 0 To 15
            If labX(y) Is Nothing Then
                labX(y) = New Label
                Me.gbCodebtn.Controls.Add(labX(y))
                labX(y).Font = codefont
                labX(y).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                labX(y).Width = ScWidth
                labX(y).Height = ScHeight
                labX(y).Top = tTop
                labX(y).Left = tLeft
                tLeft += ScWidth
            End If
            labX(y).Text = "X"
        Next

        For idx = 0 To 255
            x = idx Mod 16

            ' x is always 0 to 15, so this fires at idx 0, 16, 32 and so on, where a new column
            ' begins; the headers exist by now, so the position is reset under labX(idx / 16),
            ' e.g. idx 48 goes under labX(3).
            If x = 0 Or x = 16 Then
                If Not labX(x) Is Nothing Or Not labY(x) Is Nothing Then
                    y = idx / 16
                    tTop = labX(y).Top
                    tLeft = labX(y).Left + 3
                Else
                    Continue For
                End If
            End If

            If btnCodes(idx) Is Nothing Then
                btnCodes(idx) = New Button
                Me.gbCodebtn.Controls.Add(btnCodes(idx))
                AddHandler btnCodes(idx).Click, AddressOf BtnCodes_Click

                btnCodes(idx).Font = codefont
                btnCodes(idx).UseVisualStyleBackColor = True

                btnCodes(idx).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                btnCodes(idx).Width = ScWidth
                btnCodes(idx).Height = ScHeight
                ' The top is advanced before placing, so a column's first button sits one cell
                ' below its header.
                tTop += ScHeight
                btnCodes(idx).Top = tTop
                btnCodes(idx).Left = tLeft
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends one code page 437 character per comma-separated code to sAscStr, which is not
    ''' cleared first. Empty pieces are skipped, and Val reads each piece, stopping at the first
    ''' character it can't read. The value is stored in a Byte, so anything outside 0 to 255 raises
    ''' OverflowException. E.g. Decimal "72,105" and Hexadecimal "48,69" both append "Hi".
    ''' </summary>
    Public Sub NumbersTransAscii(ByVal sNumSystem As String, ByVal sTranStr As String, ByRef sAscStr As String)
        Dim sTemp As String = ""
        Dim iLenth As Integer = 0
        Dim iEndNO As Integer = 0
        Dim iStartNO As Integer = 0
        Dim iCodeLen As Integer = 0
        Dim AsciiCode() As Byte = New Byte(0) {}

        iLenth = sTranStr.Length - 1
        ' Each pass takes the piece up to the next comma, or to the end when none is left; an
        ' empty string never enters the loop.
        Do While iEndNO <= iLenth

            iEndNO = sTranStr.IndexOf(",", iEndNO)

            If iEndNO < 0 Then
                If iEndNO < iLenth Then
                    iEndNO = iLenth + 1
                Else
                    Exit Sub
                End If
            End If

            iCodeLen = iEndNO - 1 - iStartNO + 1
            If iCodeLen > 0 Then
                sTemp = sTranStr.Substring(iStartNO, iCodeLen)
                Select Case sNumSystem
                    Case "Decimal"
                        AsciiCode(0) = Val(sTemp)
                    Case "Hexadecimal"
                        AsciiCode(0) = Val("&H" & sTemp)
                    Case Else
                        Exit Sub
                End Select

                sAscStr &= Encoding.GetEncoding(437).GetString(AsciiCode)

            End If
            iStartNO = iEndNO + 1
            iEndNO = iEndNO + 1
        Loop
    End Sub

    ''' <summary>
    ''' sNumSystem is the target, and the source is read as the other system: for Decimal each piece
    ''' is read as hexadecimal, and for Hexadecimal each is read as decimal and passed to Hex. E.g.
    ''' "65,10" to Hexadecimal gives "41,A". Empty pieces are dropped, and any other target yields
    ''' "".
    ''' </summary>
    Public Function NumberSystemTransfer(ByVal sNumSystem As String, ByVal sSource As String) As String

        Dim sTarget As String = ""
        Dim sTemp As String = ""
        Dim iLenth As Integer = 0
        Dim iEndNO As Integer = 0
        Dim iStartNO As Integer = 0
        Dim iCodeLen As Integer = 0

        iLenth = sSource.Length - 1

        Do While iEndNO <= iLenth

            iEndNO = sSource.IndexOf(",", iEndNO)

            If iEndNO < 0 Then
                If iEndNO < iLenth Then
                    iEndNO = iLenth + 1
                Else
                    Exit Do
                End If
            End If

            iCodeLen = iEndNO - 1 - iStartNO + 1
            If iCodeLen > 0 Then
                sTemp = sSource.Substring(iStartNO, iCodeLen)
                If sTarget.Length > 0 Then sTarget &= ","

                Select Case sNumSystem
                    Case "Decimal"
                        sTarget &= Val("&H" & sTemp)
                    Case "Hexadecimal"
                        sTarget &= Hex(sTemp)
                End Select
            End If
            iStartNO = iEndNO + 1
            iEndNO = iEndNO + 1
        Loop

        Return sTarget
    End Function

    ''' <summary>
    ''' The titles are built in arrays first and then put on whichever controls exist, and an
    ''' unknown system returns before anything changes. In Decimal the rows read 0 to 15 and the
    ''' columns 0, 16 to 240, while in hexadecimal the row is the low digit and the column the high
    ''' digit.
    ''' </summary>
    Public Sub UpdateBtnCodesText(ByVal sNumSystem As String)
        Dim idx As Integer = 0
        Dim sXBtnTitle(15) As String
        Dim sYBtnTitle(15) As String
        Dim sBtnCodesTitle(255) As String

        idx = 0
        Select Case sNumSystem
            Case "Decimal"
                For idx = 0 To 15
                    sYBtnTitle(idx) = idx
                Next
                For idx = 0 To 15
                    sXBtnTitle(idx) = idx * 16
                Next

                For idx = 0 To 255
                    ' Str puts a leading space before a positive number; BtnCodes_Click trims it
                    ' off.
                    sBtnCodesTitle(idx) = Str(idx)
                Next
            Case "Hexadecimal"
                For idx = 0 To 15
                    sXBtnTitle(idx) = Hex(idx)
                    sYBtnTitle(idx) = Hex(idx)
                Next

                For idx = 0 To 255
                    ' Hex pads nothing, so codes below 16 show one digit, such as A for 10.
                    sBtnCodesTitle(idx) = Hex(idx)
                Next
            Case Else
                Exit Sub
        End Select

        For idx = 0 To 15
            If Not labX(idx) Is Nothing Then
                labX(idx).Text = sXBtnTitle(idx)
            End If
            If Not labY(idx) Is Nothing Then
                labY(idx).Text = sYBtnTitle(idx)
            End If
        Next

        For idx = 0 To 255
            If Not btnCodes(idx) Is Nothing Then
                btnCodes(idx).Text = sBtnCodesTitle(idx)
            End If
        Next

    End Sub

    Private Sub SendAsciiCodeFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initialize()
        UpdateBtnCodesText("Decimal")
    End Sub

    Private Sub BtnCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btnTemp As Button
        Dim iLenth As Integer = 0

        ' Only the code buttons are wired to this handler, through initialize.
        btnTemp = sender
        iLenth = txtSendBinaryCodes.Text.Length
        ' The comma keeps codes separated, as in 65,66, which is the form NumbersTransAscii and
        ' NumberSystemTransfer split on.
        If iLenth > 0 Then
            txtSendBinaryCodes.Text &= ","
        End If
        txtSendBinaryCodes.Text &= btnTemp.Text.Trim()
    End Sub

    Private Sub cbView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbView.SelectedIndexChanged
        Dim sTarNumSystem As String = ""
        sTarNumSystem = cbView.Text
        ' cbView.Text already holds the new system, so the text box is converted from the old one
        ' before the buttons are relabeled; picking the system already in use converts nothing.
        If sTarNumSystem <> m_sNumSystem Then
            txtSendBinaryCodes.Text = NumberSystemTransfer(sTarNumSystem, txtSendBinaryCodes.Text)
        End If
        m_sNumSystem = sTarNumSystem
        UpdateBtnCodesText(sTarNumSystem)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim fatLd As CFAT810_LD = Nothing
        Dim iRet As Integer = 0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' A connection object is made per click, a negative return is an error shown in labMsg,
        ' and the text box is cleared whatever the result.
        fatLd = New CFAT810_LD(m_sIP, m_sPort)

        iRet = fatLd.C_ClearDisplay()

        If iRet < 0 Then
            labMsg.Text = "Result:" & CFAT810Base.GetMsg(iRet)
        End If

        txtSendBinaryCodes.Text = ""

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnLCDMsgSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLCDMsgSend.Click
        Dim fatLd As CFAT810_LD = Nothing
        Dim iRet As Integer = 0
        Dim sTranStr As String = ""
        Dim DispMsg() As Byte

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ' cbView.Text names the system the text box is written in.
            NumbersTransAscii(cbView.Text, Me.txtSendBinaryCodes.Text, sTranStr)
        Catch ex As OverflowException
            ' A code outside 0-255 is no byte, so nothing is sent.
            labMsg.Text = "Result:" & CFAT810Base.GetMsg(CFAT810Base.EM_ERR_INVALID_COMMAND)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End Try
        labMsg.Text = ""

        fatLd = New CFAT810_LD(m_sIP, m_sPort)
        ' The string built with code page 437 is turned back into bytes with the same code page.
        DispMsg = Encoding.GetEncoding(437).GetBytes(sTranStr)

        iRet = fatLd.C_DisplayText(DispMsg)

        If iRet < 0 Then
            labMsg.Text = "Result:" & CFAT810Base.GetMsg(iRet)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
