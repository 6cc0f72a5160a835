<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBar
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBar))
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblBar = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.tmrTopmost = New System.Windows.Forms.Timer(Me.components)
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.lblSize = New System.Windows.Forms.Label
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.InitialImage = Nothing
        Me.picIcon.Location = New System.Drawing.Point(0, 0)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(16, 16)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIcon.TabIndex = 0
        Me.picIcon.TabStop = False
        '
        'lblBar
        '
        Me.lblBar.AutoEllipsis = True
        Me.lblBar.AutoSize = True
        Me.lblBar.BackColor = System.Drawing.Color.Transparent
        Me.lblBar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBar.ForeColor = System.Drawing.Color.Black
        Me.lblBar.Location = New System.Drawing.Point(16, 1)
        Me.lblBar.Name = "lblBar"
        Me.lblBar.Size = New System.Drawing.Size(43, 13)
        Me.lblBar.TabIndex = 1
        Me.lblBar.Text = "Ready"
        '
        'lblName
        '
        Me.lblName.AutoEllipsis = True
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Gray
        Me.lblName.Location = New System.Drawing.Point(148, 1)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(96, 13)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "AllaNo tSpeed"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tmrTopmost
        '
        Me.tmrTopmost.Enabled = True
        Me.tmrTopmost.Interval = 1000
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown1.Location = New System.Drawing.Point(174, 0)
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(52, 20)
        Me.NumericUpDown1.TabIndex = 3
        Me.NumericUpDown1.Value = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown1.Visible = False
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.Location = New System.Drawing.Point(16, 28)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(127, 13)
        Me.lblSize.TabIndex = 4
        Me.lblSize.Text = "D: 000.0 k U: 000.0k"
        Me.lblSize.Visible = False
        '
        'frmBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(395, 178)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.lblBar)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblName)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "BarPosition", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.BarPosition
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblBar As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tmrTopmost As System.Windows.Forms.Timer
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSize As System.Windows.Forms.Label
End Class
