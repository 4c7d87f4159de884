<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Parameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Parameters))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PubSubFile = New System.Windows.Forms.TextBox()
        Me.FromMachine = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FromSender = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SleepRW = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RwLastErrorBtn = New System.Windows.Forms.Button()
        Me.RwStartMonBtn = New System.Windows.Forms.Button()
        Me.RwRunStatusLbl = New System.Windows.Forms.Label()
        Me.RwSetStopBtn = New System.Windows.Forms.Button()
        Me.RwStopStatusLbl = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GsLastErrorBtn = New System.Windows.Forms.Button()
        Me.TestRepToolBtn = New System.Windows.Forms.Button()
        Me.RsStartMonBtn = New System.Windows.Forms.Button()
        Me.RsSetStopBtn = New System.Windows.Forms.Button()
        Me.RepRunStatusLbl = New System.Windows.Forms.Label()
        Me.RepStopStatusLbl = New System.Windows.Forms.Label()
        Me.SubStatusLbl = New System.Windows.Forms.Label()
        Me.CommitButton = New System.Windows.Forms.Button()
        Me.SleepST = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EmailTo = New System.Windows.Forms.TextBox()
        Me.MailxLocation = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HostName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Define Pub / Sub Test File"
        '
        'PubSubFile
        '
        Me.PubSubFile.Location = New System.Drawing.Point(251, 23)
        Me.PubSubFile.Name = "PubSubFile"
        Me.PubSubFile.Size = New System.Drawing.Size(201, 20)
        Me.PubSubFile.TabIndex = 1
        '
        'FromMachine
        '
        Me.FromMachine.Location = New System.Drawing.Point(251, 53)
        Me.FromMachine.Name = "FromMachine"
        Me.FromMachine.Size = New System.Drawing.Size(201, 20)
        Me.FromMachine.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "@Domain Name for Email (e.g machine.com)"
        '
        'FromSender
        '
        Me.FromSender.Location = New System.Drawing.Point(251, 79)
        Me.FromSender.Name = "FromSender"
        Me.FromSender.Size = New System.Drawing.Size(201, 20)
        Me.FromSender.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(207, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Senders Name for Email (e.g Administrator)"
        '
        'SleepRW
        '
        Me.SleepRW.Location = New System.Drawing.Point(251, 128)
        Me.SleepRW.Name = "SleepRW"
        Me.SleepRW.Size = New System.Drawing.Size(54, 20)
        Me.SleepRW.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Writer Monitor Check Period (Mins)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(22, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(205, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Group Status Monitor Check Period (Mins)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RwLastErrorBtn)
        Me.GroupBox1.Controls.Add(Me.RwStartMonBtn)
        Me.GroupBox1.Controls.Add(Me.RwRunStatusLbl)
        Me.GroupBox1.Controls.Add(Me.RwSetStopBtn)
        Me.GroupBox1.Controls.Add(Me.RwStopStatusLbl)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 251)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(206, 205)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Replication Writer Errlog Monitor"
        '
        'RwLastErrorBtn
        '
        Me.RwLastErrorBtn.Location = New System.Drawing.Point(9, 166)
        Me.RwLastErrorBtn.Name = "RwLastErrorBtn"
        Me.RwLastErrorBtn.Size = New System.Drawing.Size(110, 23)
        Me.RwLastErrorBtn.TabIndex = 19
        Me.RwLastErrorBtn.Text = "Last Error Sent"
        Me.RwLastErrorBtn.UseVisualStyleBackColor = True
        '
        'RwStartMonBtn
        '
        Me.RwStartMonBtn.Location = New System.Drawing.Point(9, 108)
        Me.RwStartMonBtn.Name = "RwStartMonBtn"
        Me.RwStartMonBtn.Size = New System.Drawing.Size(110, 23)
        Me.RwStartMonBtn.TabIndex = 18
        Me.RwStartMonBtn.Text = "Start Monitor"
        Me.RwStartMonBtn.UseVisualStyleBackColor = True
        '
        'RwRunStatusLbl
        '
        Me.RwRunStatusLbl.AutoSize = True
        Me.RwRunStatusLbl.ForeColor = System.Drawing.Color.Blue
        Me.RwRunStatusLbl.Location = New System.Drawing.Point(6, 50)
        Me.RwRunStatusLbl.Name = "RwRunStatusLbl"
        Me.RwRunStatusLbl.Size = New System.Drawing.Size(105, 13)
        Me.RwRunStatusLbl.TabIndex = 1
        Me.RwRunStatusLbl.Text = "Monitor Not Runinng"
        '
        'RwSetStopBtn
        '
        Me.RwSetStopBtn.Location = New System.Drawing.Point(9, 79)
        Me.RwSetStopBtn.Name = "RwSetStopBtn"
        Me.RwSetStopBtn.Size = New System.Drawing.Size(110, 24)
        Me.RwSetStopBtn.TabIndex = 17
        Me.RwSetStopBtn.Text = "Set Stop"
        Me.RwSetStopBtn.UseVisualStyleBackColor = True
        '
        'RwStopStatusLbl
        '
        Me.RwStopStatusLbl.AutoSize = True
        Me.RwStopStatusLbl.ForeColor = System.Drawing.Color.Blue
        Me.RwStopStatusLbl.Location = New System.Drawing.Point(6, 25)
        Me.RwStopStatusLbl.Name = "RwStopStatusLbl"
        Me.RwStopStatusLbl.Size = New System.Drawing.Size(68, 13)
        Me.RwStopStatusLbl.TabIndex = 0
        Me.RwStopStatusLbl.Text = "Stop Not Set"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GsLastErrorBtn)
        Me.GroupBox2.Controls.Add(Me.TestRepToolBtn)
        Me.GroupBox2.Controls.Add(Me.RsStartMonBtn)
        Me.GroupBox2.Controls.Add(Me.RsSetStopBtn)
        Me.GroupBox2.Controls.Add(Me.RepRunStatusLbl)
        Me.GroupBox2.Controls.Add(Me.RepStopStatusLbl)
        Me.GroupBox2.Location = New System.Drawing.Point(288, 251)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(189, 205)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Group Status and LSN  Monitor"
        '
        'GsLastErrorBtn
        '
        Me.GsLastErrorBtn.Location = New System.Drawing.Point(9, 166)
        Me.GsLastErrorBtn.Name = "GsLastErrorBtn"
        Me.GsLastErrorBtn.Size = New System.Drawing.Size(110, 23)
        Me.GsLastErrorBtn.TabIndex = 24
        Me.GsLastErrorBtn.Text = "Last Error Sent"
        Me.GsLastErrorBtn.UseVisualStyleBackColor = True
        '
        'TestRepToolBtn
        '
        Me.TestRepToolBtn.Location = New System.Drawing.Point(9, 137)
        Me.TestRepToolBtn.Name = "TestRepToolBtn"
        Me.TestRepToolBtn.Size = New System.Drawing.Size(110, 23)
        Me.TestRepToolBtn.TabIndex = 23
        Me.TestRepToolBtn.Text = "Test Reptool"
        Me.TestRepToolBtn.UseVisualStyleBackColor = True
        '
        'RsStartMonBtn
        '
        Me.RsStartMonBtn.Location = New System.Drawing.Point(9, 108)
        Me.RsStartMonBtn.Name = "RsStartMonBtn"
        Me.RsStartMonBtn.Size = New System.Drawing.Size(110, 23)
        Me.RsStartMonBtn.TabIndex = 22
        Me.RsStartMonBtn.Text = "Start Monitor"
        Me.RsStartMonBtn.UseVisualStyleBackColor = True
        '
        'RsSetStopBtn
        '
        Me.RsSetStopBtn.Location = New System.Drawing.Point(9, 79)
        Me.RsSetStopBtn.Name = "RsSetStopBtn"
        Me.RsSetStopBtn.Size = New System.Drawing.Size(110, 24)
        Me.RsSetStopBtn.TabIndex = 21
        Me.RsSetStopBtn.Text = "Set Stop"
        Me.RsSetStopBtn.UseVisualStyleBackColor = True
        '
        'RepRunStatusLbl
        '
        Me.RepRunStatusLbl.AutoSize = True
        Me.RepRunStatusLbl.ForeColor = System.Drawing.Color.Blue
        Me.RepRunStatusLbl.Location = New System.Drawing.Point(6, 50)
        Me.RepRunStatusLbl.Name = "RepRunStatusLbl"
        Me.RepRunStatusLbl.Size = New System.Drawing.Size(105, 13)
        Me.RepRunStatusLbl.TabIndex = 3
        Me.RepRunStatusLbl.Text = "Monitor Not Runinng"
        '
        'RepStopStatusLbl
        '
        Me.RepStopStatusLbl.AutoSize = True
        Me.RepStopStatusLbl.ForeColor = System.Drawing.Color.Blue
        Me.RepStopStatusLbl.Location = New System.Drawing.Point(6, 25)
        Me.RepStopStatusLbl.Name = "RepStopStatusLbl"
        Me.RepStopStatusLbl.Size = New System.Drawing.Size(68, 13)
        Me.RepStopStatusLbl.TabIndex = 2
        Me.RepStopStatusLbl.Text = "Stop Not Set"
        '
        'SubStatusLbl
        '
        Me.SubStatusLbl.AutoSize = True
        Me.SubStatusLbl.ForeColor = System.Drawing.Color.Red
        Me.SubStatusLbl.Location = New System.Drawing.Point(418, 9)
        Me.SubStatusLbl.Name = "SubStatusLbl"
        Me.SubStatusLbl.Size = New System.Drawing.Size(115, 13)
        Me.SubStatusLbl.TabIndex = 14
        Me.SubStatusLbl.Text = "Sub Status Not Known"
        '
        'CommitButton
        '
        Me.CommitButton.Location = New System.Drawing.Point(423, 146)
        Me.CommitButton.Name = "CommitButton"
        Me.CommitButton.Size = New System.Drawing.Size(110, 23)
        Me.CommitButton.TabIndex = 16
        Me.CommitButton.Text = "Commit Updates"
        Me.CommitButton.UseVisualStyleBackColor = True
        '
        'SleepST
        '
        Me.SleepST.Location = New System.Drawing.Point(251, 156)
        Me.SleepST.Name = "SleepST"
        Me.SleepST.Size = New System.Drawing.Size(54, 20)
        Me.SleepST.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 186)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Send Emails To"
        '
        'EmailTo
        '
        Me.EmailTo.Location = New System.Drawing.Point(251, 182)
        Me.EmailTo.Name = "EmailTo"
        Me.EmailTo.Size = New System.Drawing.Size(296, 20)
        Me.EmailTo.TabIndex = 13
        '
        'MailxLocation
        '
        Me.MailxLocation.Location = New System.Drawing.Point(251, 208)
        Me.MailxLocation.Name = "MailxLocation"
        Me.MailxLocation.Size = New System.Drawing.Size(201, 20)
        Me.MailxLocation.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 211)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(199, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Search Path to mailx (Unix only if not set)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(581, 24)
        Me.MenuStrip1.TabIndex = 15
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.HelpToolStripMenuItem1})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'HostName
        '
        Me.HostName.Location = New System.Drawing.Point(251, 102)
        Me.HostName.Name = "HostName"
        Me.HostName.Size = New System.Drawing.Size(201, 20)
        Me.HostName.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 105)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Host Name"
        '
        'Parameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 469)
        Me.Controls.Add(Me.HostName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.MailxLocation)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CommitButton)
        Me.Controls.Add(Me.SubStatusLbl)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.EmailTo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SleepST)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SleepRW)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FromSender)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.FromMachine)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PubSubFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Parameters"
        Me.Text = "Phantom Parameters and Monitor Start / Stop"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PubSubFile As System.Windows.Forms.TextBox
    Friend WithEvents FromMachine As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FromSender As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SleepRW As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SubStatusLbl As System.Windows.Forms.Label
    Friend WithEvents RwRunStatusLbl As System.Windows.Forms.Label
    Friend WithEvents RwStopStatusLbl As System.Windows.Forms.Label
    Friend WithEvents RepRunStatusLbl As System.Windows.Forms.Label
    Friend WithEvents RepStopStatusLbl As System.Windows.Forms.Label
    Friend WithEvents CommitButton As System.Windows.Forms.Button
    Friend WithEvents RwStartMonBtn As System.Windows.Forms.Button
    Friend WithEvents RwSetStopBtn As System.Windows.Forms.Button
    Friend WithEvents RsStartMonBtn As System.Windows.Forms.Button
    Friend WithEvents RsSetStopBtn As System.Windows.Forms.Button
    Friend WithEvents TestRepToolBtn As System.Windows.Forms.Button
    Friend WithEvents SleepST As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EmailTo As System.Windows.Forms.TextBox
    Friend WithEvents MailxLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RwLastErrorBtn As System.Windows.Forms.Button
    Friend WithEvents GsLastErrorBtn As System.Windows.Forms.Button
    Friend WithEvents HostName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
