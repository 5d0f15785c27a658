<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoteAT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents CmdSend As System.Windows.Forms.Button
    Public WithEvents txtOutput As System.Windows.Forms.TextBox
    Public WithEvents txtSend As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CmdSend = New System.Windows.Forms.Button()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.txtSend = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCSD = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSMS = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTCP = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUDP = New System.Windows.Forms.RadioButton()
        Me.CmdDisconnectTCP = New System.Windows.Forms.Button()
        Me.LblRemoteIP = New System.Windows.Forms.Label()
        Me.TxtSam_IP = New System.Windows.Forms.TextBox()
        Me.LblPhone = New System.Windows.Forms.Label()
        Me.TxtSam_Phoneno = New System.Windows.Forms.TextBox()
        Me.CmdDialNo = New System.Windows.Forms.Button()
        Me.CmdDisconnect = New System.Windows.Forms.Button()
        Me.CmdHangUp = New System.Windows.Forms.Button()
        Me.TxtSam_Dialno = New System.Windows.Forms.TextBox()
        Me.TxtServerIP = New System.Windows.Forms.TextBox()
        Me.CmdConnectTCP = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripTCP = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripCSD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.CmdLogIn = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtLoginUsername = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtLoginPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdSend
        '
        Me.CmdSend.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSend.Location = New System.Drawing.Point(12, 143)
        Me.CmdSend.Name = "CmdSend"
        Me.CmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSend.Size = New System.Drawing.Size(107, 24)
        Me.CmdSend.TabIndex = 8
        Me.CmdSend.Text = "Send AT Command"
        Me.CmdSend.UseVisualStyleBackColor = False
        '
        'txtOutput
        '
        Me.txtOutput.AcceptsReturn = True
        Me.txtOutput.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutput.Location = New System.Drawing.Point(15, 190)
        Me.txtOutput.MaxLength = 0
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(746, 276)
        Me.txtOutput.TabIndex = 2
        Me.txtOutput.WordWrap = False
        '
        'txtSend
        '
        Me.txtSend.AcceptsReturn = True
        Me.txtSend.BackColor = System.Drawing.SystemColors.Window
        Me.txtSend.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSend.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSend.Location = New System.Drawing.Point(125, 146)
        Me.txtSend.MaxLength = 0
        Me.txtSend.Name = "txtSend"
        Me.txtSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSend.Size = New System.Drawing.Size(613, 20)
        Me.txtSend.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "AT Response"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Tag = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonCSD)
        Me.GroupBox1.Controls.Add(Me.RadioButtonSMS)
        Me.GroupBox1.Controls.Add(Me.RadioButtonTCP)
        Me.GroupBox1.Controls.Add(Me.RadioButtonUDP)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 48)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = ""
        Me.GroupBox1.Text = "Access Method"
        '
        'RadioButtonCSD
        '
        Me.RadioButtonCSD.AutoSize = True
        Me.RadioButtonCSD.Location = New System.Drawing.Point(284, 30)
        Me.RadioButtonCSD.Name = "RadioButtonCSD"
        Me.RadioButtonCSD.Size = New System.Drawing.Size(47, 17)
        Me.RadioButtonCSD.TabIndex = 72
        Me.RadioButtonCSD.TabStop = True
        Me.RadioButtonCSD.Text = "CSD"
        Me.RadioButtonCSD.UseVisualStyleBackColor = True
        '
        'RadioButtonSMS
        '
        Me.RadioButtonSMS.AutoSize = True
        Me.RadioButtonSMS.Location = New System.Drawing.Point(6, 30)
        Me.RadioButtonSMS.Name = "RadioButtonSMS"
        Me.RadioButtonSMS.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonSMS.TabIndex = 70
        Me.RadioButtonSMS.TabStop = True
        Me.RadioButtonSMS.Text = "SMS"
        Me.RadioButtonSMS.UseVisualStyleBackColor = True
        '
        'RadioButtonTCP
        '
        Me.RadioButtonTCP.AutoSize = True
        Me.RadioButtonTCP.Location = New System.Drawing.Point(93, 30)
        Me.RadioButtonTCP.Name = "RadioButtonTCP"
        Me.RadioButtonTCP.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonTCP.TabIndex = 71
        Me.RadioButtonTCP.TabStop = True
        Me.RadioButtonTCP.Text = "TCP"
        Me.RadioButtonTCP.UseVisualStyleBackColor = True
        '
        'RadioButtonUDP
        '
        Me.RadioButtonUDP.AutoSize = True
        Me.RadioButtonUDP.Location = New System.Drawing.Point(185, 31)
        Me.RadioButtonUDP.Name = "RadioButtonUDP"
        Me.RadioButtonUDP.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonUDP.TabIndex = 69
        Me.RadioButtonUDP.TabStop = True
        Me.RadioButtonUDP.Text = "UDP"
        Me.RadioButtonUDP.UseVisualStyleBackColor = True
        '
        'CmdDisconnectTCP
        '
        Me.CmdDisconnectTCP.Enabled = False
        Me.CmdDisconnectTCP.Location = New System.Drawing.Point(108, 63)
        Me.CmdDisconnectTCP.Name = "CmdDisconnectTCP"
        Me.CmdDisconnectTCP.Size = New System.Drawing.Size(78, 19)
        Me.CmdDisconnectTCP.TabIndex = 88
        Me.CmdDisconnectTCP.Text = "Disconnect"
        Me.CmdDisconnectTCP.UseVisualStyleBackColor = True
        Me.CmdDisconnectTCP.Visible = False
        '
        'LblRemoteIP
        '
        Me.LblRemoteIP.BackColor = System.Drawing.SystemColors.Control
        Me.LblRemoteIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRemoteIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRemoteIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblRemoteIP.Location = New System.Drawing.Point(197, 63)
        Me.LblRemoteIP.Name = "LblRemoteIP"
        Me.LblRemoteIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRemoteIP.Size = New System.Drawing.Size(57, 17)
        Me.LblRemoteIP.TabIndex = 78
        Me.LblRemoteIP.Text = "Remote IP"
        Me.LblRemoteIP.Visible = False
        '
        'TxtSam_IP
        '
        Me.TxtSam_IP.AcceptsReturn = True
        Me.TxtSam_IP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_IP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_IP.Enabled = False
        Me.TxtSam_IP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_IP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_IP.Location = New System.Drawing.Point(200, 81)
        Me.TxtSam_IP.MaxLength = 0
        Me.TxtSam_IP.Name = "TxtSam_IP"
        Me.TxtSam_IP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_IP.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_IP.TabIndex = 79
        Me.TxtSam_IP.Visible = False
        '
        'LblPhone
        '
        Me.LblPhone.BackColor = System.Drawing.SystemColors.Control
        Me.LblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblPhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPhone.Location = New System.Drawing.Point(18, 63)
        Me.LblPhone.Name = "LblPhone"
        Me.LblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblPhone.Size = New System.Drawing.Size(57, 17)
        Me.LblPhone.TabIndex = 80
        Me.LblPhone.Text = "Phone No"
        Me.LblPhone.Visible = False
        '
        'TxtSam_Phoneno
        '
        Me.TxtSam_Phoneno.AcceptsReturn = True
        Me.TxtSam_Phoneno.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Phoneno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Phoneno.Enabled = False
        Me.TxtSam_Phoneno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Phoneno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Phoneno.Location = New System.Drawing.Point(21, 81)
        Me.TxtSam_Phoneno.MaxLength = 0
        Me.TxtSam_Phoneno.Name = "TxtSam_Phoneno"
        Me.TxtSam_Phoneno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Phoneno.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Phoneno.TabIndex = 81
        Me.TxtSam_Phoneno.Visible = False
        '
        'CmdDialNo
        '
        Me.CmdDialNo.Enabled = False
        Me.CmdDialNo.Location = New System.Drawing.Point(294, 62)
        Me.CmdDialNo.Name = "CmdDialNo"
        Me.CmdDialNo.Size = New System.Drawing.Size(78, 19)
        Me.CmdDialNo.TabIndex = 82
        Me.CmdDialNo.Text = "Dial Number"
        Me.CmdDialNo.UseVisualStyleBackColor = True
        Me.CmdDialNo.Visible = False
        '
        'CmdDisconnect
        '
        Me.CmdDisconnect.Enabled = False
        Me.CmdDisconnect.Location = New System.Drawing.Point(294, 63)
        Me.CmdDisconnect.Name = "CmdDisconnect"
        Me.CmdDisconnect.Size = New System.Drawing.Size(78, 19)
        Me.CmdDisconnect.TabIndex = 83
        Me.CmdDisconnect.Text = "Disconnet"
        Me.CmdDisconnect.UseVisualStyleBackColor = True
        Me.CmdDisconnect.Visible = False
        '
        'CmdHangUp
        '
        Me.CmdHangUp.Enabled = False
        Me.CmdHangUp.Location = New System.Drawing.Point(294, 63)
        Me.CmdHangUp.Name = "CmdHangUp"
        Me.CmdHangUp.Size = New System.Drawing.Size(78, 19)
        Me.CmdHangUp.TabIndex = 84
        Me.CmdHangUp.Text = "Hang Up"
        Me.CmdHangUp.UseVisualStyleBackColor = True
        Me.CmdHangUp.Visible = False
        '
        'TxtSam_Dialno
        '
        Me.TxtSam_Dialno.AcceptsReturn = True
        Me.TxtSam_Dialno.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Dialno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Dialno.Enabled = False
        Me.TxtSam_Dialno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Dialno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Dialno.Location = New System.Drawing.Point(299, 81)
        Me.TxtSam_Dialno.MaxLength = 0
        Me.TxtSam_Dialno.Name = "TxtSam_Dialno"
        Me.TxtSam_Dialno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Dialno.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Dialno.TabIndex = 85
        Me.TxtSam_Dialno.Visible = False
        '
        'TxtServerIP
        '
        Me.TxtServerIP.AcceptsReturn = True
        Me.TxtServerIP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtServerIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtServerIP.Enabled = False
        Me.TxtServerIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtServerIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtServerIP.Location = New System.Drawing.Point(108, 81)
        Me.TxtServerIP.MaxLength = 0
        Me.TxtServerIP.Name = "TxtServerIP"
        Me.TxtServerIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtServerIP.Size = New System.Drawing.Size(88, 20)
        Me.TxtServerIP.TabIndex = 86
        Me.TxtServerIP.Visible = False
        '
        'CmdConnectTCP
        '
        Me.CmdConnectTCP.Enabled = False
        Me.CmdConnectTCP.Location = New System.Drawing.Point(108, 62)
        Me.CmdConnectTCP.Name = "CmdConnectTCP"
        Me.CmdConnectTCP.Size = New System.Drawing.Size(78, 19)
        Me.CmdConnectTCP.TabIndex = 87
        Me.CmdConnectTCP.Text = "Connect IP"
        Me.CmdConnectTCP.UseVisualStyleBackColor = True
        Me.CmdConnectTCP.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.StatusStripTCP, Me.ToolStripStatusLabel2, Me.StatusStripCSD})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 460)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(773, 29)
        Me.StatusStrip1.TabIndex = 89
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(125, 24)
        Me.ToolStripStatusLabel1.Text = "TCP Connection:"
        '
        'StatusStripTCP
        '
        Me.StatusStripTCP.Name = "StatusStripTCP"
        Me.StatusStripTCP.Size = New System.Drawing.Size(0, 24)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(119, 24)
        Me.ToolStripStatusLabel2.Text = "CSD Call Status:"
        '
        'StatusStripCSD
        '
        Me.StatusStripCSD.Name = "StatusStripCSD"
        Me.StatusStripCSD.Size = New System.Drawing.Size(0, 24)
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.CmdLogIn)
        Me.GroupBox10.Controls.Add(Me.Label19)
        Me.GroupBox10.Controls.Add(Me.TxtLoginUsername)
        Me.GroupBox10.Controls.Add(Me.Label21)
        Me.GroupBox10.Controls.Add(Me.TxtLoginPassword)
        Me.GroupBox10.Location = New System.Drawing.Point(417, 27)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(321, 55)
        Me.GroupBox10.TabIndex = 154
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Modem Login"
        '
        'CmdLogIn
        '
        Me.CmdLogIn.Enabled = False
        Me.CmdLogIn.Location = New System.Drawing.Point(18, 18)
        Me.CmdLogIn.Name = "CmdLogIn"
        Me.CmdLogIn.Size = New System.Drawing.Size(47, 23)
        Me.CmdLogIn.TabIndex = 141
        Me.CmdLogIn.Text = "LogIn"
        Me.CmdLogIn.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(86, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(64, 15)
        Me.Label19.TabIndex = 114
        Me.Label19.Text = "Username"
        '
        'TxtLoginUsername
        '
        Me.TxtLoginUsername.AcceptsReturn = True
        Me.TxtLoginUsername.BackColor = System.Drawing.SystemColors.Window
        Me.TxtLoginUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLoginUsername.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLoginUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtLoginUsername.Location = New System.Drawing.Point(89, 22)
        Me.TxtLoginUsername.MaxLength = 0
        Me.TxtLoginUsername.Name = "TxtLoginUsername"
        Me.TxtLoginUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLoginUsername.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtLoginUsername.Size = New System.Drawing.Size(114, 20)
        Me.TxtLoginUsername.TabIndex = 115
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(209, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(58, 15)
        Me.Label21.TabIndex = 116
        Me.Label21.Text = "Password"
        '
        'TxtLoginPassword
        '
        Me.TxtLoginPassword.AcceptsReturn = True
        Me.TxtLoginPassword.BackColor = System.Drawing.SystemColors.Window
        Me.TxtLoginPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLoginPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLoginPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtLoginPassword.Location = New System.Drawing.Point(209, 22)
        Me.TxtLoginPassword.MaxLength = 0
        Me.TxtLoginPassword.Name = "TxtLoginPassword"
        Me.TxtLoginPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLoginPassword.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtLoginPassword.Size = New System.Drawing.Size(103, 20)
        Me.TxtLoginPassword.TabIndex = 117
        '
        'frmRemoteAT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(773, 489)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CmdDisconnectTCP)
        Me.Controls.Add(Me.CmdConnectTCP)
        Me.Controls.Add(Me.TxtServerIP)
        Me.Controls.Add(Me.TxtSam_Dialno)
        Me.Controls.Add(Me.CmdHangUp)
        Me.Controls.Add(Me.CmdDisconnect)
        Me.Controls.Add(Me.CmdDialNo)
        Me.Controls.Add(Me.TxtSam_Phoneno)
        Me.Controls.Add(Me.LblPhone)
        Me.Controls.Add(Me.TxtSam_IP)
        Me.Controls.Add(Me.LblRemoteIP)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CmdSend)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.txtSend)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmRemoteAT"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Remote AT Command"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonCSD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMS As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTCP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUDP As System.Windows.Forms.RadioButton
    Public WithEvents LblRemoteIP As System.Windows.Forms.Label
    Public WithEvents TxtSam_IP As System.Windows.Forms.TextBox
    Public WithEvents LblPhone As System.Windows.Forms.Label
    Public WithEvents TxtSam_Phoneno As System.Windows.Forms.TextBox
    Friend WithEvents CmdDialNo As System.Windows.Forms.Button
    Friend WithEvents CmdDisconnect As System.Windows.Forms.Button
    Friend WithEvents CmdHangUp As System.Windows.Forms.Button
    Public WithEvents TxtSam_Dialno As System.Windows.Forms.TextBox
    Public WithEvents TxtServerIP As System.Windows.Forms.TextBox
    Friend WithEvents CmdConnectTCP As System.Windows.Forms.Button
    Friend WithEvents CmdDisconnectTCP As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripTCP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripCSD As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdLogIn As System.Windows.Forms.Button
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents TxtLoginUsername As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents TxtLoginPassword As System.Windows.Forms.TextBox
End Class
