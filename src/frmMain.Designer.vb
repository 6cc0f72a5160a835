<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Me.btnStartStop = New System.Windows.Forms.Button()
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnDefaults = New System.Windows.Forms.Button()
        Me.txtStyle = New System.Windows.Forms.TextBox()
        Me.NumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.chkShortSpeed = New System.Windows.Forms.CheckBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.lblDebug = New System.Windows.Forms.Label()
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.grpDebug = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbScreenshot = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RichTextBox = New System.Windows.Forms.RichTextBox()
        Me.txtDebug = New System.Windows.Forms.TextBox()
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMainMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainStartStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainOpenWebUI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainExit = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.grpDebug.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStartStop
        '
        Me.btnStartStop.Location = New System.Drawing.Point(447, 94)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(76, 22)
        Me.btnStartStop.TabIndex = 5
        Me.btnStartStop.Text = "Start"
        Me.ToolTips.SetToolTip(Me.btnStartStop, "Start/stop monitoring")
        Me.btnStartStop.UseVisualStyleBackColor = True
        '
        'tmrDelay
        '
        '
        'btnOptions
        '
        Me.btnOptions.Location = New System.Drawing.Point(12, 94)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(75, 23)
        Me.btnOptions.TabIndex = 4
        Me.btnOptions.Text = "Options >>"
        Me.ToolTips.SetToolTip(Me.btnOptions, "Show/hide options")
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnDefaults
        '
        Me.btnDefaults.Location = New System.Drawing.Point(422, 37)
        Me.btnDefaults.Name = "btnDefaults"
        Me.btnDefaults.Size = New System.Drawing.Size(75, 23)
        Me.btnDefaults.TabIndex = 9
        Me.btnDefaults.Text = "Defaults"
        Me.ToolTips.SetToolTip(Me.btnDefaults, "Reset options to defaults")
        Me.btnDefaults.UseVisualStyleBackColor = True
        '
        'txtStyle
        '
        Me.txtStyle.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TitleStyle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtStyle.Location = New System.Drawing.Point(115, 38)
        Me.txtStyle.Name = "txtStyle"
        Me.txtStyle.Size = New System.Drawing.Size(187, 20)
        Me.txtStyle.TabIndex = 7
        Me.txtStyle.Text = My.MySettings.Default.TitleStyle
        Me.ToolTips.SetToolTip(Me.txtStyle, "Titlebar format")
        '
        'NumericUpDown
        '
        Me.NumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "RefreshDelay", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown.Location = New System.Drawing.Point(13, 38)
        Me.NumericUpDown.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown.Name = "NumericUpDown"
        Me.NumericUpDown.Size = New System.Drawing.Size(42, 20)
        Me.NumericUpDown.TabIndex = 6
        Me.ToolTips.SetToolTip(Me.NumericUpDown, "Refresh delay (in seconds)")
        Me.NumericUpDown.Value = My.MySettings.Default.RefreshDelay
        '
        'chkShortSpeed
        '
        Me.chkShortSpeed.AutoSize = True
        Me.chkShortSpeed.Checked = My.MySettings.Default.ShortSpeed
        Me.chkShortSpeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShortSpeed.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShortSpeed", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkShortSpeed.Location = New System.Drawing.Point(314, 40)
        Me.chkShortSpeed.Name = "chkShortSpeed"
        Me.chkShortSpeed.Size = New System.Drawing.Size(76, 17)
        Me.chkShortSpeed.TabIndex = 8
        Me.chkShortSpeed.Text = "Short units"
        Me.ToolTips.SetToolTip(Me.chkShortSpeed, "Shorten the transfer rates (e.g. kB/s to k)")
        Me.chkShortSpeed.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "WebPassword", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtPassword.Location = New System.Drawing.Point(397, 38)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Text = My.MySettings.Default.WebPassword
        Me.ToolTips.SetToolTip(Me.txtPassword, "Password for WebUI")
        '
        'txtUsername
        '
        Me.txtUsername.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "WebUsername", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtUsername.Location = New System.Drawing.Point(285, 38)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUsername.Size = New System.Drawing.Size(100, 20)
        Me.txtUsername.TabIndex = 2
        Me.txtUsername.Text = My.MySettings.Default.WebUsername
        Me.ToolTips.SetToolTip(Me.txtUsername, "Username for WebUI")
        '
        'txtURL
        '
        Me.txtURL.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "WebURL", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtURL.Location = New System.Drawing.Point(13, 38)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(260, 20)
        Me.txtURL.TabIndex = 1
        Me.txtURL.Text = My.MySettings.Default.WebURL
        Me.ToolTips.SetToolTip(Me.txtURL, "The address of the WebUI")
        '
        'lblDebug
        '
        Me.lblDebug.Location = New System.Drawing.Point(0, 0)
        Me.lblDebug.Name = "lblDebug"
        Me.lblDebug.Size = New System.Drawing.Size(10, 10)
        Me.lblDebug.TabIndex = 7
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.Label3)
        Me.grpMain.Controls.Add(Me.Label2)
        Me.grpMain.Controls.Add(Me.Label1)
        Me.grpMain.Controls.Add(Me.txtPassword)
        Me.grpMain.Controls.Add(Me.txtUsername)
        Me.grpMain.Controls.Add(Me.txtURL)
        Me.grpMain.Location = New System.Drawing.Point(12, 12)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(510, 72)
        Me.grpMain.TabIndex = 0
        Me.grpMain.TabStop = False
        Me.grpMain.Text = "WebUI Details"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(394, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Password:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(282, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Username:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "WebUI URL:"
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.btnDefaults)
        Me.grpOptions.Controls.Add(Me.Label6)
        Me.grpOptions.Controls.Add(Me.Label5)
        Me.grpOptions.Controls.Add(Me.Label4)
        Me.grpOptions.Controls.Add(Me.txtStyle)
        Me.grpOptions.Controls.Add(Me.NumericUpDown)
        Me.grpOptions.Controls.Add(Me.chkShortSpeed)
        Me.grpOptions.Enabled = False
        Me.grpOptions.Location = New System.Drawing.Point(12, 132)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(510, 72)
        Me.grpOptions.TabIndex = 0
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(112, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Display format:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "seconds"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Refresh delay:"
        '
        'lblStatus
        '
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.Location = New System.Drawing.Point(93, 98)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(348, 15)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Ready"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpDebug
        '
        Me.grpDebug.Controls.Add(Me.Label7)
        Me.grpDebug.Controls.Add(Me.cmbScreenshot)
        Me.grpDebug.Controls.Add(Me.Label10)
        Me.grpDebug.Controls.Add(Me.Label9)
        Me.grpDebug.Controls.Add(Me.RichTextBox)
        Me.grpDebug.Controls.Add(Me.txtDebug)
        Me.grpDebug.Enabled = False
        Me.grpDebug.Location = New System.Drawing.Point(12, 218)
        Me.grpDebug.Name = "grpDebug"
        Me.grpDebug.Size = New System.Drawing.Size(510, 309)
        Me.grpDebug.TabIndex = 0
        Me.grpDebug.TabStop = False
        Me.grpDebug.Text = "Debug (look but don't touch!)"
        Me.grpDebug.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 278)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Screenshot mode:"
        '
        'cmbScreenshot
        '
        Me.cmbScreenshot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScreenshot.FormattingEnabled = True
        Me.cmbScreenshot.Items.AddRange(New Object() {"tSpeed", "Azureus", "µTorrent"})
        Me.cmbScreenshot.Location = New System.Drawing.Point(106, 275)
        Me.cmbScreenshot.Name = "cmbScreenshot"
        Me.cmbScreenshot.Size = New System.Drawing.Size(121, 21)
        Me.cmbScreenshot.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "WebUI source:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 147)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Speed extraction:"
        '
        'RichTextBox
        '
        Me.RichTextBox.Location = New System.Drawing.Point(13, 38)
        Me.RichTextBox.Name = "RichTextBox"
        Me.RichTextBox.Size = New System.Drawing.Size(484, 100)
        Me.RichTextBox.TabIndex = 10
        Me.RichTextBox.Text = ""
        '
        'txtDebug
        '
        Me.txtDebug.Location = New System.Drawing.Point(13, 163)
        Me.txtDebug.Multiline = True
        Me.txtDebug.Name = "txtDebug"
        Me.txtDebug.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDebug.Size = New System.Drawing.Size(484, 100)
        Me.txtDebug.TabIndex = 11
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainMode, Me.ToolStripMenuItem2, Me.mnuMainStartStop, Me.mnuMainOpenWebUI, Me.ToolStripMenuItem1, Me.mnuMainExit})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.ShowImageMargin = False
        Me.mnuMain.Size = New System.Drawing.Size(160, 104)
        '
        'mnuMainMode
        '
        Me.mnuMainMode.Name = "mnuMainMode"
        Me.mnuMainMode.Size = New System.Drawing.Size(159, 22)
        Me.mnuMainMode.Text = "Switch to Mini Mode"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(156, 6)
        '
        'mnuMainStartStop
        '
        Me.mnuMainStartStop.Name = "mnuMainStartStop"
        Me.mnuMainStartStop.Size = New System.Drawing.Size(159, 22)
        Me.mnuMainStartStop.Text = "Start Monitoring"
        '
        'mnuMainOpenWebUI
        '
        Me.mnuMainOpenWebUI.Name = "mnuMainOpenWebUI"
        Me.mnuMainOpenWebUI.Size = New System.Drawing.Size(159, 22)
        Me.mnuMainOpenWebUI.Text = "Open WebUI"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(156, 6)
        '
        'mnuMainExit
        '
        Me.mnuMainExit.Name = "mnuMainExit"
        Me.mnuMainExit.Size = New System.Drawing.Size(159, 22)
        Me.mnuMainExit.Text = "Exit"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 127)
        Me.ContextMenuStrip = Me.mnuMain
        Me.Controls.Add(Me.grpDebug)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.btnStartStop)
        Me.Controls.Add(Me.lblDebug)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AllaNo tSpeed"
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.grpDebug.ResumeLayout(False)
        Me.grpDebug.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblDebug As System.Windows.Forms.Label
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStyle As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkShortSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents grpDebug As System.Windows.Forms.GroupBox
    Friend WithEvents txtDebug As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbScreenshot As System.Windows.Forms.ComboBox
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMainExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainStartStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainOpenWebUI As System.Windows.Forms.ToolStripMenuItem
End Class
