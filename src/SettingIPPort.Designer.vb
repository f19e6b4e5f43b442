<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingIPPort
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gpPort = New System.Windows.Forms.GroupBox
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSetIPandPort = New System.Windows.Forms.Button
        Me.gpIPaddr = New System.Windows.Forms.GroupBox
        Me.txtIP4 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIP3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtIP2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtIP1 = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gpMac = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMac2 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMac1 = New System.Windows.Forms.TextBox
        Me.txtMac6 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMac5 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMac4 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMac3 = New System.Windows.Forms.TextBox
        Me.gpPort.SuspendLayout()
        Me.gpIPaddr.SuspendLayout()
        Me.gpMac.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpPort
        '
        Me.gpPort.Controls.Add(Me.txtPort)
        Me.gpPort.Controls.Add(Me.Label5)
        Me.gpPort.Location = New System.Drawing.Point(239, 68)
        Me.gpPort.Name = "gpPort"
        Me.gpPort.Size = New System.Drawing.Size(94, 57)
        Me.gpPort.TabIndex = 13
        Me.gpPort.TabStop = False
        Me.gpPort.Text = "Port"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(27, 22)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(37, 22)
        Me.txtPort.TabIndex = 10
        Me.txtPort.Text = "1001"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(8, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = ":"
        '
        'btnSetIPandPort
        '
        Me.btnSetIPandPort.Location = New System.Drawing.Point(83, 131)
        Me.btnSetIPandPort.Name = "btnSetIPandPort"
        Me.btnSetIPandPort.Size = New System.Drawing.Size(89, 26)
        Me.btnSetIPandPort.TabIndex = 14
        Me.btnSetIPandPort.Text = "Set"
        Me.btnSetIPandPort.UseVisualStyleBackColor = True
        '
        'gpIPaddr
        '
        Me.gpIPaddr.Controls.Add(Me.txtIP4)
        Me.gpIPaddr.Controls.Add(Me.Label4)
        Me.gpIPaddr.Controls.Add(Me.txtIP3)
        Me.gpIPaddr.Controls.Add(Me.Label3)
        Me.gpIPaddr.Controls.Add(Me.txtIP2)
        Me.gpIPaddr.Controls.Add(Me.Label2)
        Me.gpIPaddr.Controls.Add(Me.txtIP1)
        Me.gpIPaddr.Location = New System.Drawing.Point(12, 67)
        Me.gpIPaddr.Name = "gpIPaddr"
        Me.gpIPaddr.Size = New System.Drawing.Size(216, 57)
        Me.gpIPaddr.TabIndex = 12
        Me.gpIPaddr.TabStop = False
        Me.gpIPaddr.Text = "IP"
        '
        'txtIP4
        '
        Me.txtIP4.Location = New System.Drawing.Point(171, 23)
        Me.txtIP4.Name = "txtIP4"
        Me.txtIP4.Size = New System.Drawing.Size(37, 22)
        Me.txtIP4.TabIndex = 9
        Me.txtIP4.Text = "218"
        Me.txtIP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(158, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(8, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "."
        '
        'txtIP3
        '
        Me.txtIP3.Location = New System.Drawing.Point(118, 23)
        Me.txtIP3.Name = "txtIP3"
        Me.txtIP3.Size = New System.Drawing.Size(37, 22)
        Me.txtIP3.TabIndex = 8
        Me.txtIP3.Text = "100"
        Me.txtIP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(105, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(8, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "."
        '
        'txtIP2
        '
        Me.txtIP2.Location = New System.Drawing.Point(64, 23)
        Me.txtIP2.Name = "txtIP2"
        Me.txtIP2.Size = New System.Drawing.Size(37, 22)
        Me.txtIP2.TabIndex = 7
        Me.txtIP2.Text = "168"
        Me.txtIP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(52, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "."
        '
        'txtIP1
        '
        Me.txtIP1.Location = New System.Drawing.Point(12, 23)
        Me.txtIP1.Name = "txtIP1"
        Me.txtIP1.Size = New System.Drawing.Size(37, 22)
        Me.txtIP1.TabIndex = 6
        Me.txtIP1.Text = "192"
        Me.txtIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(183, 131)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 26)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gpMac
        '
        Me.gpMac.Controls.Add(Me.Label9)
        Me.gpMac.Controls.Add(Me.txtMac2)
        Me.gpMac.Controls.Add(Me.Label10)
        Me.gpMac.Controls.Add(Me.txtMac1)
        Me.gpMac.Controls.Add(Me.txtMac6)
        Me.gpMac.Controls.Add(Me.Label6)
        Me.gpMac.Controls.Add(Me.txtMac5)
        Me.gpMac.Controls.Add(Me.Label7)
        Me.gpMac.Controls.Add(Me.txtMac4)
        Me.gpMac.Controls.Add(Me.Label8)
        Me.gpMac.Controls.Add(Me.txtMac3)
        Me.gpMac.Location = New System.Drawing.Point(12, 10)
        Me.gpMac.Name = "gpMac"
        Me.gpMac.Size = New System.Drawing.Size(321, 52)
        Me.gpMac.TabIndex = 11
        Me.gpMac.TabStop = False
        Me.gpMac.Text = "MAC"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(104, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(8, 12)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "."
        '
        'txtMac2
        '
        Me.txtMac2.Location = New System.Drawing.Point(63, 22)
        Me.txtMac2.Name = "txtMac2"
        Me.txtMac2.Size = New System.Drawing.Size(37, 22)
        Me.txtMac2.TabIndex = 1
        Me.txtMac2.Text = "24"
        Me.txtMac2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(51, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(8, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "."
        '
        'txtMac1
        '
        Me.txtMac1.Location = New System.Drawing.Point(11, 22)
        Me.txtMac1.Name = "txtMac1"
        Me.txtMac1.Size = New System.Drawing.Size(37, 22)
        Me.txtMac1.TabIndex = 0
        Me.txtMac1.Text = "0"
        Me.txtMac1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMac6
        '
        Me.txtMac6.Location = New System.Drawing.Point(270, 21)
        Me.txtMac6.Name = "txtMac6"
        Me.txtMac6.Size = New System.Drawing.Size(37, 22)
        Me.txtMac6.TabIndex = 5
        Me.txtMac6.Text = "104"
        Me.txtMac6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(261, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(8, 12)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "."
        '
        'txtMac5
        '
        Me.txtMac5.Location = New System.Drawing.Point(221, 21)
        Me.txtMac5.Name = "txtMac5"
        Me.txtMac5.Size = New System.Drawing.Size(37, 22)
        Me.txtMac5.TabIndex = 4
        Me.txtMac5.Text = "18"
        Me.txtMac5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(208, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(8, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "."
        '
        'txtMac4
        '
        Me.txtMac4.Location = New System.Drawing.Point(167, 21)
        Me.txtMac4.Name = "txtMac4"
        Me.txtMac4.Size = New System.Drawing.Size(37, 22)
        Me.txtMac4.TabIndex = 3
        Me.txtMac4.Text = "80"
        Me.txtMac4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(155, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(8, 12)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "."
        '
        'txtMac3
        '
        Me.txtMac3.Location = New System.Drawing.Point(115, 21)
        Me.txtMac3.Name = "txtMac3"
        Me.txtMac3.Size = New System.Drawing.Size(37, 22)
        Me.txtMac3.TabIndex = 2
        Me.txtMac3.Text = "77"
        Me.txtMac3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SettingIPPort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 164)
        Me.Controls.Add(Me.gpMac)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gpPort)
        Me.Controls.Add(Me.btnSetIPandPort)
        Me.Controls.Add(Me.gpIPaddr)
        Me.Name = "SettingIPPort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting IP and Port"
        Me.gpPort.ResumeLayout(False)
        Me.gpPort.PerformLayout()
        Me.gpIPaddr.ResumeLayout(False)
        Me.gpIPaddr.PerformLayout()
        Me.gpMac.ResumeLayout(False)
        Me.gpMac.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpPort As System.Windows.Forms.GroupBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSetIPandPort As System.Windows.Forms.Button
    Friend WithEvents gpIPaddr As System.Windows.Forms.GroupBox
    Friend WithEvents txtIP4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIP3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtIP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIP1 As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gpMac As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMac2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMac1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMac6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMac5 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMac4 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMac3 As System.Windows.Forms.TextBox
End Class
