<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckPermForm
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
        Me.txtResults = New System.Windows.Forms.TextBox()
        Me.btnCSVSecurity = New System.Windows.Forms.Button()
        Me.tb_StartingDir = New System.Windows.Forms.TextBox()
        Me.lb_Status = New System.Windows.Forms.Label()
        Me.btnDirSecurityFull = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnGetStartDir = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnResult2Clip = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFullScan = New System.Windows.Forms.Button()
        Me.ExecuteFile = New System.Windows.Forms.CheckBox()
        Me.ListDirectory = New System.Windows.Forms.CheckBox()
        Me.WriteData = New System.Windows.Forms.CheckBox()
        Me.ReadData = New System.Windows.Forms.CheckBox()
        Me.FullControl = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_user = New System.Windows.Forms.TextBox()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtResults
        '
        Me.txtResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResults.Location = New System.Drawing.Point(8, 186)
        Me.txtResults.Multiline = True
        Me.txtResults.Name = "txtResults"
        Me.txtResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResults.Size = New System.Drawing.Size(569, 338)
        Me.txtResults.TabIndex = 19
        '
        'btnCSVSecurity
        '
        Me.btnCSVSecurity.Location = New System.Drawing.Point(12, 80)
        Me.btnCSVSecurity.Name = "btnCSVSecurity"
        Me.btnCSVSecurity.Size = New System.Drawing.Size(249, 32)
        Me.btnCSVSecurity.TabIndex = 18
        Me.btnCSVSecurity.Text = "Top Level Directory Security in CSV Format"
        '
        'tb_StartingDir
        '
        Me.tb_StartingDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_StartingDir.Location = New System.Drawing.Point(102, 12)
        Me.tb_StartingDir.Name = "tb_StartingDir"
        Me.tb_StartingDir.Size = New System.Drawing.Size(443, 20)
        Me.tb_StartingDir.TabIndex = 13
        Me.tb_StartingDir.Text = "C:\"
        '
        'lb_Status
        '
        Me.lb_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Status.Location = New System.Drawing.Point(12, 158)
        Me.lb_Status.Name = "lb_Status"
        Me.lb_Status.Size = New System.Drawing.Size(196, 28)
        Me.lb_Status.TabIndex = 17
        Me.lb_Status.Text = "Ready..."
        '
        'btnDirSecurityFull
        '
        Me.btnDirSecurityFull.Location = New System.Drawing.Point(12, 42)
        Me.btnDirSecurityFull.Name = "btnDirSecurityFull"
        Me.btnDirSecurityFull.Size = New System.Drawing.Size(249, 32)
        Me.btnDirSecurityFull.TabIndex = 16
        Me.btnDirSecurityFull.Text = "Show Directory Security With Group Members"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Starting Directory:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnGetStartDir
        '
        Me.btnGetStartDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetStartDir.Location = New System.Drawing.Point(553, 12)
        Me.btnGetStartDir.Name = "btnGetStartDir"
        Me.btnGetStartDir.Size = New System.Drawing.Size(24, 24)
        Me.btnGetStartDir.TabIndex = 14
        Me.btnGetStartDir.Text = "..."
        '
        'btnResult2Clip
        '
        Me.btnResult2Clip.AutoSize = True
        Me.btnResult2Clip.Location = New System.Drawing.Point(425, 159)
        Me.btnResult2Clip.Name = "btnResult2Clip"
        Me.btnResult2Clip.Size = New System.Drawing.Size(139, 23)
        Me.btnResult2Clip.TabIndex = 20
        Me.btnResult2Clip.Text = "Copy Results to Clipboard"
        Me.btnResult2Clip.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnFullScan)
        Me.GroupBox1.Controls.Add(Me.ExecuteFile)
        Me.GroupBox1.Controls.Add(Me.ListDirectory)
        Me.GroupBox1.Controls.Add(Me.WriteData)
        Me.GroupBox1.Controls.Add(Me.ReadData)
        Me.GroupBox1.Controls.Add(Me.FullControl)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.tb_user)
        Me.GroupBox1.Location = New System.Drawing.Point(281, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(283, 110)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scan Directory and Sub Dirs for User / Group"
        '
        'btnFullScan
        '
        Me.btnFullScan.Location = New System.Drawing.Point(213, 79)
        Me.btnFullScan.Name = "btnFullScan"
        Me.btnFullScan.Size = New System.Drawing.Size(59, 30)
        Me.btnFullScan.TabIndex = 29
        Me.btnFullScan.Text = "GO"
        Me.btnFullScan.UseVisualStyleBackColor = True
        '
        'ExecuteFile
        '
        Me.ExecuteFile.AutoSize = True
        Me.ExecuteFile.Location = New System.Drawing.Point(116, 75)
        Me.ExecuteFile.Name = "ExecuteFile"
        Me.ExecuteFile.Size = New System.Drawing.Size(81, 17)
        Me.ExecuteFile.TabIndex = 28
        Me.ExecuteFile.Text = "ExecuteFile"
        Me.ExecuteFile.UseVisualStyleBackColor = True
        '
        'ListDirectory
        '
        Me.ListDirectory.AutoSize = True
        Me.ListDirectory.Checked = True
        Me.ListDirectory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ListDirectory.Location = New System.Drawing.Point(26, 75)
        Me.ListDirectory.Name = "ListDirectory"
        Me.ListDirectory.Size = New System.Drawing.Size(84, 17)
        Me.ListDirectory.TabIndex = 27
        Me.ListDirectory.Text = "ListDirectory"
        Me.ListDirectory.UseVisualStyleBackColor = True
        '
        'WriteData
        '
        Me.WriteData.AutoSize = True
        Me.WriteData.Location = New System.Drawing.Point(188, 52)
        Me.WriteData.Name = "WriteData"
        Me.WriteData.Size = New System.Drawing.Size(74, 17)
        Me.WriteData.TabIndex = 26
        Me.WriteData.Text = "WriteData"
        Me.WriteData.UseVisualStyleBackColor = True
        '
        'ReadData
        '
        Me.ReadData.AutoSize = True
        Me.ReadData.Location = New System.Drawing.Point(107, 52)
        Me.ReadData.Name = "ReadData"
        Me.ReadData.Size = New System.Drawing.Size(75, 17)
        Me.ReadData.TabIndex = 25
        Me.ReadData.Text = "ReadData"
        Me.ReadData.UseVisualStyleBackColor = True
        '
        'FullControl
        '
        Me.FullControl.AutoSize = True
        Me.FullControl.Location = New System.Drawing.Point(26, 52)
        Me.FullControl.Name = "FullControl"
        Me.FullControl.Size = New System.Drawing.Size(75, 17)
        Me.FullControl.TabIndex = 24
        Me.FullControl.Text = "FullControl"
        Me.FullControl.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "User / Group:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_user
        '
        Me.tb_user.Location = New System.Drawing.Point(90, 19)
        Me.tb_user.Name = "tb_user"
        Me.tb_user.Size = New System.Drawing.Size(187, 20)
        Me.tb_user.TabIndex = 22
        '
        'btnAbout
        '
        Me.btnAbout.AutoSize = True
        Me.btnAbout.Location = New System.Drawing.Point(46, 126)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(188, 23)
        Me.btnAbout.TabIndex = 24
        Me.btnAbout.Text = "About / Help"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(228, 159)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(79, 22)
        Me.btnStop.TabIndex = 25
        Me.btnStop.Text = "STOP"
        Me.btnStop.UseVisualStyleBackColor = True
        Me.btnStop.Visible = False
        '
        'CheckPermForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 536)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnResult2Clip)
        Me.Controls.Add(Me.txtResults)
        Me.Controls.Add(Me.btnCSVSecurity)
        Me.Controls.Add(Me.tb_StartingDir)
        Me.Controls.Add(Me.lb_Status)
        Me.Controls.Add(Me.btnDirSecurityFull)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnGetStartDir)
        Me.Name = "CheckPermForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Directory Permission Checker"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtResults As System.Windows.Forms.TextBox
    Friend WithEvents btnCSVSecurity As System.Windows.Forms.Button
    Friend WithEvents tb_StartingDir As System.Windows.Forms.TextBox
    Friend WithEvents lb_Status As System.Windows.Forms.Label
    Friend WithEvents btnDirSecurityFull As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGetStartDir As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnResult2Clip As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_user As System.Windows.Forms.TextBox
    Friend WithEvents btnFullScan As System.Windows.Forms.Button
    Friend WithEvents ExecuteFile As System.Windows.Forms.CheckBox
    Friend WithEvents ListDirectory As System.Windows.Forms.CheckBox
    Friend WithEvents WriteData As System.Windows.Forms.CheckBox
    Friend WithEvents ReadData As System.Windows.Forms.CheckBox
    Friend WithEvents FullControl As System.Windows.Forms.CheckBox
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button

End Class
