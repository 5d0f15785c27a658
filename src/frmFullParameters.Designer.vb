Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form
#Region "Designer Code - DO NOT EDIT"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtSam_PingIP = New System.Windows.Forms.TextBox()
        Me.TxtSam_PingPeriod = New System.Windows.Forms.TextBox()
        Me.CmdDefault = New System.Windows.Forms.Button()
        Me.CmdClear = New System.Windows.Forms.Button()
        Me.CmdRead = New System.Windows.Forms.Button()
        Me.CmdUpdate = New System.Windows.Forms.Button()
        Me.TxtSam_RTCPPort = New System.Windows.Forms.TextBox()
        Me.TxtSam_Username = New System.Windows.Forms.TextBox()
        Me.TxtSam_Password = New System.Windows.Forms.TextBox()
        Me.TxtSam_RTCPIP = New System.Windows.Forms.TextBox()
        Me.TxtSam_APN = New System.Windows.Forms.TextBox()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtSam_RUDPIP = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtSam_RUDPPort = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.RadioButtonCOM = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSMS = New System.Windows.Forms.RadioButton()
        Me.TxtSam_Phoneno = New System.Windows.Forms.TextBox()
        Me.TxtSam_IP = New System.Windows.Forms.TextBox()
        Me.LblPhone = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonUDP = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTCP = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCSD = New System.Windows.Forms.RadioButton()
        Me.CmdConnectTCP = New System.Windows.Forms.Button()
        Me.CmdDisconnectTCP = New System.Windows.Forms.Button()
        Me.CmdHangUp = New System.Windows.Forms.Button()
        Me.CmdDisconnect = New System.Windows.Forms.Button()
        Me.CmdDialNo = New System.Windows.Forms.Button()
        Me.CmdSettings = New System.Windows.Forms.Button()
        Me.TxtSam_Dialno = New System.Windows.Forms.TextBox()
        Me.TxtTerm = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripTCP = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripCSD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CmdReset = New System.Windows.Forms.Button()
        Me.TxtSam_SMS1 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SMS2 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SMS3 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SMS4 = New System.Windows.Forms.TextBox()
        Me.TxtSam_Dial1 = New System.Windows.Forms.TextBox()
        Me.TxtSam_Dial2 = New System.Windows.Forms.TextBox()
        Me.TxtSam_Dial3 = New System.Windows.Forms.TextBox()
        Me.TxtSam_Dial4 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SenderIP1 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SenderIP2 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SenderIP3 = New System.Windows.Forms.TextBox()
        Me.TxtSam_SenderIP4 = New System.Windows.Forms.TextBox()
        Me.ChkLogin = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtLoginUsername = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtLoginPassword = New System.Windows.Forms.TextBox()
        Me.ChkDDNS = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtSam_DDNSHost = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtSam_DDNSUsername = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtSam_DDNSPassword = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ChkSMSSenders = New System.Windows.Forms.CheckBox()
        Me.ChkDialNumbers = New System.Windows.Forms.CheckBox()
        Me.ChkSenderIPs = New System.Windows.Forms.CheckBox()
        Me.CboDDNSServer = New System.Windows.Forms.ComboBox()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.CmdLogIn = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCHAP = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPAP = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TxtSam_LUDPPort = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtSam_LTCPPort = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonModem = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGPRS = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGSM = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonTCPClient = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTCPServer = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TxtSam_DDNSAgent = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TxtSam_DDNSAuth = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TxtSam_DDNSStr = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TxtSam_DNSTTL = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TxtSam_PDNSIP = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtSam_SDNSIP = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.CboSam_Parity = New System.Windows.Forms.ComboBox()
        Me.CboSam_Datalen = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CboSam_Baudrate = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtSam_SerialBreakTime = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtSam_ModemBreakTime = New System.Windows.Forms.TextBox()
        Me.CmdUpdateLogin = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TxtNewLoginPassword = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ChkATMode = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TxtSamLGSmsDelay = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtSamLGSMSNo = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxtSamLGSMSMsg = New System.Windows.Forms.TextBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.ChkSerialLock = New System.Windows.Forms.CheckBox()
        Me.TxtSam_SessionIdleTime = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TxtSam_LoginTimeOut = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TxtNewLoginUsername = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.ChkLogModem = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TxtSamPeriodicReset = New System.Windows.Forms.TextBox()
        Me.CmdSend = New System.Windows.Forms.Button()
        Me.txtSend = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtSam_PingIP
        '
        Me.TxtSam_PingIP.AcceptsReturn = True
        Me.TxtSam_PingIP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_PingIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_PingIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_PingIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_PingIP.Location = New System.Drawing.Point(6, 33)
        Me.TxtSam_PingIP.MaxLength = 0
        Me.TxtSam_PingIP.Name = "TxtSam_PingIP"
        Me.TxtSam_PingIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_PingIP.Size = New System.Drawing.Size(94, 20)
        Me.TxtSam_PingIP.TabIndex = 12
        '
        'TxtSam_PingPeriod
        '
        Me.TxtSam_PingPeriod.AcceptsReturn = True
        Me.TxtSam_PingPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_PingPeriod.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_PingPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_PingPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_PingPeriod.Location = New System.Drawing.Point(6, 70)
        Me.TxtSam_PingPeriod.MaxLength = 0
        Me.TxtSam_PingPeriod.Name = "TxtSam_PingPeriod"
        Me.TxtSam_PingPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_PingPeriod.Size = New System.Drawing.Size(94, 20)
        Me.TxtSam_PingPeriod.TabIndex = 11
        '
        'CmdDefault
        '
        Me.CmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDefault.Location = New System.Drawing.Point(7, 516)
        Me.CmdDefault.Name = "CmdDefault"
        Me.CmdDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDefault.Size = New System.Drawing.Size(77, 25)
        Me.CmdDefault.TabIndex = 22
        Me.CmdDefault.Text = "Load Default"
        Me.CmdDefault.UseVisualStyleBackColor = False
        '
        'CmdClear
        '
        Me.CmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.CmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdClear.Location = New System.Drawing.Point(8, 554)
        Me.CmdClear.Name = "CmdClear"
        Me.CmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdClear.Size = New System.Drawing.Size(77, 25)
        Me.CmdClear.TabIndex = 23
        Me.CmdClear.Text = "Clear Fields"
        Me.CmdClear.UseVisualStyleBackColor = False
        '
        'CmdRead
        '
        Me.CmdRead.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdRead.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdRead.Location = New System.Drawing.Point(119, 483)
        Me.CmdRead.Name = "CmdRead"
        Me.CmdRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdRead.Size = New System.Drawing.Size(100, 27)
        Me.CmdRead.TabIndex = 24
        Me.CmdRead.Text = "Read Parameters"
        Me.CmdRead.UseVisualStyleBackColor = False
        '
        'CmdUpdate
        '
        Me.CmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.CmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdUpdate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdUpdate.Location = New System.Drawing.Point(119, 526)
        Me.CmdUpdate.Name = "CmdUpdate"
        Me.CmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdUpdate.Size = New System.Drawing.Size(100, 25)
        Me.CmdUpdate.TabIndex = 25
        Me.CmdUpdate.Text = "Write Parameters"
        Me.CmdUpdate.UseVisualStyleBackColor = False
        '
        'TxtSam_RTCPPort
        '
        Me.TxtSam_RTCPPort.AcceptsReturn = True
        Me.TxtSam_RTCPPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_RTCPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_RTCPPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_RTCPPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_RTCPPort.Location = New System.Drawing.Point(96, 31)
        Me.TxtSam_RTCPPort.MaxLength = 0
        Me.TxtSam_RTCPPort.Name = "TxtSam_RTCPPort"
        Me.TxtSam_RTCPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_RTCPPort.Size = New System.Drawing.Size(90, 20)
        Me.TxtSam_RTCPPort.TabIndex = 7
        '
        'TxtSam_Username
        '
        Me.TxtSam_Username.AcceptsReturn = True
        Me.TxtSam_Username.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Username.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Username.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Username.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Username.Location = New System.Drawing.Point(79, 45)
        Me.TxtSam_Username.MaxLength = 0
        Me.TxtSam_Username.Name = "TxtSam_Username"
        Me.TxtSam_Username.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Username.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_Username.Size = New System.Drawing.Size(155, 20)
        Me.TxtSam_Username.TabIndex = 9
        '
        'TxtSam_Password
        '
        Me.TxtSam_Password.AcceptsReturn = True
        Me.TxtSam_Password.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Password.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Password.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Password.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Password.Location = New System.Drawing.Point(79, 70)
        Me.TxtSam_Password.MaxLength = 0
        Me.TxtSam_Password.Name = "TxtSam_Password"
        Me.TxtSam_Password.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Password.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_Password.Size = New System.Drawing.Size(155, 20)
        Me.TxtSam_Password.TabIndex = 6
        '
        'TxtSam_RTCPIP
        '
        Me.TxtSam_RTCPIP.AcceptsReturn = True
        Me.TxtSam_RTCPIP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_RTCPIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_RTCPIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_RTCPIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_RTCPIP.Location = New System.Drawing.Point(5, 31)
        Me.TxtSam_RTCPIP.MaxLength = 0
        Me.TxtSam_RTCPIP.Name = "TxtSam_RTCPIP"
        Me.TxtSam_RTCPIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_RTCPIP.Size = New System.Drawing.Size(87, 20)
        Me.TxtSam_RTCPIP.TabIndex = 3
        '
        'TxtSam_APN
        '
        Me.TxtSam_APN.AcceptsReturn = True
        Me.TxtSam_APN.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_APN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_APN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_APN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_APN.Location = New System.Drawing.Point(76, 19)
        Me.TxtSam_APN.MaxLength = 0
        Me.TxtSam_APN.Name = "TxtSam_APN"
        Me.TxtSam_APN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_APN.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_APN.Size = New System.Drawing.Size(158, 20)
        Me.TxtSam_APN.TabIndex = 0
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.CmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdExit.Location = New System.Drawing.Point(308, 526)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdExit.Size = New System.Drawing.Size(79, 25)
        Me.CmdExit.TabIndex = 27
        Me.CmdExit.Text = "Exit"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(272, 376)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(17, 9)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = ","
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(98, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(98, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Server Port (TCP)"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(62, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Password"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(67, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Username"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Server IP (TCP)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = " APN"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(2, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(89, 17)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Server IP (UDP)"
        '
        'TxtSam_RUDPIP
        '
        Me.TxtSam_RUDPIP.AcceptsReturn = True
        Me.TxtSam_RUDPIP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_RUDPIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_RUDPIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_RUDPIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_RUDPIP.Location = New System.Drawing.Point(6, 68)
        Me.TxtSam_RUDPIP.MaxLength = 0
        Me.TxtSam_RUDPIP.Name = "TxtSam_RUDPIP"
        Me.TxtSam_RUDPIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_RUDPIP.Size = New System.Drawing.Size(86, 20)
        Me.TxtSam_RUDPIP.TabIndex = 52
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(97, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(93, 17)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Server Port (UDP)"
        '
        'TxtSam_RUDPPort
        '
        Me.TxtSam_RUDPPort.AcceptsReturn = True
        Me.TxtSam_RUDPPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_RUDPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_RUDPPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_RUDPPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_RUDPPort.Location = New System.Drawing.Point(98, 68)
        Me.TxtSam_RUDPPort.MaxLength = 0
        Me.TxtSam_RUDPPort.Name = "TxtSam_RUDPPort"
        Me.TxtSam_RUDPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_RUDPPort.Size = New System.Drawing.Size(82, 20)
        Me.TxtSam_RUDPPort.TabIndex = 55
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(6, 53)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(67, 17)
        Me.Label17.TabIndex = 63
        Me.Label17.Text = "Ping Period"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(6, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(46, 17)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "Ping IP"
        '
        'RadioButtonCOM
        '
        Me.RadioButtonCOM.AutoSize = True
        Me.RadioButtonCOM.Location = New System.Drawing.Point(279, 34)
        Me.RadioButtonCOM.Name = "RadioButtonCOM"
        Me.RadioButtonCOM.Size = New System.Drawing.Size(70, 18)
        Me.RadioButtonCOM.TabIndex = 69
        Me.RadioButtonCOM.TabStop = True
        Me.RadioButtonCOM.Text = "COM Port"
        Me.RadioButtonCOM.UseVisualStyleBackColor = True
        '
        'RadioButtonSMS
        '
        Me.RadioButtonSMS.AutoSize = True
        Me.RadioButtonSMS.Location = New System.Drawing.Point(10, 34)
        Me.RadioButtonSMS.Name = "RadioButtonSMS"
        Me.RadioButtonSMS.Size = New System.Drawing.Size(47, 18)
        Me.RadioButtonSMS.TabIndex = 70
        Me.RadioButtonSMS.TabStop = True
        Me.RadioButtonSMS.Text = "SMS"
        Me.RadioButtonSMS.UseVisualStyleBackColor = True
        '
        'TxtSam_Phoneno
        '
        Me.TxtSam_Phoneno.AcceptsReturn = True
        Me.TxtSam_Phoneno.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Phoneno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Phoneno.Enabled = False
        Me.TxtSam_Phoneno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Phoneno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Phoneno.Location = New System.Drawing.Point(67, 60)
        Me.TxtSam_Phoneno.MaxLength = 0
        Me.TxtSam_Phoneno.Name = "TxtSam_Phoneno"
        Me.TxtSam_Phoneno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Phoneno.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Phoneno.TabIndex = 72
        Me.TxtSam_Phoneno.Visible = False
        '
        'TxtSam_IP
        '
        Me.TxtSam_IP.AcceptsReturn = True
        Me.TxtSam_IP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_IP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_IP.Enabled = False
        Me.TxtSam_IP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_IP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_IP.Location = New System.Drawing.Point(98, 60)
        Me.TxtSam_IP.MaxLength = 0
        Me.TxtSam_IP.Name = "TxtSam_IP"
        Me.TxtSam_IP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_IP.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_IP.TabIndex = 73
        Me.TxtSam_IP.Visible = False
        '
        'LblPhone
        '
        Me.LblPhone.BackColor = System.Drawing.SystemColors.Control
        Me.LblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblPhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPhone.Location = New System.Drawing.Point(7, 67)
        Me.LblPhone.Name = "LblPhone"
        Me.LblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblPhone.Size = New System.Drawing.Size(57, 17)
        Me.LblPhone.TabIndex = 74
        Me.LblPhone.Text = "Phone No"
        Me.LblPhone.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonUDP)
        Me.GroupBox1.Controls.Add(Me.RadioButtonTCP)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCSD)
        Me.GroupBox1.Controls.Add(Me.RadioButtonSMS)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCOM)
        Me.GroupBox1.Controls.Add(Me.LblPhone)
        Me.GroupBox1.Controls.Add(Me.TxtSam_Dialno)
        Me.GroupBox1.Controls.Add(Me.TxtSam_Phoneno)
        Me.GroupBox1.Controls.Add(Me.CmdConnectTCP)
        Me.GroupBox1.Controls.Add(Me.CmdDisconnectTCP)
        Me.GroupBox1.Controls.Add(Me.TxtSam_IP)
        Me.GroupBox1.Controls.Add(Me.CmdHangUp)
        Me.GroupBox1.Controls.Add(Me.CmdDisconnect)
        Me.GroupBox1.Controls.Add(Me.CmdDialNo)
        Me.GroupBox1.Controls.Add(Me.CmdSettings)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 352)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(381, 87)
        Me.GroupBox1.TabIndex = 76
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = ""
        Me.GroupBox1.Text = "Access Method"
        '
        'RadioButtonUDP
        '
        Me.RadioButtonUDP.AutoSize = True
        Me.RadioButtonUDP.Location = New System.Drawing.Point(97, 34)
        Me.RadioButtonUDP.Name = "RadioButtonUDP"
        Me.RadioButtonUDP.Size = New System.Drawing.Size(45, 18)
        Me.RadioButtonUDP.TabIndex = 90
        Me.RadioButtonUDP.TabStop = True
        Me.RadioButtonUDP.Text = "UDP"
        Me.RadioButtonUDP.UseVisualStyleBackColor = True
        '
        'RadioButtonTCP
        '
        Me.RadioButtonTCP.AutoSize = True
        Me.RadioButtonTCP.Location = New System.Drawing.Point(97, 15)
        Me.RadioButtonTCP.Name = "RadioButtonTCP"
        Me.RadioButtonTCP.Size = New System.Drawing.Size(44, 18)
        Me.RadioButtonTCP.TabIndex = 83
        Me.RadioButtonTCP.TabStop = True
        Me.RadioButtonTCP.Text = "TCP"
        Me.RadioButtonTCP.UseVisualStyleBackColor = True
        '
        'RadioButtonCSD
        '
        Me.RadioButtonCSD.AutoSize = True
        Me.RadioButtonCSD.Location = New System.Drawing.Point(192, 34)
        Me.RadioButtonCSD.Name = "RadioButtonCSD"
        Me.RadioButtonCSD.Size = New System.Drawing.Size(46, 18)
        Me.RadioButtonCSD.TabIndex = 72
        Me.RadioButtonCSD.TabStop = True
        Me.RadioButtonCSD.Text = "CSD"
        Me.RadioButtonCSD.UseVisualStyleBackColor = True
        '
        'CmdConnectTCP
        '
        Me.CmdConnectTCP.Enabled = False
        Me.CmdConnectTCP.Location = New System.Drawing.Point(10, 60)
        Me.CmdConnectTCP.Name = "CmdConnectTCP"
        Me.CmdConnectTCP.Size = New System.Drawing.Size(78, 21)
        Me.CmdConnectTCP.TabIndex = 88
        Me.CmdConnectTCP.Text = "Connect IP"
        Me.CmdConnectTCP.UseVisualStyleBackColor = True
        Me.CmdConnectTCP.Visible = False
        '
        'CmdDisconnectTCP
        '
        Me.CmdDisconnectTCP.Enabled = False
        Me.CmdDisconnectTCP.Location = New System.Drawing.Point(10, 62)
        Me.CmdDisconnectTCP.Name = "CmdDisconnectTCP"
        Me.CmdDisconnectTCP.Size = New System.Drawing.Size(78, 19)
        Me.CmdDisconnectTCP.TabIndex = 89
        Me.CmdDisconnectTCP.Text = "Disconnect"
        Me.CmdDisconnectTCP.UseVisualStyleBackColor = True
        Me.CmdDisconnectTCP.Visible = False
        '
        'CmdHangUp
        '
        Me.CmdHangUp.Enabled = False
        Me.CmdHangUp.Location = New System.Drawing.Point(192, 60)
        Me.CmdHangUp.Name = "CmdHangUp"
        Me.CmdHangUp.Size = New System.Drawing.Size(78, 19)
        Me.CmdHangUp.TabIndex = 82
        Me.CmdHangUp.Text = "Hang Up"
        Me.CmdHangUp.UseVisualStyleBackColor = True
        Me.CmdHangUp.Visible = False
        '
        'CmdDisconnect
        '
        Me.CmdDisconnect.Enabled = False
        Me.CmdDisconnect.Location = New System.Drawing.Point(190, 60)
        Me.CmdDisconnect.Name = "CmdDisconnect"
        Me.CmdDisconnect.Size = New System.Drawing.Size(78, 19)
        Me.CmdDisconnect.TabIndex = 81
        Me.CmdDisconnect.Text = "Disconnet"
        Me.CmdDisconnect.UseVisualStyleBackColor = True
        Me.CmdDisconnect.Visible = False
        '
        'CmdDialNo
        '
        Me.CmdDialNo.Enabled = False
        Me.CmdDialNo.Location = New System.Drawing.Point(189, 60)
        Me.CmdDialNo.Name = "CmdDialNo"
        Me.CmdDialNo.Size = New System.Drawing.Size(78, 19)
        Me.CmdDialNo.TabIndex = 79
        Me.CmdDialNo.Text = "Dial Number"
        Me.CmdDialNo.UseVisualStyleBackColor = True
        Me.CmdDialNo.Visible = False
        '
        'CmdSettings
        '
        Me.CmdSettings.Enabled = False
        Me.CmdSettings.Location = New System.Drawing.Point(279, 58)
        Me.CmdSettings.Name = "CmdSettings"
        Me.CmdSettings.Size = New System.Drawing.Size(70, 21)
        Me.CmdSettings.TabIndex = 77
        Me.CmdSettings.Text = "PC Settings"
        Me.CmdSettings.UseVisualStyleBackColor = True
        Me.CmdSettings.Visible = False
        '
        'TxtSam_Dialno
        '
        Me.TxtSam_Dialno.AcceptsReturn = True
        Me.TxtSam_Dialno.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Dialno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Dialno.Enabled = False
        Me.TxtSam_Dialno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Dialno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Dialno.Location = New System.Drawing.Point(273, 58)
        Me.TxtSam_Dialno.MaxLength = 0
        Me.TxtSam_Dialno.Name = "TxtSam_Dialno"
        Me.TxtSam_Dialno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Dialno.Size = New System.Drawing.Size(97, 20)
        Me.TxtSam_Dialno.TabIndex = 80
        Me.TxtSam_Dialno.Visible = False
        '
        'TxtTerm
        '
        Me.TxtTerm.Location = New System.Drawing.Point(415, 351)
        Me.TxtTerm.Multiline = True
        Me.TxtTerm.Name = "TxtTerm"
        Me.TxtTerm.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtTerm.Size = New System.Drawing.Size(515, 190)
        Me.TxtTerm.TabIndex = 78
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Tag = "0"
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.StatusStripTCP, Me.ToolStripStatusLabel2, Me.StatusStripCSD})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 592)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(930, 29)
        Me.StatusStrip1.TabIndex = 90
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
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
        Me.ToolStripStatusLabel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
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
        'CmdReset
        '
        Me.CmdReset.Location = New System.Drawing.Point(308, 485)
        Me.CmdReset.Name = "CmdReset"
        Me.CmdReset.Size = New System.Drawing.Size(81, 25)
        Me.CmdReset.TabIndex = 91
        Me.CmdReset.Text = "Reset modem"
        Me.CmdReset.UseVisualStyleBackColor = True
        '
        'TxtSam_SMS1
        '
        Me.TxtSam_SMS1.AcceptsReturn = True
        Me.TxtSam_SMS1.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SMS1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SMS1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SMS1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SMS1.Location = New System.Drawing.Point(139, 16)
        Me.TxtSam_SMS1.MaxLength = 0
        Me.TxtSam_SMS1.Name = "TxtSam_SMS1"
        Me.TxtSam_SMS1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SMS1.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SMS1.TabIndex = 98
        '
        'TxtSam_SMS2
        '
        Me.TxtSam_SMS2.AcceptsReturn = True
        Me.TxtSam_SMS2.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SMS2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SMS2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SMS2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SMS2.Location = New System.Drawing.Point(233, 16)
        Me.TxtSam_SMS2.MaxLength = 0
        Me.TxtSam_SMS2.Name = "TxtSam_SMS2"
        Me.TxtSam_SMS2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SMS2.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SMS2.TabIndex = 99
        '
        'TxtSam_SMS3
        '
        Me.TxtSam_SMS3.AcceptsReturn = True
        Me.TxtSam_SMS3.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SMS3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SMS3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SMS3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SMS3.Location = New System.Drawing.Point(327, 16)
        Me.TxtSam_SMS3.MaxLength = 0
        Me.TxtSam_SMS3.Name = "TxtSam_SMS3"
        Me.TxtSam_SMS3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SMS3.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SMS3.TabIndex = 100
        '
        'TxtSam_SMS4
        '
        Me.TxtSam_SMS4.AcceptsReturn = True
        Me.TxtSam_SMS4.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SMS4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SMS4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SMS4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SMS4.Location = New System.Drawing.Point(421, 16)
        Me.TxtSam_SMS4.MaxLength = 0
        Me.TxtSam_SMS4.Name = "TxtSam_SMS4"
        Me.TxtSam_SMS4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SMS4.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SMS4.TabIndex = 101
        '
        'TxtSam_Dial1
        '
        Me.TxtSam_Dial1.AcceptsReturn = True
        Me.TxtSam_Dial1.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Dial1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Dial1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Dial1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Dial1.Location = New System.Drawing.Point(140, 40)
        Me.TxtSam_Dial1.MaxLength = 0
        Me.TxtSam_Dial1.Name = "TxtSam_Dial1"
        Me.TxtSam_Dial1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Dial1.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Dial1.TabIndex = 103
        '
        'TxtSam_Dial2
        '
        Me.TxtSam_Dial2.AcceptsReturn = True
        Me.TxtSam_Dial2.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Dial2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Dial2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Dial2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Dial2.Location = New System.Drawing.Point(233, 40)
        Me.TxtSam_Dial2.MaxLength = 0
        Me.TxtSam_Dial2.Name = "TxtSam_Dial2"
        Me.TxtSam_Dial2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Dial2.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Dial2.TabIndex = 104
        '
        'TxtSam_Dial3
        '
        Me.TxtSam_Dial3.AcceptsReturn = True
        Me.TxtSam_Dial3.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Dial3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Dial3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Dial3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Dial3.Location = New System.Drawing.Point(327, 40)
        Me.TxtSam_Dial3.MaxLength = 0
        Me.TxtSam_Dial3.Name = "TxtSam_Dial3"
        Me.TxtSam_Dial3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Dial3.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Dial3.TabIndex = 105
        '
        'TxtSam_Dial4
        '
        Me.TxtSam_Dial4.AcceptsReturn = True
        Me.TxtSam_Dial4.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_Dial4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_Dial4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_Dial4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_Dial4.Location = New System.Drawing.Point(421, 40)
        Me.TxtSam_Dial4.MaxLength = 0
        Me.TxtSam_Dial4.Name = "TxtSam_Dial4"
        Me.TxtSam_Dial4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_Dial4.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_Dial4.TabIndex = 106
        '
        'TxtSam_SenderIP1
        '
        Me.TxtSam_SenderIP1.AcceptsReturn = True
        Me.TxtSam_SenderIP1.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SenderIP1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SenderIP1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SenderIP1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SenderIP1.Location = New System.Drawing.Point(139, 64)
        Me.TxtSam_SenderIP1.MaxLength = 0
        Me.TxtSam_SenderIP1.Name = "TxtSam_SenderIP1"
        Me.TxtSam_SenderIP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SenderIP1.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SenderIP1.TabIndex = 108
        '
        'TxtSam_SenderIP2
        '
        Me.TxtSam_SenderIP2.AcceptsReturn = True
        Me.TxtSam_SenderIP2.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SenderIP2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SenderIP2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SenderIP2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SenderIP2.Location = New System.Drawing.Point(233, 66)
        Me.TxtSam_SenderIP2.MaxLength = 0
        Me.TxtSam_SenderIP2.Name = "TxtSam_SenderIP2"
        Me.TxtSam_SenderIP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SenderIP2.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SenderIP2.TabIndex = 109
        '
        'TxtSam_SenderIP3
        '
        Me.TxtSam_SenderIP3.AcceptsReturn = True
        Me.TxtSam_SenderIP3.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SenderIP3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SenderIP3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SenderIP3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SenderIP3.Location = New System.Drawing.Point(327, 64)
        Me.TxtSam_SenderIP3.MaxLength = 0
        Me.TxtSam_SenderIP3.Name = "TxtSam_SenderIP3"
        Me.TxtSam_SenderIP3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SenderIP3.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SenderIP3.TabIndex = 110
        '
        'TxtSam_SenderIP4
        '
        Me.TxtSam_SenderIP4.AcceptsReturn = True
        Me.TxtSam_SenderIP4.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SenderIP4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SenderIP4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SenderIP4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SenderIP4.Location = New System.Drawing.Point(421, 66)
        Me.TxtSam_SenderIP4.MaxLength = 0
        Me.TxtSam_SenderIP4.Name = "TxtSam_SenderIP4"
        Me.TxtSam_SenderIP4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SenderIP4.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_SenderIP4.TabIndex = 111
        '
        'ChkLogin
        '
        Me.ChkLogin.AutoSize = True
        Me.ChkLogin.Location = New System.Drawing.Point(4, 57)
        Me.ChkLogin.Name = "ChkLogin"
        Me.ChkLogin.Size = New System.Drawing.Size(87, 18)
        Me.ChkLogin.TabIndex = 113
        Me.ChkLogin.Text = "Enable Login"
        Me.ChkLogin.UseVisualStyleBackColor = True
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
        Me.TxtLoginUsername.Size = New System.Drawing.Size(190, 20)
        Me.TxtLoginUsername.TabIndex = 115
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(282, 4)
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
        Me.TxtLoginPassword.Location = New System.Drawing.Point(285, 22)
        Me.TxtLoginPassword.MaxLength = 0
        Me.TxtLoginPassword.Name = "TxtLoginPassword"
        Me.TxtLoginPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLoginPassword.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtLoginPassword.Size = New System.Drawing.Size(103, 20)
        Me.TxtLoginPassword.TabIndex = 117
        '
        'ChkDDNS
        '
        Me.ChkDDNS.AutoSize = True
        Me.ChkDDNS.Location = New System.Drawing.Point(6, 19)
        Me.ChkDDNS.Name = "ChkDDNS"
        Me.ChkDDNS.Size = New System.Drawing.Size(89, 18)
        Me.ChkDDNS.TabIndex = 121
        Me.ChkDDNS.Text = "Enable DDNS"
        Me.ChkDDNS.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(6, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(61, 15)
        Me.Label8.TabIndex = 122
        Me.Label8.Text = "DDNS Host"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(292, 254)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(58, 15)
        Me.Label13.TabIndex = 123
        '
        'TxtSam_DDNSHost
        '
        Me.TxtSam_DDNSHost.AcceptsReturn = True
        Me.TxtSam_DDNSHost.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DDNSHost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DDNSHost.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DDNSHost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DDNSHost.Location = New System.Drawing.Point(6, 58)
        Me.TxtSam_DDNSHost.MaxLength = 0
        Me.TxtSam_DDNSHost.Name = "TxtSam_DDNSHost"
        Me.TxtSam_DDNSHost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DDNSHost.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_DDNSHost.Size = New System.Drawing.Size(114, 20)
        Me.TxtSam_DDNSHost.TabIndex = 124
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(122, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(61, 15)
        Me.Label15.TabIndex = 125
        Me.Label15.Text = "Username"
        '
        'TxtSam_DDNSUsername
        '
        Me.TxtSam_DDNSUsername.AcceptsReturn = True
        Me.TxtSam_DDNSUsername.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DDNSUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DDNSUsername.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DDNSUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DDNSUsername.Location = New System.Drawing.Point(125, 58)
        Me.TxtSam_DDNSUsername.MaxLength = 0
        Me.TxtSam_DDNSUsername.Name = "TxtSam_DDNSUsername"
        Me.TxtSam_DDNSUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DDNSUsername.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_DDNSUsername.Size = New System.Drawing.Size(114, 20)
        Me.TxtSam_DDNSUsername.TabIndex = 126
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(240, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(61, 15)
        Me.Label20.TabIndex = 127
        Me.Label20.Text = "Password"
        '
        'TxtSam_DDNSPassword
        '
        Me.TxtSam_DDNSPassword.AcceptsReturn = True
        Me.TxtSam_DDNSPassword.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DDNSPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DDNSPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DDNSPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DDNSPassword.Location = New System.Drawing.Point(245, 58)
        Me.TxtSam_DDNSPassword.MaxLength = 0
        Me.TxtSam_DDNSPassword.Name = "TxtSam_DDNSPassword"
        Me.TxtSam_DDNSPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DDNSPassword.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_DDNSPassword.Size = New System.Drawing.Size(118, 20)
        Me.TxtSam_DDNSPassword.TabIndex = 128
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(122, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(74, 15)
        Me.Label22.TabIndex = 129
        Me.Label22.Text = "DDNS Server"
        '
        'ChkSMSSenders
        '
        Me.ChkSMSSenders.AutoSize = True
        Me.ChkSMSSenders.Location = New System.Drawing.Point(6, 18)
        Me.ChkSMSSenders.Name = "ChkSMSSenders"
        Me.ChkSMSSenders.Size = New System.Drawing.Size(127, 18)
        Me.ChkSMSSenders.TabIndex = 137
        Me.ChkSMSSenders.Text = "Enable SMS Senders"
        Me.ChkSMSSenders.UseVisualStyleBackColor = True
        '
        'ChkDialNumbers
        '
        Me.ChkDialNumbers.AutoSize = True
        Me.ChkDialNumbers.Location = New System.Drawing.Point(6, 42)
        Me.ChkDialNumbers.Name = "ChkDialNumbers"
        Me.ChkDialNumbers.Size = New System.Drawing.Size(124, 18)
        Me.ChkDialNumbers.TabIndex = 138
        Me.ChkDialNumbers.Text = "Enable Dial Numbers"
        Me.ChkDialNumbers.UseVisualStyleBackColor = True
        '
        'ChkSenderIPs
        '
        Me.ChkSenderIPs.AutoSize = True
        Me.ChkSenderIPs.Location = New System.Drawing.Point(6, 66)
        Me.ChkSenderIPs.Name = "ChkSenderIPs"
        Me.ChkSenderIPs.Size = New System.Drawing.Size(113, 18)
        Me.ChkSenderIPs.TabIndex = 139
        Me.ChkSenderIPs.Text = "Enable Sender IPs"
        Me.ChkSenderIPs.UseVisualStyleBackColor = True
        '
        'CboDDNSServer
        '
        Me.CboDDNSServer.BackColor = System.Drawing.SystemColors.Window
        Me.CboDDNSServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboDDNSServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboDDNSServer.Location = New System.Drawing.Point(202, 17)
        Me.CboDDNSServer.Name = "CboDDNSServer"
        Me.CboDDNSServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboDDNSServer.Size = New System.Drawing.Size(156, 22)
        Me.CboDDNSServer.TabIndex = 140
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 50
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox13)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TxtSam_APN)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TxtSam_Username)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TxtSam_Password)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(315, 96)
        Me.GroupBox2.TabIndex = 142
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GPRS Settings"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RadioButtonCHAP)
        Me.GroupBox13.Controls.Add(Me.RadioButtonPAP)
        Me.GroupBox13.Location = New System.Drawing.Point(237, 19)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(72, 71)
        Me.GroupBox13.TabIndex = 147
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Tag = ""
        Me.GroupBox13.Text = "PPP Auth"
        '
        'RadioButtonCHAP
        '
        Me.RadioButtonCHAP.AutoSize = True
        Me.RadioButtonCHAP.Location = New System.Drawing.Point(6, 41)
        Me.RadioButtonCHAP.Name = "RadioButtonCHAP"
        Me.RadioButtonCHAP.Size = New System.Drawing.Size(53, 18)
        Me.RadioButtonCHAP.TabIndex = 83
        Me.RadioButtonCHAP.TabStop = True
        Me.RadioButtonCHAP.Text = "CHAP"
        Me.RadioButtonCHAP.UseVisualStyleBackColor = True
        '
        'RadioButtonPAP
        '
        Me.RadioButtonPAP.AutoSize = True
        Me.RadioButtonPAP.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonPAP.Name = "RadioButtonPAP"
        Me.RadioButtonPAP.Size = New System.Drawing.Size(44, 18)
        Me.RadioButtonPAP.TabIndex = 70
        Me.RadioButtonPAP.TabStop = True
        Me.RadioButtonPAP.Text = "PAP"
        Me.RadioButtonPAP.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TxtSam_LUDPPort)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.TxtSam_LTCPPort)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TxtSam_RTCPIP)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.TxtSam_RTCPPort)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.TxtSam_RUDPIP)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TxtSam_RUDPPort)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 114)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(302, 99)
        Me.GroupBox3.TabIndex = 143
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "IP Settings"
        '
        'TxtSam_LUDPPort
        '
        Me.TxtSam_LUDPPort.AcceptsReturn = True
        Me.TxtSam_LUDPPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_LUDPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_LUDPPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_LUDPPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_LUDPPort.Location = New System.Drawing.Point(199, 72)
        Me.TxtSam_LUDPPort.MaxLength = 0
        Me.TxtSam_LUDPPort.Name = "TxtSam_LUDPPort"
        Me.TxtSam_LUDPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_LUDPPort.Size = New System.Drawing.Size(89, 20)
        Me.TxtSam_LUDPPort.TabIndex = 59
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(199, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(97, 13)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "Modem Port (UDP)"
        '
        'TxtSam_LTCPPort
        '
        Me.TxtSam_LTCPPort.AcceptsReturn = True
        Me.TxtSam_LTCPPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_LTCPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_LTCPPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_LTCPPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_LTCPPort.Location = New System.Drawing.Point(197, 31)
        Me.TxtSam_LTCPPort.MaxLength = 0
        Me.TxtSam_LTCPPort.Name = "TxtSam_LTCPPort"
        Me.TxtSam_LTCPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_LTCPPort.Size = New System.Drawing.Size(90, 20)
        Me.TxtSam_LTCPPort.TabIndex = 57
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(199, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(103, 17)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "Modem Port (TCP)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ChkSMSSenders)
        Me.GroupBox4.Controls.Add(Me.ChkDialNumbers)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SMS1)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SMS2)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SMS3)
        Me.GroupBox4.Controls.Add(Me.ChkSenderIPs)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SMS4)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SenderIP4)
        Me.GroupBox4.Controls.Add(Me.TxtSam_Dial1)
        Me.GroupBox4.Controls.Add(Me.TxtSam_Dial2)
        Me.GroupBox4.Controls.Add(Me.TxtSam_Dial3)
        Me.GroupBox4.Controls.Add(Me.TxtSam_Dial4)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SenderIP1)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SenderIP2)
        Me.GroupBox4.Controls.Add(Me.TxtSam_SenderIP3)
        Me.GroupBox4.Location = New System.Drawing.Point(424, 194)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(515, 93)
        Me.GroupBox4.TabIndex = 144
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Access Restriction"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButtonModem)
        Me.GroupBox5.Controls.Add(Me.RadioButtonGPRS)
        Me.GroupBox5.Controls.Add(Me.RadioButtonGSM)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 219)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(131, 58)
        Me.GroupBox5.TabIndex = 145
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Tag = ""
        Me.GroupBox5.Text = "Modem Mode"
        '
        'RadioButtonModem
        '
        Me.RadioButtonModem.AutoSize = True
        Me.RadioButtonModem.Location = New System.Drawing.Point(9, 14)
        Me.RadioButtonModem.Name = "RadioButtonModem"
        Me.RadioButtonModem.Size = New System.Drawing.Size(106, 18)
        Me.RadioButtonModem.TabIndex = 84
        Me.RadioButtonModem.TabStop = True
        Me.RadioButtonModem.Text = "Standard Modem"
        Me.RadioButtonModem.UseVisualStyleBackColor = True
        '
        'RadioButtonGPRS
        '
        Me.RadioButtonGPRS.AutoSize = True
        Me.RadioButtonGPRS.Location = New System.Drawing.Point(8, 38)
        Me.RadioButtonGPRS.Name = "RadioButtonGPRS"
        Me.RadioButtonGPRS.Size = New System.Drawing.Size(53, 18)
        Me.RadioButtonGPRS.TabIndex = 83
        Me.RadioButtonGPRS.TabStop = True
        Me.RadioButtonGPRS.Text = "GPRS"
        Me.RadioButtonGPRS.UseVisualStyleBackColor = True
        '
        'RadioButtonGSM
        '
        Me.RadioButtonGSM.AutoSize = True
        Me.RadioButtonGSM.Location = New System.Drawing.Point(67, 38)
        Me.RadioButtonGSM.Name = "RadioButtonGSM"
        Me.RadioButtonGSM.Size = New System.Drawing.Size(48, 18)
        Me.RadioButtonGSM.TabIndex = 70
        Me.RadioButtonGSM.TabStop = True
        Me.RadioButtonGSM.Text = "GSM"
        Me.RadioButtonGSM.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButtonTCPClient)
        Me.GroupBox6.Controls.Add(Me.RadioButtonTCPServer)
        Me.GroupBox6.Location = New System.Drawing.Point(139, 219)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(95, 58)
        Me.GroupBox6.TabIndex = 146
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = ""
        Me.GroupBox6.Text = "Modem as"
        '
        'RadioButtonTCPClient
        '
        Me.RadioButtonTCPClient.AutoSize = True
        Me.RadioButtonTCPClient.Location = New System.Drawing.Point(6, 37)
        Me.RadioButtonTCPClient.Name = "RadioButtonTCPClient"
        Me.RadioButtonTCPClient.Size = New System.Drawing.Size(73, 18)
        Me.RadioButtonTCPClient.TabIndex = 83
        Me.RadioButtonTCPClient.TabStop = True
        Me.RadioButtonTCPClient.Text = "TCP Client"
        Me.RadioButtonTCPClient.UseVisualStyleBackColor = True
        '
        'RadioButtonTCPServer
        '
        Me.RadioButtonTCPServer.AutoSize = True
        Me.RadioButtonTCPServer.Location = New System.Drawing.Point(6, 13)
        Me.RadioButtonTCPServer.Name = "RadioButtonTCPServer"
        Me.RadioButtonTCPServer.Size = New System.Drawing.Size(80, 18)
        Me.RadioButtonTCPServer.TabIndex = 70
        Me.RadioButtonTCPServer.TabStop = True
        Me.RadioButtonTCPServer.Text = "TCP Server"
        Me.RadioButtonTCPServer.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ChkDDNS)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.CboDDNSServer)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.TxtSam_DDNSHost)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.TxtSam_DDNSUsername)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.TxtSam_DDNSPassword)
        Me.GroupBox8.Location = New System.Drawing.Point(435, 12)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(374, 90)
        Me.GroupBox8.TabIndex = 148
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "DDNS Settings"
        '
        'TxtSam_DDNSAgent
        '
        Me.TxtSam_DDNSAgent.AcceptsReturn = True
        Me.TxtSam_DDNSAgent.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DDNSAgent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DDNSAgent.Enabled = False
        Me.TxtSam_DDNSAgent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DDNSAgent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DDNSAgent.Location = New System.Drawing.Point(7, 615)
        Me.TxtSam_DDNSAgent.MaxLength = 0
        Me.TxtSam_DDNSAgent.Name = "TxtSam_DDNSAgent"
        Me.TxtSam_DDNSAgent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DDNSAgent.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_DDNSAgent.Size = New System.Drawing.Size(282, 20)
        Me.TxtSam_DDNSAgent.TabIndex = 146
        Me.TxtSam_DDNSAgent.Visible = False
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(9, 618)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(76, 19)
        Me.Label28.TabIndex = 145
        Me.Label28.Text = "DDNS Agent"
        Me.Label28.Visible = False
        '
        'TxtSam_DDNSAuth
        '
        Me.TxtSam_DDNSAuth.AcceptsReturn = True
        Me.TxtSam_DDNSAuth.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DDNSAuth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DDNSAuth.Enabled = False
        Me.TxtSam_DDNSAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DDNSAuth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DDNSAuth.Location = New System.Drawing.Point(8, 615)
        Me.TxtSam_DDNSAuth.MaxLength = 0
        Me.TxtSam_DDNSAuth.Name = "TxtSam_DDNSAuth"
        Me.TxtSam_DDNSAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DDNSAuth.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_DDNSAuth.Size = New System.Drawing.Size(282, 20)
        Me.TxtSam_DDNSAuth.TabIndex = 144
        Me.TxtSam_DDNSAuth.Visible = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(91, 618)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(79, 19)
        Me.Label27.TabIndex = 143
        Me.Label27.Text = "DDNS Auth"
        Me.Label27.Visible = False
        '
        'TxtSam_DDNSStr
        '
        Me.TxtSam_DDNSStr.AcceptsReturn = True
        Me.TxtSam_DDNSStr.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DDNSStr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DDNSStr.Enabled = False
        Me.TxtSam_DDNSStr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DDNSStr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DDNSStr.Location = New System.Drawing.Point(8, 615)
        Me.TxtSam_DDNSStr.MaxLength = 0
        Me.TxtSam_DDNSStr.Name = "TxtSam_DDNSStr"
        Me.TxtSam_DDNSStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DDNSStr.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSam_DDNSStr.Size = New System.Drawing.Size(282, 20)
        Me.TxtSam_DDNSStr.TabIndex = 142
        Me.TxtSam_DDNSStr.Visible = False
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(163, 618)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(71, 19)
        Me.Label26.TabIndex = 141
        Me.Label26.Text = "DDNS String"
        Me.Label26.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label18)
        Me.GroupBox9.Controls.Add(Me.TxtSam_PingIP)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.TxtSam_PingPeriod)
        Me.GroupBox9.Location = New System.Drawing.Point(329, 12)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(104, 97)
        Me.GroupBox9.TabIndex = 149
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Conectivity Poll"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TxtSam_DNSTTL)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.TxtSam_PDNSIP)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.TxtSam_SDNSIP)
        Me.GroupBox7.Location = New System.Drawing.Point(815, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(99, 145)
        Me.GroupBox7.TabIndex = 151
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "DNS Server"
        '
        'TxtSam_DNSTTL
        '
        Me.TxtSam_DNSTTL.AcceptsReturn = True
        Me.TxtSam_DNSTTL.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_DNSTTL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_DNSTTL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_DNSTTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_DNSTTL.Location = New System.Drawing.Point(6, 109)
        Me.TxtSam_DNSTTL.MaxLength = 0
        Me.TxtSam_DNSTTL.Name = "TxtSam_DNSTTL"
        Me.TxtSam_DNSTTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_DNSTTL.Size = New System.Drawing.Size(90, 20)
        Me.TxtSam_DNSTTL.TabIndex = 66
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 96)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(60, 17)
        Me.Label29.TabIndex = 65
        Me.Label29.Text = "DNS TTL"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(6, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(48, 17)
        Me.Label16.TabIndex = 64
        Me.Label16.Text = "Primary"
        '
        'TxtSam_PDNSIP
        '
        Me.TxtSam_PDNSIP.AcceptsReturn = True
        Me.TxtSam_PDNSIP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_PDNSIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_PDNSIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_PDNSIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_PDNSIP.Location = New System.Drawing.Point(4, 33)
        Me.TxtSam_PDNSIP.MaxLength = 0
        Me.TxtSam_PDNSIP.Name = "TxtSam_PDNSIP"
        Me.TxtSam_PDNSIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_PDNSIP.Size = New System.Drawing.Size(88, 20)
        Me.TxtSam_PDNSIP.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 56)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(60, 17)
        Me.Label23.TabIndex = 63
        Me.Label23.Text = "Secondary"
        '
        'TxtSam_SDNSIP
        '
        Me.TxtSam_SDNSIP.AcceptsReturn = True
        Me.TxtSam_SDNSIP.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SDNSIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SDNSIP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SDNSIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SDNSIP.Location = New System.Drawing.Point(2, 73)
        Me.TxtSam_SDNSIP.MaxLength = 0
        Me.TxtSam_SDNSIP.Name = "TxtSam_SDNSIP"
        Me.TxtSam_SDNSIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SDNSIP.Size = New System.Drawing.Size(90, 20)
        Me.TxtSam_SDNSIP.TabIndex = 11
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.CboSam_Parity)
        Me.GroupBox11.Controls.Add(Me.CboSam_Datalen)
        Me.GroupBox11.Controls.Add(Me.Label32)
        Me.GroupBox11.Controls.Add(Me.Label31)
        Me.GroupBox11.Controls.Add(Me.CboSam_Baudrate)
        Me.GroupBox11.Controls.Add(Me.Label30)
        Me.GroupBox11.Controls.Add(Me.Label25)
        Me.GroupBox11.Controls.Add(Me.TxtSam_SerialBreakTime)
        Me.GroupBox11.Location = New System.Drawing.Point(316, 115)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(99, 176)
        Me.GroupBox11.TabIndex = 152
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Serial Settings"
        '
        'CboSam_Parity
        '
        Me.CboSam_Parity.BackColor = System.Drawing.SystemColors.Window
        Me.CboSam_Parity.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboSam_Parity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSam_Parity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboSam_Parity.Location = New System.Drawing.Point(13, 109)
        Me.CboSam_Parity.Name = "CboSam_Parity"
        Me.CboSam_Parity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboSam_Parity.Size = New System.Drawing.Size(81, 22)
        Me.CboSam_Parity.TabIndex = 69
        '
        'CboSam_Datalen
        '
        Me.CboSam_Datalen.BackColor = System.Drawing.SystemColors.Window
        Me.CboSam_Datalen.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboSam_Datalen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSam_Datalen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboSam_Datalen.Location = New System.Drawing.Point(13, 68)
        Me.CboSam_Datalen.Name = "CboSam_Datalen"
        Me.CboSam_Datalen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboSam_Datalen.Size = New System.Drawing.Size(81, 22)
        Me.CboSam_Datalen.TabIndex = 68
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(10, 55)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(64, 17)
        Me.Label32.TabIndex = 67
        Me.Label32.Text = "Data Bits"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(10, 93)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(64, 17)
        Me.Label31.TabIndex = 66
        Me.Label31.Text = "Parity"
        '
        'CboSam_Baudrate
        '
        Me.CboSam_Baudrate.BackColor = System.Drawing.SystemColors.Window
        Me.CboSam_Baudrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboSam_Baudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSam_Baudrate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboSam_Baudrate.Location = New System.Drawing.Point(13, 29)
        Me.CboSam_Baudrate.Name = "CboSam_Baudrate"
        Me.CboSam_Baudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboSam_Baudrate.Size = New System.Drawing.Size(81, 22)
        Me.CboSam_Baudrate.TabIndex = 65
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(10, 16)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(64, 17)
        Me.Label30.TabIndex = 64
        Me.Label30.Text = "Baud Rate"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(10, 134)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(64, 13)
        Me.Label25.TabIndex = 63
        Me.Label25.Text = "Break Time"
        '
        'TxtSam_SerialBreakTime
        '
        Me.TxtSam_SerialBreakTime.AcceptsReturn = True
        Me.TxtSam_SerialBreakTime.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SerialBreakTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SerialBreakTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SerialBreakTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SerialBreakTime.Location = New System.Drawing.Point(13, 148)
        Me.TxtSam_SerialBreakTime.MaxLength = 0
        Me.TxtSam_SerialBreakTime.Name = "TxtSam_SerialBreakTime"
        Me.TxtSam_SerialBreakTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SerialBreakTime.Size = New System.Drawing.Size(81, 20)
        Me.TxtSam_SerialBreakTime.TabIndex = 11
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(242, 615)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(98, 17)
        Me.Label24.TabIndex = 64
        Me.Label24.Text = "Modem Break Time"
        Me.Label24.Visible = False
        '
        'TxtSam_ModemBreakTime
        '
        Me.TxtSam_ModemBreakTime.AcceptsReturn = True
        Me.TxtSam_ModemBreakTime.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_ModemBreakTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_ModemBreakTime.Enabled = False
        Me.TxtSam_ModemBreakTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_ModemBreakTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_ModemBreakTime.Location = New System.Drawing.Point(296, 615)
        Me.TxtSam_ModemBreakTime.MaxLength = 0
        Me.TxtSam_ModemBreakTime.Name = "TxtSam_ModemBreakTime"
        Me.TxtSam_ModemBreakTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_ModemBreakTime.Size = New System.Drawing.Size(35, 20)
        Me.TxtSam_ModemBreakTime.TabIndex = 12
        Me.TxtSam_ModemBreakTime.Visible = False
        '
        'CmdUpdateLogin
        '
        Me.CmdUpdateLogin.Enabled = False
        Me.CmdUpdateLogin.Location = New System.Drawing.Point(243, 52)
        Me.CmdUpdateLogin.Name = "CmdUpdateLogin"
        Me.CmdUpdateLogin.Size = New System.Drawing.Size(105, 23)
        Me.CmdUpdateLogin.TabIndex = 142
        Me.CmdUpdateLogin.Text = "Change Settings"
        Me.CmdUpdateLogin.UseVisualStyleBackColor = True
        Me.CmdUpdateLogin.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.CmdLogIn)
        Me.GroupBox10.Controls.Add(Me.Label19)
        Me.GroupBox10.Controls.Add(Me.TxtLoginUsername)
        Me.GroupBox10.Controls.Add(Me.Label21)
        Me.GroupBox10.Controls.Add(Me.TxtLoginPassword)
        Me.GroupBox10.Location = New System.Drawing.Point(415, 297)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(394, 48)
        Me.GroupBox10.TabIndex = 153
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Modem Login"
        '
        'TxtNewLoginPassword
        '
        Me.TxtNewLoginPassword.AcceptsReturn = True
        Me.TxtNewLoginPassword.BackColor = System.Drawing.SystemColors.Window
        Me.TxtNewLoginPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtNewLoginPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNewLoginPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtNewLoginPassword.Location = New System.Drawing.Point(125, 29)
        Me.TxtNewLoginPassword.MaxLength = 0
        Me.TxtNewLoginPassword.Name = "TxtNewLoginPassword"
        Me.TxtNewLoginPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtNewLoginPassword.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtNewLoginPassword.Size = New System.Drawing.Size(113, 20)
        Me.TxtNewLoginPassword.TabIndex = 144
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(123, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(85, 15)
        Me.Label12.TabIndex = 143
        Me.Label12.Text = "Password"
        '
        'ChkATMode
        '
        Me.ChkATMode.AutoSize = True
        Me.ChkATMode.Checked = True
        Me.ChkATMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkATMode.Location = New System.Drawing.Point(287, 437)
        Me.ChkATMode.Name = "ChkATMode"
        Me.ChkATMode.Size = New System.Drawing.Size(104, 18)
        Me.ChkATMode.TabIndex = 156
        Me.ChkATMode.Text = "Switch AT Mode"
        Me.ChkATMode.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.TxtSamLGSmsDelay)
        Me.GroupBox12.Controls.Add(Me.Label36)
        Me.GroupBox12.Controls.Add(Me.Label3)
        Me.GroupBox12.Controls.Add(Me.TxtSamLGSMSNo)
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.TxtSamLGSMSMsg)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 283)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(381, 65)
        Me.GroupBox12.TabIndex = 157
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Power Alert"
        '
        'TxtSamLGSmsDelay
        '
        Me.TxtSamLGSmsDelay.AcceptsReturn = True
        Me.TxtSamLGSmsDelay.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSamLGSmsDelay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSamLGSmsDelay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSamLGSmsDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSamLGSmsDelay.Location = New System.Drawing.Point(279, 14)
        Me.TxtSamLGSmsDelay.MaxLength = 0
        Me.TxtSamLGSmsDelay.Name = "TxtSamLGSmsDelay"
        Me.TxtSamLGSmsDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSamLGSmsDelay.Size = New System.Drawing.Size(51, 20)
        Me.TxtSamLGSmsDelay.TabIndex = 164
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(196, 17)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(85, 14)
        Me.Label36.TabIndex = 163
        Me.Label36.Text = "Delay Sending"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(82, 17)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "SMS Number"
        '
        'TxtSamLGSMSNo
        '
        Me.TxtSamLGSMSNo.AcceptsReturn = True
        Me.TxtSamLGSMSNo.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSamLGSMSNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSamLGSMSNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSamLGSMSNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSamLGSMSNo.Location = New System.Drawing.Point(102, 14)
        Me.TxtSamLGSMSNo.MaxLength = 0
        Me.TxtSamLGSMSNo.Name = "TxtSamLGSMSNo"
        Me.TxtSamLGSMSNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSamLGSMSNo.Size = New System.Drawing.Size(88, 20)
        Me.TxtSamLGSMSNo.TabIndex = 12
        Me.TxtSamLGSMSNo.Text = "+61491570156"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(6, 42)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(82, 17)
        Me.Label33.TabIndex = 63
        Me.Label33.Text = "SMS Message"
        '
        'TxtSamLGSMSMsg
        '
        Me.TxtSamLGSMSMsg.AcceptsReturn = True
        Me.TxtSamLGSMSMsg.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSamLGSMSMsg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSamLGSMSMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSamLGSMSMsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSamLGSMSMsg.Location = New System.Drawing.Point(102, 39)
        Me.TxtSamLGSMSMsg.MaxLength = 0
        Me.TxtSamLGSMSMsg.Name = "TxtSamLGSMSMsg"
        Me.TxtSamLGSMSMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSamLGSMSMsg.Size = New System.Drawing.Size(271, 20)
        Me.TxtSamLGSMSMsg.TabIndex = 11
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.ChkSerialLock)
        Me.GroupBox15.Controls.Add(Me.TxtSam_SessionIdleTime)
        Me.GroupBox15.Controls.Add(Me.TxtNewLoginPassword)
        Me.GroupBox15.Controls.Add(Me.Label42)
        Me.GroupBox15.Controls.Add(Me.Label12)
        Me.GroupBox15.Controls.Add(Me.TxtSam_LoginTimeOut)
        Me.GroupBox15.Controls.Add(Me.CmdUpdateLogin)
        Me.GroupBox15.Controls.Add(Me.ChkLogin)
        Me.GroupBox15.Controls.Add(Me.Label35)
        Me.GroupBox15.Controls.Add(Me.TxtNewLoginUsername)
        Me.GroupBox15.Controls.Add(Me.Label39)
        Me.GroupBox15.Controls.Add(Me.Label40)
        Me.GroupBox15.Location = New System.Drawing.Point(433, 108)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(363, 79)
        Me.GroupBox15.TabIndex = 160
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Login Settings"
        '
        'ChkSerialLock
        '
        Me.ChkSerialLock.AutoSize = True
        Me.ChkSerialLock.Location = New System.Drawing.Point(97, 57)
        Me.ChkSerialLock.Name = "ChkSerialLock"
        Me.ChkSerialLock.Size = New System.Drawing.Size(114, 18)
        Me.ChkSerialLock.TabIndex = 143
        Me.ChkSerialLock.Text = "Enable Serial Lock"
        Me.ChkSerialLock.UseVisualStyleBackColor = True
        '
        'TxtSam_SessionIdleTime
        '
        Me.TxtSam_SessionIdleTime.AcceptsReturn = True
        Me.TxtSam_SessionIdleTime.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_SessionIdleTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_SessionIdleTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_SessionIdleTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_SessionIdleTime.Location = New System.Drawing.Point(300, 29)
        Me.TxtSam_SessionIdleTime.MaxLength = 0
        Me.TxtSam_SessionIdleTime.Name = "TxtSam_SessionIdleTime"
        Me.TxtSam_SessionIdleTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_SessionIdleTime.Size = New System.Drawing.Size(51, 20)
        Me.TxtSam_SessionIdleTime.TabIndex = 121
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(304, 15)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(47, 17)
        Me.Label42.TabIndex = 120
        Me.Label42.Text = "IdleTime"
        '
        'TxtSam_LoginTimeOut
        '
        Me.TxtSam_LoginTimeOut.AcceptsReturn = True
        Me.TxtSam_LoginTimeOut.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_LoginTimeOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_LoginTimeOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_LoginTimeOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_LoginTimeOut.Location = New System.Drawing.Point(243, 29)
        Me.TxtSam_LoginTimeOut.MaxLength = 0
        Me.TxtSam_LoginTimeOut.Name = "TxtSam_LoginTimeOut"
        Me.TxtSam_LoginTimeOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_LoginTimeOut.Size = New System.Drawing.Size(51, 20)
        Me.TxtSam_LoginTimeOut.TabIndex = 119
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(2, 14)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(64, 17)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "Username"
        '
        'TxtNewLoginUsername
        '
        Me.TxtNewLoginUsername.AcceptsReturn = True
        Me.TxtNewLoginUsername.BackColor = System.Drawing.SystemColors.Window
        Me.TxtNewLoginUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtNewLoginUsername.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNewLoginUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtNewLoginUsername.Location = New System.Drawing.Point(5, 31)
        Me.TxtNewLoginUsername.MaxLength = 0
        Me.TxtNewLoginUsername.Name = "TxtNewLoginUsername"
        Me.TxtNewLoginUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtNewLoginUsername.Size = New System.Drawing.Size(113, 20)
        Me.TxtNewLoginUsername.TabIndex = 3
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(244, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(81, 17)
        Me.Label39.TabIndex = 13
        Me.Label39.Text = "TimeOut"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(2, 54)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(89, 17)
        Me.Label40.TabIndex = 51
        Me.Label40.Text = "                                                                          "
        '
        'ChkLogModem
        '
        Me.ChkLogModem.AutoSize = True
        Me.ChkLogModem.Location = New System.Drawing.Point(804, 163)
        Me.ChkLogModem.Name = "ChkLogModem"
        Me.ChkLogModem.Size = New System.Drawing.Size(116, 18)
        Me.ChkLogModem.TabIndex = 161
        Me.ChkLogModem.Text = "Enable Modem Log"
        Me.ChkLogModem.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(239, 219)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(78, 14)
        Me.Label34.TabIndex = 162
        Me.Label34.Text = "Periodic Reset "
        '
        'TxtSamPeriodicReset
        '
        Me.TxtSamPeriodicReset.AcceptsReturn = True
        Me.TxtSamPeriodicReset.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSamPeriodicReset.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSamPeriodicReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSamPeriodicReset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSamPeriodicReset.Location = New System.Drawing.Point(245, 236)
        Me.TxtSamPeriodicReset.MaxLength = 0
        Me.TxtSamPeriodicReset.Name = "TxtSamPeriodicReset"
        Me.TxtSamPeriodicReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSamPeriodicReset.Size = New System.Drawing.Size(51, 20)
        Me.TxtSamPeriodicReset.TabIndex = 163
        '
        'CmdSend
        '
        Me.CmdSend.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSend.Location = New System.Drawing.Point(7, 461)
        Me.CmdSend.Name = "CmdSend"
        Me.CmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSend.Size = New System.Drawing.Size(105, 24)
        Me.CmdSend.TabIndex = 168
        Me.CmdSend.Text = "Send AT Command"
        Me.CmdSend.UseVisualStyleBackColor = False
        '
        'txtSend
        '
        Me.txtSend.AcceptsReturn = True
        Me.txtSend.BackColor = System.Drawing.SystemColors.Window
        Me.txtSend.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSend.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSend.Location = New System.Drawing.Point(117, 461)
        Me.txtSend.MaxLength = 0
        Me.txtSend.Name = "txtSend"
        Me.txtSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSend.Size = New System.Drawing.Size(274, 20)
        Me.txtSend.TabIndex = 167
        '
        'frmFullParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(930, 621)
        Me.Controls.Add(Me.CmdSend)
        Me.Controls.Add(Me.txtSend)
        Me.Controls.Add(Me.TxtSamPeriodicReset)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.ChkLogModem)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TxtSam_DDNSAgent)
        Me.Controls.Add(Me.TxtSam_DDNSAuth)
        Me.Controls.Add(Me.TxtSam_DDNSStr)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.ChkATMode)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.TxtSam_ModemBreakTime)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CmdReset)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TxtTerm)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CmdDefault)
        Me.Controls.Add(Me.CmdClear)
        Me.Controls.Add(Me.CmdRead)
        Me.Controls.Add(Me.CmdUpdate)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.Label11)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimizeBox = False
        Me.Name = "frmFullParameters"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "SAM Parameters"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents TxtSam_RUDPIP As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents TxtSam_RUDPPort As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCOM As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMS As System.Windows.Forms.RadioButton
    Public WithEvents TxtSam_Phoneno As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_IP As System.Windows.Forms.TextBox
    Public WithEvents LblPhone As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdSettings As System.Windows.Forms.Button
    Friend WithEvents TxtTerm As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents RadioButtonCSD As System.Windows.Forms.RadioButton
    Friend WithEvents CmdDialNo As System.Windows.Forms.Button
    Public WithEvents TxtSam_Dialno As System.Windows.Forms.TextBox
    Friend WithEvents CmdDisconnect As System.Windows.Forms.Button
    Friend WithEvents CmdHangUp As System.Windows.Forms.Button
    Friend WithEvents RadioButtonTCP As System.Windows.Forms.RadioButton
    Friend WithEvents CmdConnectTCP As System.Windows.Forms.Button
    Friend WithEvents CmdDisconnectTCP As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripTCP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripCSD As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CmdReset As System.Windows.Forms.Button
    Public WithEvents TxtSam_SMS1 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SMS2 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SMS3 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SMS4 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_Dial1 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_Dial2 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_Dial3 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_Dial4 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SenderIP1 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SenderIP2 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SenderIP3 As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_SenderIP4 As System.Windows.Forms.TextBox
    Friend WithEvents ChkLogin As System.Windows.Forms.CheckBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents TxtLoginUsername As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents TxtLoginPassword As System.Windows.Forms.TextBox
    Friend WithEvents ChkDDNS As System.Windows.Forms.CheckBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents TxtSam_DDNSHost As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents TxtSam_DDNSUsername As System.Windows.Forms.TextBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents TxtSam_DDNSPassword As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ChkSMSSenders As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDialNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSenderIPs As System.Windows.Forms.CheckBox
    Public WithEvents CboDDNSServer As System.Windows.Forms.ComboBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents CmdLogIn As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonGPRS As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGSM As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTCPClient As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTCPServer As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents TxtSam_LTCPPort As System.Windows.Forms.TextBox

    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents TxtSam_LUDPPort As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonModem As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents TxtSam_PDNSIP As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents TxtSam_SDNSIP As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents TxtSam_ModemBreakTime As System.Windows.Forms.TextBox
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents TxtSam_SerialBreakTime As System.Windows.Forms.TextBox
    Public WithEvents TxtSam_DDNSAgent As System.Windows.Forms.TextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents TxtSam_DDNSAuth As System.Windows.Forms.TextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents TxtSam_DDNSStr As System.Windows.Forms.TextBox
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents TxtSam_DNSTTL As System.Windows.Forms.TextBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents CboSam_Baudrate As System.Windows.Forms.ComboBox
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents CboSam_Datalen As System.Windows.Forms.ComboBox
    Public WithEvents CboSam_Parity As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonUDP As System.Windows.Forms.RadioButton
    Friend WithEvents CmdUpdateLogin As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Public WithEvents TxtNewLoginPassword As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ChkATMode As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents TxtSamLGSMSNo As System.Windows.Forms.TextBox
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents TxtSamLGSMSMsg As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSerialLock As System.Windows.Forms.CheckBox
    Public WithEvents TxtSam_SessionIdleTime As System.Windows.Forms.TextBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents TxtSam_LoginTimeOut As System.Windows.Forms.TextBox
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents TxtNewLoginUsername As System.Windows.Forms.TextBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents ChkLogModem As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonCHAP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPAP As System.Windows.Forms.RadioButton
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents TxtSamPeriodicReset As System.Windows.Forms.TextBox
    Public WithEvents TxtSamLGSmsDelay As System.Windows.Forms.TextBox
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents CmdSend As System.Windows.Forms.Button
    Public WithEvents txtSend As System.Windows.Forms.TextBox
End Class
