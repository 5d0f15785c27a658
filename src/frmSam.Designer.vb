<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ModemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramStringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripCOMSettings = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripDCD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SamSerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.TxtTerm = New System.Windows.Forms.TextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModemToolStripMenuItem, Me.ATToolStripMenuItem, Me.ComportToolStripMenuItem, Me.ParametersToolStripMenuItem, Me.DotaToolStripMenuItem, Me.CSQToolStripMenuItem, Me.SystemSetupToolStripMenuItem, Me.ProgramStringToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(876, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ModemToolStripMenuItem
        '
        Me.ModemToolStripMenuItem.Name = "ModemToolStripMenuItem"
        Me.ModemToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ModemToolStripMenuItem.Text = "&DetectModem"
        Me.ModemToolStripMenuItem.ToolTipText = "Auto dectect local connect modem"
        '
        'ATToolStripMenuItem
        '
        Me.ATToolStripMenuItem.Name = "ATToolStripMenuItem"
        Me.ATToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.ATToolStripMenuItem.Text = "&ATCommand"
        '
        'ComportToolStripMenuItem
        '
        Me.ComportToolStripMenuItem.Name = "ComportToolStripMenuItem"
        Me.ComportToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.ComportToolStripMenuItem.Text = "PC &ComPort"
        Me.ComportToolStripMenuItem.ToolTipText = "COM port selection and setup"
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        Me.ParametersToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ParametersToolStripMenuItem.Text = "&Parameters"
        Me.ParametersToolStripMenuItem.ToolTipText = "Program SAM's parameters "
        '
        'DotaToolStripMenuItem
        '
        Me.DotaToolStripMenuItem.Name = "DotaToolStripMenuItem"
        Me.DotaToolStripMenuItem.Size = New System.Drawing.Size(88, 20)
        Me.DotaToolStripMenuItem.Text = "Firmware&Update"
        '
        'CSQToolStripMenuItem
        '
        Me.CSQToolStripMenuItem.Name = "CSQToolStripMenuItem"
        Me.CSQToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.CSQToolStripMenuItem.Text = "CS&Q"
        Me.CSQToolStripMenuItem.ToolTipText = "CSQ signal bar"
        '
        'SystemSetupToolStripMenuItem
        '
        Me.SystemSetupToolStripMenuItem.Name = "SystemSetupToolStripMenuItem"
        Me.SystemSetupToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.SystemSetupToolStripMenuItem.Text = "SystemSetup"
        Me.SystemSetupToolStripMenuItem.ToolTipText = "System setup"
        '
        'ProgramStringToolStripMenuItem
        '
        Me.ProgramStringToolStripMenuItem.Name = "ProgramStringToolStripMenuItem"
        Me.ProgramStringToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ProgramStringToolStripMenuItem.Text = "Program&String"
        Me.ProgramStringToolStripMenuItem.ToolTipText = "Send modem setup string"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(21, 20)
        Me.HelpToolStripMenuItem.Text = "?"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(32, 20)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        Me.ExitToolStripMenuItem.ToolTipText = "Exit Terminal Software"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.StatusStripCOMSettings, Me.ToolStripStatusLabel2, Me.StatusStripDCD, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 370)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(876, 29)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(109, 24)
        Me.ToolStripStatusLabel1.Text = "COM Settings:"
        '
        'StatusStripCOMSettings
        '
        Me.StatusStripCOMSettings.Name = "StatusStripCOMSettings"
        Me.StatusStripCOMSettings.Size = New System.Drawing.Size(0, 24)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(48, 24)
        Me.ToolStripStatusLabel2.Text = "DCD:"
        '
        'StatusStripDCD
        '
        Me.StatusStripDCD.Name = "StatusStripDCD"
        Me.StatusStripDCD.Size = New System.Drawing.Size(0, 24)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(4, 24)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Tag = "0"
        '
        'SamSerialPort
        '
        Me.SamSerialPort.ReadTimeout = 2000
        Me.SamSerialPort.WriteTimeout = 2000
        '
        'TxtTerm
        '
        Me.TxtTerm.AllowDrop = True
        Me.TxtTerm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtTerm.Location = New System.Drawing.Point(0, 24)
        Me.TxtTerm.Multiline = True
        Me.TxtTerm.Name = "TxtTerm"
        Me.TxtTerm.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtTerm.Size = New System.Drawing.Size(876, 346)
        Me.TxtTerm.TabIndex = 4
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 2000
        Me.Timer2.Tag = "0"
        '
        'frmSam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 399)
        Me.Controls.Add(Me.TxtTerm)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmSam"
        Me.Text = "SAM3T Terminal"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ComportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusStripCOMSettings As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ModemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramStringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents SamSerialPort As System.IO.Ports.SerialPort
    Friend WithEvents TxtTerm As System.Windows.Forms.TextBox
    Friend WithEvents DotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStripDCD As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
