<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbUseBIOS = New System.Windows.Forms.CheckBox
        Me.cbUseCPU = New System.Windows.Forms.CheckBox
        Me.cbUseHDD = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbVM = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.tbMID = New System.Windows.Forms.TextBox
        Me.cbExtraInfo = New System.Windows.Forms.CheckBox
        Me.cbSep = New System.Windows.Forms.CheckBox
        Me.tbExtraInfo = New System.Windows.Forms.TextBox
        Me.tbSep = New System.Windows.Forms.TextBox
        Me.lbInfo = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbUseBIOS)
        Me.GroupBox1.Controls.Add(Me.cbUseCPU)
        Me.GroupBox1.Controls.Add(Me.cbUseHDD)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(124, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hardware selection"
        '
        'cbUseBIOS
        '
        Me.cbUseBIOS.AutoSize = True
        Me.cbUseBIOS.Checked = True
        Me.cbUseBIOS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbUseBIOS.Location = New System.Drawing.Point(15, 74)
        Me.cbUseBIOS.Name = "cbUseBIOS"
        Me.cbUseBIOS.Size = New System.Drawing.Size(73, 17)
        Me.cbUseBIOS.TabIndex = 2
        Me.cbUseBIOS.Text = "Use BIOS"
        Me.cbUseBIOS.UseVisualStyleBackColor = True
        '
        'cbUseCPU
        '
        Me.cbUseCPU.AutoSize = True
        Me.cbUseCPU.Checked = True
        Me.cbUseCPU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbUseCPU.Location = New System.Drawing.Point(15, 51)
        Me.cbUseCPU.Name = "cbUseCPU"
        Me.cbUseCPU.Size = New System.Drawing.Size(70, 17)
        Me.cbUseCPU.TabIndex = 1
        Me.cbUseCPU.Text = "Use CPU"
        Me.cbUseCPU.UseVisualStyleBackColor = True
        '
        'cbUseHDD
        '
        Me.cbUseHDD.AutoSize = True
        Me.cbUseHDD.Checked = True
        Me.cbUseHDD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbUseHDD.Location = New System.Drawing.Point(15, 28)
        Me.cbUseHDD.Name = "cbUseHDD"
        Me.cbUseHDD.Size = New System.Drawing.Size(72, 17)
        Me.cbUseHDD.TabIndex = 0
        Me.cbUseHDD.Text = "Use HDD"
        Me.cbUseHDD.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tbSep)
        Me.GroupBox2.Controls.Add(Me.tbExtraInfo)
        Me.GroupBox2.Controls.Add(Me.cbSep)
        Me.GroupBox2.Controls.Add(Me.cbExtraInfo)
        Me.GroupBox2.Controls.Add(Me.cbVM)
        Me.GroupBox2.Location = New System.Drawing.Point(142, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(228, 106)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Advanced options "
        '
        'cbVM
        '
        Me.cbVM.AutoSize = True
        Me.cbVM.Location = New System.Drawing.Point(17, 28)
        Me.cbVM.Name = "cbVM"
        Me.cbVM.Size = New System.Drawing.Size(134, 17)
        Me.cbVM.TabIndex = 0
        Me.cbVM.Text = "Detect Virtual Machine"
        Me.cbVM.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(257, 134)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(113, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Get Machine ID"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'tbMID
        '
        Me.tbMID.Location = New System.Drawing.Point(12, 137)
        Me.tbMID.Name = "tbMID"
        Me.tbMID.Size = New System.Drawing.Size(225, 20)
        Me.tbMID.TabIndex = 3
        '
        'cbExtraInfo
        '
        Me.cbExtraInfo.AutoSize = True
        Me.cbExtraInfo.Location = New System.Drawing.Point(17, 51)
        Me.cbExtraInfo.Name = "cbExtraInfo"
        Me.cbExtraInfo.Size = New System.Drawing.Size(99, 17)
        Me.cbExtraInfo.TabIndex = 1
        Me.cbExtraInfo.Text = "Add Extra Info :"
        Me.cbExtraInfo.UseVisualStyleBackColor = True
        '
        'cbSep
        '
        Me.cbSep.AutoSize = True
        Me.cbSep.Location = New System.Drawing.Point(17, 74)
        Me.cbSep.Name = "cbSep"
        Me.cbSep.Size = New System.Drawing.Size(118, 17)
        Me.cbSep.TabIndex = 2
        Me.cbSep.Text = "Change Separator :"
        Me.cbSep.UseVisualStyleBackColor = True
        '
        'tbExtraInfo
        '
        Me.tbExtraInfo.Enabled = False
        Me.tbExtraInfo.Location = New System.Drawing.Point(141, 48)
        Me.tbExtraInfo.Name = "tbExtraInfo"
        Me.tbExtraInfo.Size = New System.Drawing.Size(81, 20)
        Me.tbExtraInfo.TabIndex = 3
        '
        'tbSep
        '
        Me.tbSep.Enabled = False
        Me.tbSep.Location = New System.Drawing.Point(141, 74)
        Me.tbSep.MaxLength = 1
        Me.tbSep.Name = "tbSep"
        Me.tbSep.Size = New System.Drawing.Size(30, 20)
        Me.tbSep.TabIndex = 4
        Me.tbSep.Text = "-"
        '
        'lbInfo
        '
        Me.lbInfo.AutoSize = True
        Me.lbInfo.Location = New System.Drawing.Point(9, 175)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(281, 13)
        Me.lbInfo.TabIndex = 5
        Me.lbInfo.Text = "MachineID SDK v4.0 - VB.NET Example (c) 2009 Zendanix"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 197)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.tbMID)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MachineID SDK v4.0 - VB.NET Demo Sample"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbUseBIOS As System.Windows.Forms.CheckBox
    Friend WithEvents cbUseCPU As System.Windows.Forms.CheckBox
    Friend WithEvents cbUseHDD As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tbMID As System.Windows.Forms.TextBox
    Friend WithEvents cbVM As System.Windows.Forms.CheckBox
    Friend WithEvents cbSep As System.Windows.Forms.CheckBox
    Friend WithEvents cbExtraInfo As System.Windows.Forms.CheckBox
    Friend WithEvents tbSep As System.Windows.Forms.TextBox
    Friend WithEvents tbExtraInfo As System.Windows.Forms.TextBox
    Friend WithEvents lbInfo As System.Windows.Forms.Label

End Class
