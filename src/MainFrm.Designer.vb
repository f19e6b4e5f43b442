<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrm))
        Me.tlsp_btClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlsp_btBroadcast = New System.Windows.Forms.ToolStripButton()
        Me.tlsp_btChangeIP = New System.Windows.Forms.ToolStripButton()
        Me.tlsp_btSetPort = New System.Windows.Forms.ToolStripButton()
        Me.tlsp_btTestTCP = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbpLCDDisplay = New System.Windows.Forms.TabPage()
        Me.btnSendBinary = New System.Windows.Forms.Button()
        Me.btnclear = New System.Windows.Forms.Button()
        Me.txtLCDInput = New System.Windows.Forms.TextBox()
        Me.btLCDSend = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rtbDisplay = New System.Windows.Forms.RichTextBox()
        Me.gbFAT810Dev = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.dgvFat810Dev = New System.Windows.Forms.DataGridView()
        Me.txtFAT810Port = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFAT810IP = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tbpLCDDisplay.SuspendLayout()
        Me.gbFAT810Dev.SuspendLayout()
        CType(Me.dgvFat810Dev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlsp_btClear
        '
        Me.tlsp_btClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsp_btClear.Image = CType(resources.GetObject("tlsp_btClear.Image"), System.Drawing.Image)
        Me.tlsp_btClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsp_btClear.Name = "tlsp_btClear"
        Me.tlsp_btClear.Size = New System.Drawing.Size(23, 22)
        Me.tlsp_btClear.Text = "Clear"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsp_btClear, Me.tlsp_btBroadcast, Me.tlsp_btChangeIP, Me.tlsp_btSetPort, Me.tlsp_btTestTCP})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(551, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlsp_btBroadcast
        '
        Me.tlsp_btBroadcast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsp_btBroadcast.Image = CType(resources.GetObject("tlsp_btBroadcast.Image"), System.Drawing.Image)
        Me.tlsp_btBroadcast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsp_btBroadcast.Name = "tlsp_btBroadcast"
        Me.tlsp_btBroadcast.Size = New System.Drawing.Size(23, 22)
        Me.tlsp_btBroadcast.Text = "Broadcast"
        '
        'tlsp_btChangeIP
        '
        Me.tlsp_btChangeIP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsp_btChangeIP.Image = CType(resources.GetObject("tlsp_btChangeIP.Image"), System.Drawing.Image)
        Me.tlsp_btChangeIP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsp_btChangeIP.Name = "tlsp_btChangeIP"
        Me.tlsp_btChangeIP.Size = New System.Drawing.Size(23, 22)
        Me.tlsp_btChangeIP.Text = "Set IP address."
        '
        'tlsp_btSetPort
        '
        Me.tlsp_btSetPort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsp_btSetPort.Image = CType(resources.GetObject("tlsp_btSetPort.Image"), System.Drawing.Image)
        Me.tlsp_btSetPort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsp_btSetPort.Name = "tlsp_btSetPort"
        Me.tlsp_btSetPort.Size = New System.Drawing.Size(23, 22)
        Me.tlsp_btSetPort.Text = "Set Port Number."
        '
        'tlsp_btTestTCP
        '
        Me.tlsp_btTestTCP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlsp_btTestTCP.Image = CType(resources.GetObject("tlsp_btTestTCP.Image"), System.Drawing.Image)
        Me.tlsp_btTestTCP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsp_btTestTCP.Name = "tlsp_btTestTCP"
        Me.tlsp_btTestTCP.Size = New System.Drawing.Size(23, 22)
        Me.tlsp_btTestTCP.Text = "Test TCP Connect"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbpLCDDisplay)
        Me.TabControl1.Location = New System.Drawing.Point(16, 215)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(525, 135)
        Me.TabControl1.TabIndex = 6
        '
        'tbpLCDDisplay
        '
        Me.tbpLCDDisplay.Controls.Add(Me.btnSendBinary)
        Me.tbpLCDDisplay.Controls.Add(Me.btnclear)
        Me.tbpLCDDisplay.Controls.Add(Me.txtLCDInput)
        Me.tbpLCDDisplay.Controls.Add(Me.btLCDSend)
        Me.tbpLCDDisplay.Controls.Add(Me.Label1)
        Me.tbpLCDDisplay.Location = New System.Drawing.Point(4, 21)
        Me.tbpLCDDisplay.Name = "tbpLCDDisplay"
        Me.tbpLCDDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpLCDDisplay.Size = New System.Drawing.Size(517, 110)
        Me.tbpLCDDisplay.TabIndex = 0
        Me.tbpLCDDisplay.Text = "LCD Display"
        Me.tbpLCDDisplay.UseVisualStyleBackColor = True
        '
        'btnSendBinary
        '
        Me.btnSendBinary.Location = New System.Drawing.Point(178, 65)
        Me.btnSendBinary.Name = "btnSendBinary"
        Me.btnSendBinary.Size = New System.Drawing.Size(126, 23)
        Me.btnSendBinary.TabIndex = 9
        Me.btnSendBinary.Text = "Send Binary Codes..."
        Me.btnSendBinary.UseVisualStyleBackColor = True
        '
        'btnclear
        '
        Me.btnclear.Location = New System.Drawing.Point(345, 65)
        Me.btnclear.Name = "btnclear"
        Me.btnclear.Size = New System.Drawing.Size(79, 23)
        Me.btnclear.TabIndex = 8
        Me.btnclear.Text = "Clear"
        Me.btnclear.UseVisualStyleBackColor = True
        '
        'txtLCDInput
        '
        Me.txtLCDInput.Location = New System.Drawing.Point(77, 28)
        Me.txtLCDInput.Name = "txtLCDInput"
        Me.txtLCDInput.Size = New System.Drawing.Size(347, 22)
        Me.txtLCDInput.TabIndex = 7
        Me.txtLCDInput.Text = "Hello FAT810~"
        '
        'btLCDSend
        '
        Me.btLCDSend.Location = New System.Drawing.Point(77, 65)
        Me.btLCDSend.Name = "btLCDSend"
        Me.btLCDSend.Size = New System.Drawing.Size(69, 23)
        Me.btLCDSend.TabIndex = 2
        Me.btLCDSend.Text = "Send"
        Me.btLCDSend.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Message :"
        '
        'rtbDisplay
        '
        Me.rtbDisplay.Location = New System.Drawing.Point(14, 356)
        Me.rtbDisplay.Name = "rtbDisplay"
        Me.rtbDisplay.Size = New System.Drawing.Size(525, 97)
        Me.rtbDisplay.TabIndex = 7
        Me.rtbDisplay.Text = ""
        '
        'gbFAT810Dev
        '
        Me.gbFAT810Dev.Controls.Add(Me.btnRefresh)
        Me.gbFAT810Dev.Controls.Add(Me.dgvFat810Dev)
        Me.gbFAT810Dev.Controls.Add(Me.txtFAT810Port)
        Me.gbFAT810Dev.Controls.Add(Me.Label7)
        Me.gbFAT810Dev.Controls.Add(Me.txtFAT810IP)
        Me.gbFAT810Dev.Controls.Add(Me.Label6)
        Me.gbFAT810Dev.Location = New System.Drawing.Point(16, 32)
        Me.gbFAT810Dev.Name = "gbFAT810Dev"
        Me.gbFAT810Dev.Size = New System.Drawing.Size(521, 177)
        Me.gbFAT810Dev.TabIndex = 8
        Me.gbFAT810Dev.TabStop = False
        Me.gbFAT810Dev.Text = "Select FAT810 Device"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(449, 21)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(54, 22)
        Me.btnRefresh.TabIndex = 20
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'dgvFat810Dev
        '
        Me.dgvFat810Dev.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFat810Dev.Location = New System.Drawing.Point(17, 50)
        Me.dgvFat810Dev.Name = "dgvFat810Dev"
        Me.dgvFat810Dev.RowTemplate.Height = 24
        Me.dgvFat810Dev.Size = New System.Drawing.Size(488, 117)
        Me.dgvFat810Dev.TabIndex = 19
        '
        'txtFAT810Port
        '
        Me.txtFAT810Port.Location = New System.Drawing.Point(368, 20)
        Me.txtFAT810Port.Name = "txtFAT810Port"
        Me.txtFAT810Port.Size = New System.Drawing.Size(60, 22)
        Me.txtFAT810Port.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(335, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Port:"
        '
        'txtFAT810IP
        '
        Me.txtFAT810IP.Location = New System.Drawing.Point(81, 20)
        Me.txtFAT810IP.Name = "txtFAT810IP"
        Me.txtFAT810IP.Size = New System.Drawing.Size(246, 22)
        Me.txtFAT810IP.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "IP address :"
        '
        'MainFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 465)
        Me.Controls.Add(Me.gbFAT810Dev)
        Me.Controls.Add(Me.rtbDisplay)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "MainFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FAT810 Demo"
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.TabControl1.ResumeLayout(false)
        Me.tbpLCDDisplay.ResumeLayout(false)
        Me.tbpLCDDisplay.PerformLayout
        Me.gbFAT810Dev.ResumeLayout(false)
        Me.gbFAT810Dev.PerformLayout
        CType(Me.dgvFat810Dev,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents tlsp_btClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlsp_btBroadcast As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbpLCDDisplay As System.Windows.Forms.TabPage
    Friend WithEvents btLCDSend As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tlsp_btChangeIP As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsp_btTestTCP As System.Windows.Forms.ToolStripButton
    Friend WithEvents rtbDisplay As System.Windows.Forms.RichTextBox
    Friend WithEvents tlsp_btSetPort As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtLCDInput As System.Windows.Forms.TextBox
    Friend WithEvents gbFAT810Dev As System.Windows.Forms.GroupBox
    Friend WithEvents txtFAT810Port As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFAT810IP As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents dgvFat810Dev As System.Windows.Forms.DataGridView
    Friend WithEvents btnclear As System.Windows.Forms.Button
    Friend WithEvents btnSendBinary As System.Windows.Forms.Button

End Class
