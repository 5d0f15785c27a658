Partial Class frmUART
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cboSpeed As System.Windows.Forms.ComboBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cboStopBits As System.Windows.Forms.ComboBox
	Public WithEvents cboParity As System.Windows.Forms.ComboBox
	Public WithEvents cboDataBits As System.Windows.Forms.ComboBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents fraConnection As System.Windows.Forms.GroupBox
	Public WithEvents cboPort As System.Windows.Forms.ComboBox
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents fraSettings As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUART))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraSettings = New System.Windows.Forms.Panel
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cboSpeed = New System.Windows.Forms.ComboBox
		Me.fraConnection = New System.Windows.Forms.GroupBox
		Me.cboStopBits = New System.Windows.Forms.ComboBox
		Me.cboParity = New System.Windows.Forms.ComboBox
		Me.cboDataBits = New System.Windows.Forms.ComboBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.cboPort = New System.Windows.Forms.ComboBox
		Me.Frame5 = New System.Windows.Forms.GroupBox
		Me.cboHandshake = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.TabControl1 = New System.Windows.Forms.TabControl
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.fraSettings.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.fraConnection.SuspendLayout()
		Me.Frame5.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraSettings
		'
		Me.fraSettings.BackColor = System.Drawing.SystemColors.Control
		Me.fraSettings.Controls.Add(Me.cmdOK)
		Me.fraSettings.Controls.Add(Me.cmdCancel)
		Me.fraSettings.Controls.Add(Me.Frame1)
		Me.fraSettings.Controls.Add(Me.fraConnection)
		Me.fraSettings.Controls.Add(Me.cboPort)
		Me.fraSettings.Controls.Add(Me.Frame5)
		Me.fraSettings.Controls.Add(Me.Label1)
		Me.fraSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSettings.Location = New System.Drawing.Point(6, 3)
		Me.fraSettings.Name = "fraSettings"
		Me.fraSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSettings.Size = New System.Drawing.Size(363, 233)
		Me.fraSettings.TabIndex = 0
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(240, 128)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(73, 25)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(240, 192)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cboSpeed)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(12, 40)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(172, 62)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Terminal  Speed"
		'
		'cboSpeed
		'
		Me.cboSpeed.BackColor = System.Drawing.SystemColors.Window
		Me.cboSpeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSpeed.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSpeed.Location = New System.Drawing.Point(25, 22)
		Me.cboSpeed.Name = "cboSpeed"
		Me.cboSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSpeed.Size = New System.Drawing.Size(113, 21)
		Me.cboSpeed.TabIndex = 0
		'
		'fraConnection
		'
		Me.fraConnection.BackColor = System.Drawing.SystemColors.Control
		Me.fraConnection.Controls.Add(Me.cboStopBits)
		Me.fraConnection.Controls.Add(Me.cboParity)
		Me.fraConnection.Controls.Add(Me.cboDataBits)
		Me.fraConnection.Controls.Add(Me.Label5)
		Me.fraConnection.Controls.Add(Me.Label4)
		Me.fraConnection.Controls.Add(Me.Label3)
		Me.fraConnection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraConnection.Location = New System.Drawing.Point(12, 109)
		Me.fraConnection.Name = "fraConnection"
		Me.fraConnection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraConnection.Size = New System.Drawing.Size(172, 118)
		Me.fraConnection.TabIndex = 2
		Me.fraConnection.TabStop = False
		Me.fraConnection.Text = "Character Framing"
		'
		'cboStopBits
		'
		Me.cboStopBits.BackColor = System.Drawing.SystemColors.Window
		Me.cboStopBits.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboStopBits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboStopBits.Location = New System.Drawing.Point(70, 84)
		Me.cboStopBits.Name = "cboStopBits"
		Me.cboStopBits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboStopBits.Size = New System.Drawing.Size(76, 21)
		Me.cboStopBits.TabIndex = 2
		'
		'cboParity
		'
		Me.cboParity.BackColor = System.Drawing.SystemColors.Window
		Me.cboParity.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboParity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboParity.Location = New System.Drawing.Point(70, 54)
		Me.cboParity.Name = "cboParity"
		Me.cboParity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboParity.Size = New System.Drawing.Size(76, 21)
		Me.cboParity.TabIndex = 1
		'
		'cboDataBits
		'
		Me.cboDataBits.BackColor = System.Drawing.SystemColors.Window
		Me.cboDataBits.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDataBits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDataBits.Location = New System.Drawing.Point(70, 22)
		Me.cboDataBits.Name = "cboDataBits"
		Me.cboDataBits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDataBits.Size = New System.Drawing.Size(76, 21)
		Me.cboDataBits.TabIndex = 0
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(12, 88)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(59, 19)
		Me.Label5.TabIndex = 13
		Me.Label5.Text = "Stop Bits:"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(12, 57)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(41, 19)
		Me.Label4.TabIndex = 12
		Me.Label4.Text = "Parity:"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(12, 25)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(55, 19)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "Data Bits:"
		'
		'cboPort
		'
		Me.cboPort.BackColor = System.Drawing.SystemColors.Window
		Me.cboPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPort.Location = New System.Drawing.Point(76, 10)
		Me.cboPort.Name = "cboPort"
		Me.cboPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPort.Size = New System.Drawing.Size(71, 21)
		Me.cboPort.TabIndex = 0
		'
		'Frame5
		'
		Me.Frame5.BackColor = System.Drawing.SystemColors.Control
		Me.Frame5.Controls.Add(Me.cboHandshake)
		Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame5.Location = New System.Drawing.Point(192, 40)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(160, 62)
		Me.Frame5.TabIndex = 3
		Me.Frame5.TabStop = False
		Me.Frame5.Text = "&Flow Control"
		'
		'cboHandshake
		'
		Me.cboHandshake.FormattingEnabled = True
		Me.cboHandshake.Location = New System.Drawing.Point(31, 22)
		Me.cboHandshake.Name = "cboHandshake"
		Me.cboHandshake.Size = New System.Drawing.Size(100, 21)
		Me.cboHandshake.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(22, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(48, 21)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Comport:"
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.TabPage1)
		Me.TabControl1.Location = New System.Drawing.Point(9, 8)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(380, 265)
		Me.TabControl1.TabIndex = 1
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.fraSettings)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(372, 239)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "Settings"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'frmUART
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(397, 284)
		Me.Controls.Add(Me.TabControl1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(276, 111)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmUART"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.fraSettings.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.fraConnection.ResumeLayout(False)
		Me.Frame5.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cboHandshake As System.Windows.Forms.ComboBox
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
#End Region 
End Class
