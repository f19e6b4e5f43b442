<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendAsciiCodeFrm
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbView = New System.Windows.Forms.ComboBox
        Me.txtSendBinaryCodes = New System.Windows.Forms.TextBox
        Me.btnLCDMsgSend = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.gbCodebtn = New System.Windows.Forms.GroupBox
        Me.labMsg = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cbView
        '
        Me.cbView.FormattingEnabled = True
        Me.cbView.Items.AddRange(New Object() {"Decimal", "Hexadecimal"})
        Me.cbView.Location = New System.Drawing.Point(63, 14)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(111, 20)
        Me.cbView.TabIndex = 0
        Me.cbView.Text = "Decimal"
        '
        'txtSendBinaryCodes
        '
        Me.txtSendBinaryCodes.Location = New System.Drawing.Point(254, 11)
        Me.txtSendBinaryCodes.Multiline = True
        Me.txtSendBinaryCodes.Name = "txtSendBinaryCodes"
        Me.txtSendBinaryCodes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSendBinaryCodes.Size = New System.Drawing.Size(350, 46)
        Me.txtSendBinaryCodes.TabIndex = 1
        '
        'btnLCDMsgSend
        '
        Me.btnLCDMsgSend.Location = New System.Drawing.Point(610, 11)
        Me.btnLCDMsgSend.Name = "btnLCDMsgSend"
        Me.btnLCDMsgSend.Size = New System.Drawing.Size(56, 22)
        Me.btnLCDMsgSend.TabIndex = 2
        Me.btnLCDMsgSend.Text = "Send"
        Me.btnLCDMsgSend.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(610, 35)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(56, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(182, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(68, 12)
        Me.label1.TabIndex = 4
        Me.label1.Text = "Binary Code:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Viewb by:"
        '
        'gbCodebtn
        '
        Me.gbCodebtn.Location = New System.Drawing.Point(13, 65)
        Me.gbCodebtn.Name = "gbCodebtn"
        Me.gbCodebtn.Size = New System.Drawing.Size(650, 405)
        Me.gbCodebtn.TabIndex = 6
        Me.gbCodebtn.TabStop = False
        Me.gbCodebtn.Text = "Please select binary codes."
        '
        'labMsg
        '
        Me.labMsg.AutoSize = True
        Me.labMsg.Location = New System.Drawing.Point(19, 487)
        Me.labMsg.Name = "labMsg"
        Me.labMsg.Size = New System.Drawing.Size(8, 12)
        Me.labMsg.TabIndex = 7
        Me.labMsg.Text = ":"
        '
        'SendAsciiCodeFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 505)
        Me.Controls.Add(Me.labMsg)
        Me.Controls.Add(Me.gbCodebtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnLCDMsgSend)
        Me.Controls.Add(Me.txtSendBinaryCodes)
        Me.Controls.Add(Me.cbView)
        Me.Name = "SendAsciiCodeFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send ASCII Code"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbView As System.Windows.Forms.ComboBox
    Friend WithEvents txtSendBinaryCodes As System.Windows.Forms.TextBox
    Friend WithEvents btnLCDMsgSend As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbCodebtn As System.Windows.Forms.GroupBox
    Friend WithEvents labMsg As System.Windows.Forms.Label
End Class
