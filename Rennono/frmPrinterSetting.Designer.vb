<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinterSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrinterSetting))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbRLeaserPaperSize = New System.Windows.Forms.ComboBox()
        Me.cmbRLeaserDriver = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbLLeaserPaperSize = New System.Windows.Forms.ComboBox()
        Me.cmbLLeaserDriver = New System.Windows.Forms.ComboBox()
        Me.cmbLThermalDriver = New System.Windows.Forms.ComboBox()
        Me.cmbThermalModel = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rdoLaserPrinter = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rdoThermalPrinter = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.cmbRLeaserPaperSize)
        Me.GroupBox1.Controls.Add(Me.cmbRLeaserDriver)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(19, 262)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(569, 125)
        Me.GroupBox1.TabIndex = 137
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "REPORT"
        '
        'cmbRLeaserPaperSize
        '
        Me.cmbRLeaserPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRLeaserPaperSize.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbRLeaserPaperSize.FormattingEnabled = True
        Me.cmbRLeaserPaperSize.Location = New System.Drawing.Point(176, 81)
        Me.cmbRLeaserPaperSize.Name = "cmbRLeaserPaperSize"
        Me.cmbRLeaserPaperSize.Size = New System.Drawing.Size(215, 24)
        Me.cmbRLeaserPaperSize.TabIndex = 139
        '
        'cmbRLeaserDriver
        '
        Me.cmbRLeaserDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRLeaserDriver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbRLeaserDriver.FormattingEnabled = True
        Me.cmbRLeaserDriver.Location = New System.Drawing.Point(176, 47)
        Me.cmbRLeaserDriver.Name = "cmbRLeaserDriver"
        Me.cmbRLeaserDriver.Size = New System.Drawing.Size(373, 24)
        Me.cmbRLeaserDriver.TabIndex = 138
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(73, 83)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(90, 21)
        Me.Label6.TabIndex = 137
        Me.Label6.Text = "PAPER SIZE"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(34, 24)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(127, 21)
        Me.Label5.TabIndex = 135
        Me.Label5.Text = "LASER PRINTER"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(73, 49)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(75, 21)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "DRIVER"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Controls.Add(Me.cmbLLeaserPaperSize)
        Me.GroupBox2.Controls.Add(Me.cmbLLeaserDriver)
        Me.GroupBox2.Controls.Add(Me.cmbLThermalDriver)
        Me.GroupBox2.Controls.Add(Me.cmbThermalModel)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.rdoLaserPrinter)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.rdoThermalPrinter)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(19, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(569, 238)
        Me.GroupBox2.TabIndex = 136
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "LABEL"
        '
        'cmbLLeaserPaperSize
        '
        Me.cmbLLeaserPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLLeaserPaperSize.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLLeaserPaperSize.FormattingEnabled = True
        Me.cmbLLeaserPaperSize.Location = New System.Drawing.Point(176, 199)
        Me.cmbLLeaserPaperSize.Name = "cmbLLeaserPaperSize"
        Me.cmbLLeaserPaperSize.Size = New System.Drawing.Size(215, 24)
        Me.cmbLLeaserPaperSize.TabIndex = 138
        '
        'cmbLLeaserDriver
        '
        Me.cmbLLeaserDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLLeaserDriver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLLeaserDriver.FormattingEnabled = True
        Me.cmbLLeaserDriver.Location = New System.Drawing.Point(176, 165)
        Me.cmbLLeaserDriver.Name = "cmbLLeaserDriver"
        Me.cmbLLeaserDriver.Size = New System.Drawing.Size(373, 24)
        Me.cmbLLeaserDriver.TabIndex = 137
        '
        'cmbLThermalDriver
        '
        Me.cmbLThermalDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLThermalDriver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLThermalDriver.FormattingEnabled = True
        Me.cmbLThermalDriver.Location = New System.Drawing.Point(176, 83)
        Me.cmbLThermalDriver.Name = "cmbLThermalDriver"
        Me.cmbLThermalDriver.Size = New System.Drawing.Size(373, 24)
        Me.cmbLThermalDriver.TabIndex = 136
        '
        'cmbThermalModel
        '
        Me.cmbThermalModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbThermalModel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbThermalModel.FormattingEnabled = True
        Me.cmbThermalModel.Location = New System.Drawing.Point(176, 48)
        Me.cmbThermalModel.Name = "cmbThermalModel"
        Me.cmbThermalModel.Size = New System.Drawing.Size(373, 24)
        Me.cmbThermalModel.TabIndex = 135
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(73, 201)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(90, 21)
        Me.Label9.TabIndex = 133
        Me.Label9.Text = "PAPER SIZE"
        '
        'rdoLaserPrinter
        '
        Me.rdoLaserPrinter.AutoSize = True
        Me.rdoLaserPrinter.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoLaserPrinter.ForeColor = System.Drawing.Color.Black
        Me.rdoLaserPrinter.Location = New System.Drawing.Point(34, 137)
        Me.rdoLaserPrinter.Name = "rdoLaserPrinter"
        Me.rdoLaserPrinter.Size = New System.Drawing.Size(134, 20)
        Me.rdoLaserPrinter.TabIndex = 131
        Me.rdoLaserPrinter.Text = "LASER PRINTER"
        Me.rdoLaserPrinter.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(73, 167)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(75, 21)
        Me.Label10.TabIndex = 130
        Me.Label10.Text = "DRIVER"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(69, 112)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(378, 21)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = " Only USB interface is supported for data communication."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(73, 85)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(75, 21)
        Me.Label4.TabIndex = 127
        Me.Label4.Text = "DRIVER"
        '
        'rdoThermalPrinter
        '
        Me.rdoThermalPrinter.AutoSize = True
        Me.rdoThermalPrinter.Checked = True
        Me.rdoThermalPrinter.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoThermalPrinter.ForeColor = System.Drawing.Color.Black
        Me.rdoThermalPrinter.Location = New System.Drawing.Point(34, 23)
        Me.rdoThermalPrinter.Name = "rdoThermalPrinter"
        Me.rdoThermalPrinter.Size = New System.Drawing.Size(153, 20)
        Me.rdoThermalPrinter.TabIndex = 125
        Me.rdoThermalPrinter.TabStop = True
        Me.rdoThermalPrinter.Text = "THERMAL PRINTER"
        Me.rdoThermalPrinter.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(73, 51)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(75, 21)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "MODEL"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(617, 345)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(120, 32)
        Me.btnExit.TabIndex = 206
        Me.btnExit.Text = "EXIT"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(617, 275)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(120, 32)
        Me.btnSave.TabIndex = 207
        Me.btnSave.Text = "OK"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'frmPrinterSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(748, 404)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPrinterSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PRINTER SETTING"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rdoLaserPrinter As System.Windows.Forms.RadioButton
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rdoThermalPrinter As System.Windows.Forms.RadioButton
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cmbThermalModel As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLThermalDriver As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLLeaserPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLLeaserDriver As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRLeaserPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRLeaserDriver As System.Windows.Forms.ComboBox
End Class
