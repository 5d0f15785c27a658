<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemSetup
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtSam_RTCPCmdPort = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtSam_RUDPCmdPort = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtSam_LUDPCmdPort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CboDOTABlockSize = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(144, 17)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Remote TCP Command Port"
        '
        'TxtSam_RTCPCmdPort
        '
        Me.TxtSam_RTCPCmdPort.AcceptsReturn = True
        Me.TxtSam_RTCPCmdPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_RTCPCmdPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_RTCPCmdPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_RTCPCmdPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_RTCPCmdPort.Location = New System.Drawing.Point(162, 24)
        Me.TxtSam_RTCPCmdPort.MaxLength = 0
        Me.TxtSam_RTCPCmdPort.Name = "TxtSam_RTCPCmdPort"
        Me.TxtSam_RTCPCmdPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_RTCPCmdPort.Size = New System.Drawing.Size(71, 20)
        Me.TxtSam_RTCPCmdPort.TabIndex = 59
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(12, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(144, 17)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "DOTA Data Block Size"
        '
        'TxtSam_RUDPCmdPort
        '
        Me.TxtSam_RUDPCmdPort.AcceptsReturn = True
        Me.TxtSam_RUDPCmdPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_RUDPCmdPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_RUDPCmdPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_RUDPCmdPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_RUDPCmdPort.Location = New System.Drawing.Point(162, 52)
        Me.TxtSam_RUDPCmdPort.MaxLength = 0
        Me.TxtSam_RUDPCmdPort.Name = "TxtSam_RUDPCmdPort"
        Me.TxtSam_RUDPCmdPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_RUDPCmdPort.Size = New System.Drawing.Size(71, 20)
        Me.TxtSam_RUDPCmdPort.TabIndex = 68
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(12, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(144, 17)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "Local UDP Command Port"
        '
        'TxtSam_LUDPCmdPort
        '
        Me.TxtSam_LUDPCmdPort.AcceptsReturn = True
        Me.TxtSam_LUDPCmdPort.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSam_LUDPCmdPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSam_LUDPCmdPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSam_LUDPCmdPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSam_LUDPCmdPort.Location = New System.Drawing.Point(162, 83)
        Me.TxtSam_LUDPCmdPort.MaxLength = 0
        Me.TxtSam_LUDPCmdPort.Name = "TxtSam_LUDPCmdPort"
        Me.TxtSam_LUDPCmdPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSam_LUDPCmdPort.Size = New System.Drawing.Size(71, 20)
        Me.TxtSam_LUDPCmdPort.TabIndex = 69
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(144, 17)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Remote UDP Command Port"
        '
        'CboDOTABlockSize
        '
        Me.CboDOTABlockSize.BackColor = System.Drawing.SystemColors.Window
        Me.CboDOTABlockSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboDOTABlockSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboDOTABlockSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboDOTABlockSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboDOTABlockSize.Location = New System.Drawing.Point(162, 116)
        Me.CboDOTABlockSize.Name = "CboDOTABlockSize"
        Me.CboDOTABlockSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboDOTABlockSize.Size = New System.Drawing.Size(71, 22)
        Me.CboDOTABlockSize.TabIndex = 71
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(310, 24)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 72
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(310, 95)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 73
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmSystemSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 153)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.CboDOTABlockSize)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtSam_RTCPCmdPort)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtSam_RUDPCmdPort)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TxtSam_LUDPCmdPort)
        Me.Name = "frmSystemSetup"
        Me.Text = "System Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TxtSam_RTCPCmdPort As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents TxtSam_RUDPCmdPort As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents TxtSam_LUDPCmdPort As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents CboDOTABlockSize As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
End Class
