<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Performance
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
        Me.StartMonBtn = New System.Windows.Forms.Button()
        Me.StopMonBtn = New System.Windows.Forms.Button()
        Me.StatusArrayBtn = New System.Windows.Forms.Button()
        Me.GatherResultsBtn = New System.Windows.Forms.Button()
        Me.ExitBtn = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StartMonBtn
        '
        Me.StartMonBtn.Location = New System.Drawing.Point(29, 36)
        Me.StartMonBtn.Name = "StartMonBtn"
        Me.StartMonBtn.Size = New System.Drawing.Size(220, 23)
        Me.StartMonBtn.TabIndex = 0
        Me.StartMonBtn.Text = "Start Performance Monitoring"
        Me.StartMonBtn.UseVisualStyleBackColor = True
        '
        'StopMonBtn
        '
        Me.StopMonBtn.Location = New System.Drawing.Point(29, 76)
        Me.StopMonBtn.Name = "StopMonBtn"
        Me.StopMonBtn.Size = New System.Drawing.Size(220, 23)
        Me.StopMonBtn.TabIndex = 1
        Me.StopMonBtn.Text = "Stop Performance Monitoring"
        Me.StopMonBtn.UseVisualStyleBackColor = True
        '
        'StatusArrayBtn
        '
        Me.StatusArrayBtn.Location = New System.Drawing.Point(29, 115)
        Me.StatusArrayBtn.Name = "StatusArrayBtn"
        Me.StatusArrayBtn.Size = New System.Drawing.Size(220, 23)
        Me.StatusArrayBtn.TabIndex = 2
        Me.StatusArrayBtn.Text = "Show Status Array"
        Me.StatusArrayBtn.UseVisualStyleBackColor = True
        '
        'GatherResultsBtn
        '
        Me.GatherResultsBtn.Location = New System.Drawing.Point(29, 153)
        Me.GatherResultsBtn.Name = "GatherResultsBtn"
        Me.GatherResultsBtn.Size = New System.Drawing.Size(220, 23)
        Me.GatherResultsBtn.TabIndex = 3
        Me.GatherResultsBtn.Text = "Gather Performance Results"
        Me.GatherResultsBtn.UseVisualStyleBackColor = True
        '
        'ExitBtn
        '
        Me.ExitBtn.Location = New System.Drawing.Point(29, 218)
        Me.ExitBtn.Name = "ExitBtn"
        Me.ExitBtn.Size = New System.Drawing.Size(75, 23)
        Me.ExitBtn.TabIndex = 4
        Me.ExitBtn.Text = "Exit"
        Me.ExitBtn.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(287, 24)
        Me.MenuStrip1.TabIndex = 16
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
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusLabel.Location = New System.Drawing.Point(137, 218)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(95, 13)
        Me.StatusLabel.TabIndex = 17
        Me.StatusLabel.Text = "Starting Monitoring"
        '
        'Performance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 278)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ExitBtn)
        Me.Controls.Add(Me.GatherResultsBtn)
        Me.Controls.Add(Me.StatusArrayBtn)
        Me.Controls.Add(Me.StopMonBtn)
        Me.Controls.Add(Me.StartMonBtn)
        Me.Name = "Performance"
        Me.Text = "Performance"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartMonBtn As System.Windows.Forms.Button
    Friend WithEvents StopMonBtn As System.Windows.Forms.Button
    Friend WithEvents StatusArrayBtn As System.Windows.Forms.Button
    Friend WithEvents GatherResultsBtn As System.Windows.Forms.Button
    Friend WithEvents ExitBtn As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
End Class
