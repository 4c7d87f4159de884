<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.UpdateDefaultsButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.MachineATextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.UserATextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.PasswordATextBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.AccountATextBox = New System.Windows.Forms.TextBox
        Me.LoginAButton = New System.Windows.Forms.Button
        Me.LogoutAButton = New System.Windows.Forms.Button
        Me.UvPanel = New System.Windows.Forms.Panel
        Me.PortATextBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.UniVerseCheckBox = New System.Windows.Forms.CheckBox
        Me.UniDataCheckBox = New System.Windows.Forms.CheckBox
        Me.ApplicationTextBox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ParamButton = New System.Windows.Forms.Button
        Me.CreateFilesBtn = New System.Windows.Forms.Button
        Me.InstallProgramsBtn = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisclaimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepVersionsBtn = New System.Windows.Forms.Button
        Me.PerfButton = New System.Windows.Forms.Button
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.ProgressLabel = New System.Windows.Forms.Label
        Me.UvPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UpdateDefaultsButton
        '
        Me.UpdateDefaultsButton.Location = New System.Drawing.Point(12, 371)
        Me.UpdateDefaultsButton.Name = "UpdateDefaultsButton"
        Me.UpdateDefaultsButton.Size = New System.Drawing.Size(103, 28)
        Me.UpdateDefaultsButton.TabIndex = 10
        Me.UpdateDefaultsButton.Text = "Update Defaults"
        Me.UpdateDefaultsButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Machine"
        '
        'MachineATextBox
        '
        Me.MachineATextBox.Location = New System.Drawing.Point(76, 9)
        Me.MachineATextBox.Name = "MachineATextBox"
        Me.MachineATextBox.Size = New System.Drawing.Size(144, 20)
        Me.MachineATextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "User"
        '
        'UserATextBox
        '
        Me.UserATextBox.Location = New System.Drawing.Point(76, 45)
        Me.UserATextBox.Name = "UserATextBox"
        Me.UserATextBox.Size = New System.Drawing.Size(144, 20)
        Me.UserATextBox.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Password"
        '
        'PasswordATextBox
        '
        Me.PasswordATextBox.Location = New System.Drawing.Point(76, 84)
        Me.PasswordATextBox.Name = "PasswordATextBox"
        Me.PasswordATextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordATextBox.Size = New System.Drawing.Size(144, 20)
        Me.PasswordATextBox.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Account"
        '
        'AccountATextBox
        '
        Me.AccountATextBox.Location = New System.Drawing.Point(76, 159)
        Me.AccountATextBox.Name = "AccountATextBox"
        Me.AccountATextBox.Size = New System.Drawing.Size(143, 20)
        Me.AccountATextBox.TabIndex = 5
        '
        'LoginAButton
        '
        Me.LoginAButton.Location = New System.Drawing.Point(7, 273)
        Me.LoginAButton.Name = "LoginAButton"
        Me.LoginAButton.Size = New System.Drawing.Size(65, 32)
        Me.LoginAButton.TabIndex = 8
        Me.LoginAButton.Text = "Login"
        Me.LoginAButton.UseVisualStyleBackColor = True
        '
        'LogoutAButton
        '
        Me.LogoutAButton.Location = New System.Drawing.Point(150, 273)
        Me.LogoutAButton.Name = "LogoutAButton"
        Me.LogoutAButton.Size = New System.Drawing.Size(65, 32)
        Me.LogoutAButton.TabIndex = 9
        Me.LogoutAButton.Text = "Logout"
        Me.LogoutAButton.UseVisualStyleBackColor = True
        '
        'UvPanel
        '
        Me.UvPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UvPanel.Controls.Add(Me.PortATextBox)
        Me.UvPanel.Controls.Add(Me.Label5)
        Me.UvPanel.Controls.Add(Me.UniVerseCheckBox)
        Me.UvPanel.Controls.Add(Me.UniDataCheckBox)
        Me.UvPanel.Controls.Add(Me.ApplicationTextBox)
        Me.UvPanel.Controls.Add(Me.Label7)
        Me.UvPanel.Controls.Add(Me.LogoutAButton)
        Me.UvPanel.Controls.Add(Me.LoginAButton)
        Me.UvPanel.Controls.Add(Me.AccountATextBox)
        Me.UvPanel.Controls.Add(Me.Label4)
        Me.UvPanel.Controls.Add(Me.PasswordATextBox)
        Me.UvPanel.Controls.Add(Me.Label3)
        Me.UvPanel.Controls.Add(Me.UserATextBox)
        Me.UvPanel.Controls.Add(Me.Label2)
        Me.UvPanel.Controls.Add(Me.MachineATextBox)
        Me.UvPanel.Controls.Add(Me.Label1)
        Me.UvPanel.Location = New System.Drawing.Point(12, 29)
        Me.UvPanel.Name = "UvPanel"
        Me.UvPanel.Size = New System.Drawing.Size(236, 325)
        Me.UvPanel.TabIndex = 11
        '
        'PortATextBox
        '
        Me.PortATextBox.Location = New System.Drawing.Point(76, 196)
        Me.PortATextBox.Name = "PortATextBox"
        Me.PortATextBox.Size = New System.Drawing.Size(143, 20)
        Me.PortATextBox.TabIndex = 13
        Me.PortATextBox.Text = "31438"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 199)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Port"
        '
        'UniVerseCheckBox
        '
        Me.UniVerseCheckBox.AutoSize = True
        Me.UniVerseCheckBox.Location = New System.Drawing.Point(7, 241)
        Me.UniVerseCheckBox.Name = "UniVerseCheckBox"
        Me.UniVerseCheckBox.Size = New System.Drawing.Size(69, 17)
        Me.UniVerseCheckBox.TabIndex = 6
        Me.UniVerseCheckBox.Text = "UniVerse"
        Me.UniVerseCheckBox.UseVisualStyleBackColor = True
        '
        'UniDataCheckBox
        '
        Me.UniDataCheckBox.AutoSize = True
        Me.UniDataCheckBox.Location = New System.Drawing.Point(150, 241)
        Me.UniDataCheckBox.Name = "UniDataCheckBox"
        Me.UniDataCheckBox.Size = New System.Drawing.Size(65, 17)
        Me.UniDataCheckBox.TabIndex = 7
        Me.UniDataCheckBox.Text = "UniData"
        Me.UniDataCheckBox.UseVisualStyleBackColor = True
        '
        'ApplicationTextBox
        '
        Me.ApplicationTextBox.Location = New System.Drawing.Point(76, 119)
        Me.ApplicationTextBox.Name = "ApplicationTextBox"
        Me.ApplicationTextBox.Size = New System.Drawing.Size(144, 20)
        Me.ApplicationTextBox.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Application"
        '
        'ParamButton
        '
        Me.ParamButton.Location = New System.Drawing.Point(145, 405)
        Me.ParamButton.Name = "ParamButton"
        Me.ParamButton.Size = New System.Drawing.Size(103, 28)
        Me.ParamButton.TabIndex = 12
        Me.ParamButton.Text = "Mon Parameters"
        Me.ParamButton.UseVisualStyleBackColor = True
        '
        'CreateFilesBtn
        '
        Me.CreateFilesBtn.Location = New System.Drawing.Point(145, 371)
        Me.CreateFilesBtn.Name = "CreateFilesBtn"
        Me.CreateFilesBtn.Size = New System.Drawing.Size(103, 28)
        Me.CreateFilesBtn.TabIndex = 13
        Me.CreateFilesBtn.Text = "Create Files"
        Me.CreateFilesBtn.UseVisualStyleBackColor = True
        '
        'InstallProgramsBtn
        '
        Me.InstallProgramsBtn.Location = New System.Drawing.Point(12, 405)
        Me.InstallProgramsBtn.Name = "InstallProgramsBtn"
        Me.InstallProgramsBtn.Size = New System.Drawing.Size(103, 28)
        Me.InstallProgramsBtn.TabIndex = 14
        Me.InstallProgramsBtn.Text = "Install  Programs"
        Me.InstallProgramsBtn.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(260, 24)
        Me.MenuStrip1.TabIndex = 17
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.HelpToolStripMenuItem, Me.DisclaimerToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'DisclaimerToolStripMenuItem
        '
        Me.DisclaimerToolStripMenuItem.Name = "DisclaimerToolStripMenuItem"
        Me.DisclaimerToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DisclaimerToolStripMenuItem.Text = "Disclaimer"
        '
        'RepVersionsBtn
        '
        Me.RepVersionsBtn.Location = New System.Drawing.Point(12, 439)
        Me.RepVersionsBtn.Name = "RepVersionsBtn"
        Me.RepVersionsBtn.Size = New System.Drawing.Size(103, 28)
        Me.RepVersionsBtn.TabIndex = 18
        Me.RepVersionsBtn.Text = "Report Versions"
        Me.RepVersionsBtn.UseVisualStyleBackColor = True
        '
        'PerfButton
        '
        Me.PerfButton.Location = New System.Drawing.Point(145, 439)
        Me.PerfButton.Name = "PerfButton"
        Me.PerfButton.Size = New System.Drawing.Size(103, 28)
        Me.PerfButton.TabIndex = 19
        Me.PerfButton.Text = "Performance"
        Me.PerfButton.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(12, 505)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(236, 23)
        Me.ProgressBar2.TabIndex = 21
        '
        'ProgressLabel
        '
        Me.ProgressLabel.AutoSize = True
        Me.ProgressLabel.Location = New System.Drawing.Point(12, 489)
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(48, 13)
        Me.ProgressLabel.TabIndex = 22
        Me.ProgressLabel.Text = "Installing"
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 540)
        Me.Controls.Add(Me.ProgressLabel)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.PerfButton)
        Me.Controls.Add(Me.RepVersionsBtn)
        Me.Controls.Add(Me.InstallProgramsBtn)
        Me.Controls.Add(Me.CreateFilesBtn)
        Me.Controls.Add(Me.ParamButton)
        Me.Controls.Add(Me.UvPanel)
        Me.Controls.Add(Me.UpdateDefaultsButton)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Login"
        Me.Text = "Login"
        Me.UvPanel.ResumeLayout(False)
        Me.UvPanel.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UpdateDefaultsButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MachineATextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserATextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PasswordATextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AccountATextBox As System.Windows.Forms.TextBox
    Friend WithEvents LoginAButton As System.Windows.Forms.Button
    Friend WithEvents LogoutAButton As System.Windows.Forms.Button
    Friend WithEvents UvPanel As System.Windows.Forms.Panel
    Friend WithEvents ApplicationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents UniDataCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UniVerseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ParamButton As System.Windows.Forms.Button
    Friend WithEvents CreateFilesBtn As System.Windows.Forms.Button
    Friend WithEvents InstallProgramsBtn As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisclaimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepVersionsBtn As System.Windows.Forms.Button
    Friend WithEvents PerfButton As System.Windows.Forms.Button
    Friend WithEvents PortATextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
End Class
