<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmodem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents Cmdexit As System.Windows.Forms.Button
    Public WithEvents Cmddetect As System.Windows.Forms.Button
    Public WithEvents LabelModemSW As System.Windows.Forms.Label
    Public WithEvents labelsigal As System.Windows.Forms.Label
    Public WithEvents LabelSpeed As System.Windows.Forms.Label
    Public WithEvents LabelNetwork As System.Windows.Forms.Label
    Public WithEvents LabelModuleSW As System.Windows.Forms.Label
    Public WithEvents labelModuleHW As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmodem))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtModemIP = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtDNS2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtDNS1 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtLoginUsername = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtLoginPassword = New System.Windows.Forms.TextBox()
        Me.LabelMode = New System.Windows.Forms.Label()
        Me.Cmdexit = New System.Windows.Forms.Button()
        Me.Cmddetect = New System.Windows.Forms.Button()
        Me.LabelModemSW = New System.Windows.Forms.Label()
        Me.labelsigal = New System.Windows.Forms.Label()
        Me.LabelSpeed = New System.Windows.Forms.Label()
        Me.LabelNetwork = New System.Windows.Forms.Label()
        Me.LabelModuleSW = New System.Windows.Forms.Label()
        Me.labelModuleHW = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TxtModule = New System.Windows.Forms.TextBox()
        Me.TxtModuleSW = New System.Windows.Forms.TextBox()
        Me.TxtModemSW = New System.Windows.Forms.TextBox()
        Me.TxtSamMode = New System.Windows.Forms.TextBox()
        Me.TxtNetwork = New System.Windows.Forms.TextBox()
        Me.TxtCSQ = New System.Windows.Forms.TextBox()
        Me.TxtBaud = New System.Windows.Forms.TextBox()
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.TxtBaud)
        Me.Frame1.Controls.Add(Me.TxtCSQ)
        Me.Frame1.Controls.Add(Me.TxtNetwork)
        Me.Frame1.Controls.Add(Me.TxtSamMode)
        Me.Frame1.Controls.Add(Me.TxtModemSW)
        Me.Frame1.Controls.Add(Me.TxtModuleSW)
        Me.Frame1.Controls.Add(Me.TxtModule)
        Me.Frame1.Controls.Add(Me.GroupBox1)
        Me.Frame1.Controls.Add(Me.GroupBox10)
        Me.Frame1.Controls.Add(Me.LabelMode)
        Me.Frame1.Controls.Add(Me.Cmdexit)
        Me.Frame1.Controls.Add(Me.Cmddetect)
        Me.Frame1.Controls.Add(Me.LabelModemSW)
        Me.Frame1.Controls.Add(Me.labelsigal)
        Me.Frame1.Controls.Add(Me.LabelSpeed)
        Me.Frame1.Controls.Add(Me.LabelNetwork)
        Me.Frame1.Controls.Add(Me.LabelModuleSW)
        Me.Frame1.Controls.Add(Me.labelModuleHW)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(6, 7)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(440, 353)
        Me.Frame1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtModemIP)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtDNS2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtDNS1)
        Me.GroupBox1.Location = New System.Drawing.Point(265, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(159, 100)
        Me.GroupBox1.TabIndex = 162
        Me.GroupBox1.TabStop = False
        '
        'TxtModemIP
        '
        Me.TxtModemIP.Location = New System.Drawing.Point(64, 16)
        Me.TxtModemIP.Name = "TxtModemIP"
        Me.TxtModemIP.Size = New System.Drawing.Size(89, 20)
        Me.TxtModemIP.TabIndex = 157
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(52, 17)
        Me.Label3.TabIndex = 161
        Me.Label3.Text = "DNS2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 17)
        Me.Label1.TabIndex = 156
        Me.Label1.Text = "IP address"
        '
        'TxtDNS2
        '
        Me.TxtDNS2.Location = New System.Drawing.Point(64, 68)
        Me.TxtDNS2.Name = "TxtDNS2"
        Me.TxtDNS2.Size = New System.Drawing.Size(89, 20)
        Me.TxtDNS2.TabIndex = 159
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(58, 17)
        Me.Label2.TabIndex = 160
        Me.Label2.Text = "DNS1"
        '
        'TxtDNS1
        '
        Me.TxtDNS1.Location = New System.Drawing.Point(64, 42)
        Me.TxtDNS1.Name = "TxtDNS1"
        Me.TxtDNS1.Size = New System.Drawing.Size(89, 20)
        Me.TxtDNS1.TabIndex = 158
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label19)
        Me.GroupBox10.Controls.Add(Me.TxtLoginUsername)
        Me.GroupBox10.Controls.Add(Me.Label21)
        Me.GroupBox10.Controls.Add(Me.TxtLoginPassword)
        Me.GroupBox10.Location = New System.Drawing.Point(11, 14)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(321, 55)
        Me.GroupBox10.TabIndex = 155
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Modem Login"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(86, 3)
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
        'LabelMode
        '
        Me.LabelMode.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMode.Location = New System.Drawing.Point(9, 150)
        Me.LabelMode.Name = "LabelMode"
        Me.LabelMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelMode.Size = New System.Drawing.Size(74, 17)
        Me.LabelMode.TabIndex = 17
        Me.LabelMode.Text = "Modem Mode"
        '
        'Cmdexit
        '
        Me.Cmdexit.BackColor = System.Drawing.SystemColors.Control
        Me.Cmdexit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmdexit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmdexit.Location = New System.Drawing.Point(359, 234)
        Me.Cmdexit.Name = "Cmdexit"
        Me.Cmdexit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmdexit.Size = New System.Drawing.Size(65, 25)
        Me.Cmdexit.TabIndex = 0
        Me.Cmdexit.Text = "Exit"
        Me.Cmdexit.UseVisualStyleBackColor = False
        '
        'Cmddetect
        '
        Me.Cmddetect.BackColor = System.Drawing.SystemColors.Control
        Me.Cmddetect.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmddetect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmddetect.Location = New System.Drawing.Point(359, 33)
        Me.Cmddetect.Name = "Cmddetect"
        Me.Cmddetect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmddetect.Size = New System.Drawing.Size(65, 25)
        Me.Cmddetect.TabIndex = 1
        Me.Cmddetect.Text = "Detect"
        Me.Cmddetect.UseVisualStyleBackColor = False
        '
        'LabelModemSW
        '
        Me.LabelModemSW.BackColor = System.Drawing.SystemColors.Control
        Me.LabelModemSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelModemSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelModemSW.Location = New System.Drawing.Point(9, 124)
        Me.LabelModemSW.Name = "LabelModemSW"
        Me.LabelModemSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelModemSW.Size = New System.Drawing.Size(74, 17)
        Me.LabelModemSW.TabIndex = 15
        Me.LabelModemSW.Text = "Modem SW"
        '
        'labelsigal
        '
        Me.labelsigal.BackColor = System.Drawing.SystemColors.Control
        Me.labelsigal.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelsigal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelsigal.Location = New System.Drawing.Point(9, 216)
        Me.labelsigal.Name = "labelsigal"
        Me.labelsigal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelsigal.Size = New System.Drawing.Size(49, 17)
        Me.labelsigal.TabIndex = 13
        Me.labelsigal.Text = "Signal"
        '
        'LabelSpeed
        '
        Me.LabelSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSpeed.Location = New System.Drawing.Point(9, 239)
        Me.LabelSpeed.Name = "LabelSpeed"
        Me.LabelSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSpeed.Size = New System.Drawing.Size(59, 17)
        Me.LabelSpeed.TabIndex = 5
        Me.LabelSpeed.Text = "Baud Rate"
        '
        'LabelNetwork
        '
        Me.LabelNetwork.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNetwork.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNetwork.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelNetwork.Location = New System.Drawing.Point(9, 190)
        Me.LabelNetwork.Name = "LabelNetwork"
        Me.LabelNetwork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelNetwork.Size = New System.Drawing.Size(49, 17)
        Me.LabelNetwork.TabIndex = 4
        Me.LabelNetwork.Text = "Network:"
        '
        'LabelModuleSW
        '
        Me.LabelModuleSW.BackColor = System.Drawing.SystemColors.Control
        Me.LabelModuleSW.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelModuleSW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelModuleSW.Location = New System.Drawing.Point(9, 99)
        Me.LabelModuleSW.Name = "LabelModuleSW"
        Me.LabelModuleSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelModuleSW.Size = New System.Drawing.Size(74, 17)
        Me.LabelModuleSW.TabIndex = 3
        Me.LabelModuleSW.Text = "Module SW"
        '
        'labelModuleHW
        '
        Me.labelModuleHW.BackColor = System.Drawing.SystemColors.Control
        Me.labelModuleHW.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelModuleHW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelModuleHW.Location = New System.Drawing.Point(8, 72)
        Me.labelModuleHW.Name = "labelModuleHW"
        Me.labelModuleHW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelModuleHW.Size = New System.Drawing.Size(75, 17)
        Me.labelModuleHW.TabIndex = 2
        Me.labelModuleHW.Text = "Module HW"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 405)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(472, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(33, 17)
        Me.ToolStripStatusLabel1.Text = "Status:"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Tag = "0"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(10, 10)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(458, 392)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Frame1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(450, 366)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Modem Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TxtModule
        '
        Me.TxtModule.AcceptsReturn = True
        Me.TxtModule.BackColor = System.Drawing.SystemColors.Window
        Me.TxtModule.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtModule.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtModule.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtModule.Location = New System.Drawing.Point(89, 69)
        Me.TxtModule.MaxLength = 0
        Me.TxtModule.Name = "TxtModule"
        Me.TxtModule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtModule.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtModule.Size = New System.Drawing.Size(170, 20)
        Me.TxtModule.TabIndex = 163
        '
        'TxtModuleSW
        '
        Me.TxtModuleSW.AcceptsReturn = True
        Me.TxtModuleSW.BackColor = System.Drawing.SystemColors.Window
        Me.TxtModuleSW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtModuleSW.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtModuleSW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtModuleSW.Location = New System.Drawing.Point(89, 96)
        Me.TxtModuleSW.MaxLength = 0
        Me.TxtModuleSW.Name = "TxtModuleSW"
        Me.TxtModuleSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtModuleSW.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtModuleSW.Size = New System.Drawing.Size(170, 20)
        Me.TxtModuleSW.TabIndex = 164
        '
        'TxtModemSW
        '
        Me.TxtModemSW.AcceptsReturn = True
        Me.TxtModemSW.BackColor = System.Drawing.SystemColors.Window
        Me.TxtModemSW.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtModemSW.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtModemSW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtModemSW.Location = New System.Drawing.Point(89, 121)
        Me.TxtModemSW.MaxLength = 0
        Me.TxtModemSW.Name = "TxtModemSW"
        Me.TxtModemSW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtModemSW.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtModemSW.Size = New System.Drawing.Size(170, 20)
        Me.TxtModemSW.TabIndex = 165
        '
        'TxtSamMode
        '
        Me.TxtSamMode.AcceptsReturn = True
        Me.TxtSamMode.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSamMode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSamMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSamMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSamMode.Location = New System.Drawing.Point(89, 150)
        Me.TxtSamMode.MaxLength = 0
        Me.TxtSamMode.Name = "TxtSamMode"
        Me.TxtSamMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSamMode.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtSamMode.Size = New System.Drawing.Size(170, 20)
        Me.TxtSamMode.TabIndex = 166
        '
        'TxtNetwork
        '
        Me.TxtNetwork.AcceptsReturn = True
        Me.TxtNetwork.BackColor = System.Drawing.SystemColors.Window
        Me.TxtNetwork.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtNetwork.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNetwork.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtNetwork.Location = New System.Drawing.Point(89, 187)
        Me.TxtNetwork.MaxLength = 0
        Me.TxtNetwork.Name = "TxtNetwork"
        Me.TxtNetwork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtNetwork.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtNetwork.Size = New System.Drawing.Size(170, 20)
        Me.TxtNetwork.TabIndex = 167
        '
        'TxtCSQ
        '
        Me.TxtCSQ.AcceptsReturn = True
        Me.TxtCSQ.BackColor = System.Drawing.SystemColors.Window
        Me.TxtCSQ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtCSQ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCSQ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCSQ.Location = New System.Drawing.Point(89, 213)
        Me.TxtCSQ.MaxLength = 0
        Me.TxtCSQ.Name = "TxtCSQ"
        Me.TxtCSQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtCSQ.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtCSQ.Size = New System.Drawing.Size(170, 20)
        Me.TxtCSQ.TabIndex = 168
        '
        'TxtBaud
        '
        Me.TxtBaud.AcceptsReturn = True
        Me.TxtBaud.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBaud.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBaud.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBaud.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBaud.Location = New System.Drawing.Point(89, 239)
        Me.TxtBaud.MaxLength = 0
        Me.TxtBaud.Name = "TxtBaud"
        Me.TxtBaud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBaud.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TxtBaud.Size = New System.Drawing.Size(170, 20)
        Me.TxtBaud.TabIndex = 169
        '
        'frmmodem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(472, 427)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmmodem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Detect Modem "
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents LabelMode As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents TxtLoginUsername As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents TxtLoginPassword As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtDNS2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDNS1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtModemIP As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents TxtBaud As System.Windows.Forms.TextBox
    Public WithEvents TxtCSQ As System.Windows.Forms.TextBox
    Public WithEvents TxtNetwork As System.Windows.Forms.TextBox
    Public WithEvents TxtSamMode As System.Windows.Forms.TextBox
    Public WithEvents TxtModemSW As System.Windows.Forms.TextBox
    Public WithEvents TxtModuleSW As System.Windows.Forms.TextBox
    Public WithEvents TxtModule As System.Windows.Forms.TextBox
End Class
