<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemSetting))
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbLLeaserPaperSize = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbLLeaserDriver = New System.Windows.Forms.ComboBox()
        Me.rdoLaserPrinter = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbLThermalDriver = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbThermalModel = New System.Windows.Forms.ComboBox()
        Me.rdoThermalPrinter = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbRLeaserPaperSize = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbRLeaserDriver = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkPckgLst = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblConnect = New System.Windows.Forms.LinkLabel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.chkMult = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDateBase = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkLoginSkip = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtWSID = New System.Windows.Forms.TextBox()
        Me.cmbLang = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbDateType = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.NudUnIssueDay = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.rdoUnissuedData2 = New System.Windows.Forms.RadioButton()
        Me.rdoUnissuedData1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.NudIssueDay = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.rdoIssuedData2 = New System.Windows.Forms.RadioButton()
        Me.rdoIssuedData1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkProgramUpd = New System.Windows.Forms.CheckBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.grpScreen = New System.Windows.Forms.GroupBox()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkMnlItmFlg = New System.Windows.Forms.CheckBox()
        Me.chkMnlCnsgFlg = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.chkImpItmFlg = New System.Windows.Forms.CheckBox()
        Me.chkImpCnsgFlg = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.NudUnIssueDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NudIssueDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.grpScreen.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(78, 48)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(75, 21)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "MODEL"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Controls.Add(Me.cmbLLeaserPaperSize)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cmbLLeaserDriver)
        Me.GroupBox2.Controls.Add(Me.rdoLaserPrinter)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cmbLThermalDriver)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbThermalModel)
        Me.GroupBox2.Controls.Add(Me.rdoThermalPrinter)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(38, 75)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(590, 221)
        Me.GroupBox2.TabIndex = 73
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "LABEL"
        '
        'cmbLLeaserPaperSize
        '
        Me.cmbLLeaserPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLLeaserPaperSize.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLLeaserPaperSize.FormattingEnabled = True
        Me.cmbLLeaserPaperSize.Location = New System.Drawing.Point(183, 181)
        Me.cmbLLeaserPaperSize.Name = "cmbLLeaserPaperSize"
        Me.cmbLLeaserPaperSize.Size = New System.Drawing.Size(215, 24)
        Me.cmbLLeaserPaperSize.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(78, 184)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(90, 21)
        Me.Label9.TabIndex = 133
        Me.Label9.Text = "PAPER SIZE"
        '
        'cmbLLeaserDriver
        '
        Me.cmbLLeaserDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLLeaserDriver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLLeaserDriver.FormattingEnabled = True
        Me.cmbLLeaserDriver.Location = New System.Drawing.Point(183, 148)
        Me.cmbLLeaserDriver.Name = "cmbLLeaserDriver"
        Me.cmbLLeaserDriver.Size = New System.Drawing.Size(373, 24)
        Me.cmbLLeaserDriver.TabIndex = 5
        '
        'rdoLaserPrinter
        '
        Me.rdoLaserPrinter.AutoSize = True
        Me.rdoLaserPrinter.Checked = True
        Me.rdoLaserPrinter.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoLaserPrinter.ForeColor = System.Drawing.Color.Black
        Me.rdoLaserPrinter.Location = New System.Drawing.Point(29, 124)
        Me.rdoLaserPrinter.Name = "rdoLaserPrinter"
        Me.rdoLaserPrinter.Size = New System.Drawing.Size(134, 20)
        Me.rdoLaserPrinter.TabIndex = 4
        Me.rdoLaserPrinter.TabStop = True
        Me.rdoLaserPrinter.Text = "LASER PRINTER"
        Me.rdoLaserPrinter.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(78, 153)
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
        Me.Label8.Location = New System.Drawing.Point(78, 104)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(414, 21)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = " Only USB interface is supported for data communication."
        '
        'cmbLThermalDriver
        '
        Me.cmbLThermalDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLThermalDriver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLThermalDriver.FormattingEnabled = True
        Me.cmbLThermalDriver.Location = New System.Drawing.Point(183, 75)
        Me.cmbLThermalDriver.Name = "cmbLThermalDriver"
        Me.cmbLThermalDriver.Size = New System.Drawing.Size(373, 24)
        Me.cmbLThermalDriver.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(78, 78)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(75, 21)
        Me.Label4.TabIndex = 127
        Me.Label4.Text = "DRIVER"
        '
        'cmbThermalModel
        '
        Me.cmbThermalModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbThermalModel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbThermalModel.FormattingEnabled = True
        Me.cmbThermalModel.Location = New System.Drawing.Point(183, 44)
        Me.cmbThermalModel.Name = "cmbThermalModel"
        Me.cmbThermalModel.Size = New System.Drawing.Size(373, 24)
        Me.cmbThermalModel.TabIndex = 2
        '
        'rdoThermalPrinter
        '
        Me.rdoThermalPrinter.AutoSize = True
        Me.rdoThermalPrinter.Checked = True
        Me.rdoThermalPrinter.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoThermalPrinter.ForeColor = System.Drawing.Color.Black
        Me.rdoThermalPrinter.Location = New System.Drawing.Point(29, 20)
        Me.rdoThermalPrinter.Name = "rdoThermalPrinter"
        Me.rdoThermalPrinter.Size = New System.Drawing.Size(153, 20)
        Me.rdoThermalPrinter.TabIndex = 1
        Me.rdoThermalPrinter.TabStop = True
        Me.rdoThermalPrinter.Text = "THERMAL PRINTER"
        Me.rdoThermalPrinter.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Green
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1366, 14)
        Me.Label1.TabIndex = 2
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1215, 25)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 172
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.cmbRLeaserPaperSize)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbRLeaserDriver)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(45, 244)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(588, 112)
        Me.GroupBox1.TabIndex = 135
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "REPORT"
        '
        'cmbRLeaserPaperSize
        '
        Me.cmbRLeaserPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRLeaserPaperSize.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbRLeaserPaperSize.FormattingEnabled = True
        Me.cmbRLeaserPaperSize.Location = New System.Drawing.Point(183, 75)
        Me.cmbRLeaserPaperSize.Name = "cmbRLeaserPaperSize"
        Me.cmbRLeaserPaperSize.Size = New System.Drawing.Size(215, 24)
        Me.cmbRLeaserPaperSize.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(76, 78)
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
        Me.Label5.Location = New System.Drawing.Point(29, 22)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(127, 21)
        Me.Label5.TabIndex = 135
        Me.Label5.Text = "LASER PRINTER"
        '
        'cmbRLeaserDriver
        '
        Me.cmbRLeaserDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRLeaserDriver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbRLeaserDriver.FormattingEnabled = True
        Me.cmbRLeaserDriver.Location = New System.Drawing.Point(183, 42)
        Me.cmbRLeaserDriver.Name = "cmbRLeaserDriver"
        Me.cmbRLeaserDriver.Size = New System.Drawing.Size(373, 24)
        Me.cmbRLeaserDriver.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(76, 47)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(75, 21)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "DRIVER"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox3.Controls.Add(Me.chkPckgLst)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblConnect)
        Me.GroupBox3.Controls.Add(Me.lblVersion)
        Me.GroupBox3.Controls.Add(Me.lblPassword)
        Me.GroupBox3.Controls.Add(Me.chkMult)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtDateBase)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.chkLoginSkip)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtWSID)
        Me.GroupBox3.Controls.Add(Me.cmbLang)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cmbDateType)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(46, 361)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(587, 265)
        Me.GroupBox3.TabIndex = 139
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "OTHER"
        '
        'chkPckgLst
        '
        Me.chkPckgLst.AutoSize = True
        Me.chkPckgLst.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPckgLst.ForeColor = System.Drawing.Color.Black
        Me.chkPckgLst.Location = New System.Drawing.Point(183, 122)
        Me.chkPckgLst.Name = "chkPckgLst"
        Me.chkPckgLst.Size = New System.Drawing.Size(15, 14)
        Me.chkPckgLst.TabIndex = 190
        Me.chkPckgLst.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(29, 121)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(100, 21)
        Me.Label2.TabIndex = 189
        Me.Label2.Text = "PACKING LIST"
        '
        'lblConnect
        '
        Me.lblConnect.AutoSize = True
        Me.lblConnect.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnect.Location = New System.Drawing.Point(382, 203)
        Me.lblConnect.Name = "lblConnect"
        Me.lblConnect.Size = New System.Drawing.Size(199, 16)
        Me.lblConnect.TabIndex = 188
        Me.lblConnect.TabStop = True
        Me.lblConnect.Text = "CONNECT REMOTE FOLDER"
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(417, 92)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(90, 21)
        Me.lblVersion.TabIndex = 186
        Me.lblVersion.Visible = False
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Location = New System.Drawing.Point(417, 54)
        Me.lblPassword.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(90, 21)
        Me.lblPassword.TabIndex = 185
        Me.lblPassword.Visible = False
        '
        'chkMult
        '
        Me.chkMult.AutoSize = True
        Me.chkMult.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMult.ForeColor = System.Drawing.Color.Black
        Me.chkMult.Location = New System.Drawing.Point(183, 237)
        Me.chkMult.Name = "chkMult"
        Me.chkMult.Size = New System.Drawing.Size(15, 14)
        Me.chkMult.TabIndex = 14
        Me.chkMult.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(29, 237)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(137, 21)
        Me.Label21.TabIndex = 184
        Me.Label21.Text = "MULTI  ACCOUNT"
        '
        'txtDateBase
        '
        Me.txtDateBase.Location = New System.Drawing.Point(183, 200)
        Me.txtDateBase.Name = "txtDateBase"
        Me.txtDateBase.Size = New System.Drawing.Size(199, 23)
        Me.txtDateBase.TabIndex = 13
        Me.txtDateBase.Tag = "C*"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(29, 202)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(137, 21)
        Me.Label20.TabIndex = 182
        Me.Label20.Text = "DATABASE INFO"
        '
        'chkLoginSkip
        '
        Me.chkLoginSkip.AutoSize = True
        Me.chkLoginSkip.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLoginSkip.ForeColor = System.Drawing.Color.Black
        Me.chkLoginSkip.Location = New System.Drawing.Point(183, 172)
        Me.chkLoginSkip.Name = "chkLoginSkip"
        Me.chkLoginSkip.Size = New System.Drawing.Size(127, 19)
        Me.chkLoginSkip.TabIndex = 12
        Me.chkLoginSkip.Text = "SKIP LOGIN PAGE"
        Me.chkLoginSkip.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(29, 172)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(126, 21)
        Me.Label16.TabIndex = 179
        Me.Label16.Text = "LOGIN"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(29, 148)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(156, 21)
        Me.Label15.TabIndex = 135
        Me.Label15.Text = "*Enable after reboot"
        '
        'txtWSID
        '
        Me.txtWSID.Enabled = False
        Me.txtWSID.Location = New System.Drawing.Point(183, 54)
        Me.txtWSID.Name = "txtWSID"
        Me.txtWSID.Size = New System.Drawing.Size(213, 23)
        Me.txtWSID.TabIndex = 10
        '
        'cmbLang
        '
        Me.cmbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLang.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbLang.FormattingEnabled = True
        Me.cmbLang.Location = New System.Drawing.Point(183, 86)
        Me.cmbLang.Name = "cmbLang"
        Me.cmbLang.Size = New System.Drawing.Size(217, 24)
        Me.cmbLang.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(29, 92)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(156, 21)
        Me.Label13.TabIndex = 139
        Me.Label13.Text = "LANGUAGE"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(29, 63)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(90, 21)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "WSID"
        '
        'cmbDateType
        '
        Me.cmbDateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDateType.FormattingEnabled = True
        Me.cmbDateType.Location = New System.Drawing.Point(183, 22)
        Me.cmbDateType.Name = "cmbDateType"
        Me.cmbDateType.Size = New System.Drawing.Size(213, 23)
        Me.cmbDateType.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(29, 29)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(90, 21)
        Me.Label14.TabIndex = 135
        Me.Label14.Text = "DATE TYPE"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(674, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(640, 253)
        Me.GroupBox4.TabIndex = 135
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "RETENTION PERIOD"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox7.Controls.Add(Me.NudUnIssueDay)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.rdoUnissuedData2)
        Me.GroupBox7.Controls.Add(Me.rdoUnissuedData1)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Black
        Me.GroupBox7.Location = New System.Drawing.Point(26, 132)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(585, 102)
        Me.GroupBox7.TabIndex = 142
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "UNISSUED DATA"
        '
        'NudUnIssueDay
        '
        Me.NudUnIssueDay.ForeColor = System.Drawing.Color.Black
        Me.NudUnIssueDay.Location = New System.Drawing.Point(57, 71)
        Me.NudUnIssueDay.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NudUnIssueDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NudUnIssueDay.Name = "NudUnIssueDay"
        Me.NudUnIssueDay.Size = New System.Drawing.Size(78, 22)
        Me.NudUnIssueDay.TabIndex = 143
        Me.NudUnIssueDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(184, 73)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(70, 21)
        Me.Label17.TabIndex = 141
        Me.Label17.Text = "*1-365"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(140, 73)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(57, 21)
        Me.Label18.TabIndex = 135
        Me.Label18.Text = "DAY"
        '
        'rdoUnissuedData2
        '
        Me.rdoUnissuedData2.AutoSize = True
        Me.rdoUnissuedData2.Checked = True
        Me.rdoUnissuedData2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoUnissuedData2.ForeColor = System.Drawing.Color.Black
        Me.rdoUnissuedData2.Location = New System.Drawing.Point(32, 44)
        Me.rdoUnissuedData2.Name = "rdoUnissuedData2"
        Me.rdoUnissuedData2.Size = New System.Drawing.Size(499, 20)
        Me.rdoUnissuedData2.TabIndex = 19
        Me.rdoUnissuedData2.TabStop = True
        Me.rdoUnissuedData2.Text = "Data that the shipping date passes more than the following days is deleted."
        Me.rdoUnissuedData2.UseVisualStyleBackColor = True
        '
        'rdoUnissuedData1
        '
        Me.rdoUnissuedData1.AutoSize = True
        Me.rdoUnissuedData1.Checked = True
        Me.rdoUnissuedData1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoUnissuedData1.ForeColor = System.Drawing.Color.Black
        Me.rdoUnissuedData1.Location = New System.Drawing.Point(32, 19)
        Me.rdoUnissuedData1.Name = "rdoUnissuedData1"
        Me.rdoUnissuedData1.Size = New System.Drawing.Size(234, 20)
        Me.rdoUnissuedData1.TabIndex = 18
        Me.rdoUnissuedData1.TabStop = True
        Me.rdoUnissuedData1.Text = "Data is not deleted automatically."
        Me.rdoUnissuedData1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox5.Controls.Add(Me.NudIssueDay)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.rdoIssuedData2)
        Me.GroupBox5.Controls.Add(Me.rdoIssuedData1)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(26, 21)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(585, 105)
        Me.GroupBox5.TabIndex = 139
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ISSUED DATA"
        '
        'NudIssueDay
        '
        Me.NudIssueDay.ForeColor = System.Drawing.Color.Black
        Me.NudIssueDay.Location = New System.Drawing.Point(57, 71)
        Me.NudIssueDay.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NudIssueDay.Minimum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NudIssueDay.Name = "NudIssueDay"
        Me.NudIssueDay.Size = New System.Drawing.Size(78, 23)
        Me.NudIssueDay.TabIndex = 142
        Me.NudIssueDay.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(184, 73)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(70, 21)
        Me.Label22.TabIndex = 141
        Me.Label22.Text = "*90-365"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(140, 73)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(57, 21)
        Me.Label19.TabIndex = 135
        Me.Label19.Text = "DAY"
        '
        'rdoIssuedData2
        '
        Me.rdoIssuedData2.AutoSize = True
        Me.rdoIssuedData2.Checked = True
        Me.rdoIssuedData2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoIssuedData2.ForeColor = System.Drawing.Color.Black
        Me.rdoIssuedData2.Location = New System.Drawing.Point(32, 45)
        Me.rdoIssuedData2.Name = "rdoIssuedData2"
        Me.rdoIssuedData2.Size = New System.Drawing.Size(499, 20)
        Me.rdoIssuedData2.TabIndex = 16
        Me.rdoIssuedData2.TabStop = True
        Me.rdoIssuedData2.Text = "Data that the shipping date passes more than the following days is deleted."
        Me.rdoIssuedData2.UseVisualStyleBackColor = True
        '
        'rdoIssuedData1
        '
        Me.rdoIssuedData1.AutoSize = True
        Me.rdoIssuedData1.Checked = True
        Me.rdoIssuedData1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoIssuedData1.ForeColor = System.Drawing.Color.Black
        Me.rdoIssuedData1.Location = New System.Drawing.Point(32, 21)
        Me.rdoIssuedData1.Name = "rdoIssuedData1"
        Me.rdoIssuedData1.Size = New System.Drawing.Size(234, 20)
        Me.rdoIssuedData1.TabIndex = 15
        Me.rdoIssuedData1.TabStop = True
        Me.rdoIssuedData1.Text = "Data is not deleted automatically."
        Me.rdoIssuedData1.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox8.Controls.Add(Me.chkProgramUpd)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(674, 276)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(640, 58)
        Me.GroupBox8.TabIndex = 139
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "PROGRAM UPDATE"
        '
        'chkProgramUpd
        '
        Me.chkProgramUpd.AutoSize = True
        Me.chkProgramUpd.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkProgramUpd.ForeColor = System.Drawing.Color.Black
        Me.chkProgramUpd.Location = New System.Drawing.Point(61, 25)
        Me.chkProgramUpd.Name = "chkProgramUpd"
        Me.chkProgramUpd.Size = New System.Drawing.Size(267, 20)
        Me.chkProgramUpd.TabIndex = 21
        Me.chkProgramUpd.Text = "Update the system on the next restart."
        Me.chkProgramUpd.UseVisualStyleBackColor = True
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextBox9.ForeColor = System.Drawing.Color.Black
        Me.TextBox9.Location = New System.Drawing.Point(1153, 593)
        Me.TextBox9.Multiline = True
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(171, 33)
        Me.TextBox9.TabIndex = 206
        Me.TextBox9.Text = "If you press ""BACK"" before saving, data will be lost."
        '
        'grpScreen
        '
        Me.grpScreen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpScreen.Controls.Add(Me.btnBack)
        Me.grpScreen.Controls.Add(Me.btnSave)
        Me.grpScreen.Controls.Add(Me.GroupBox9)
        Me.grpScreen.Controls.Add(Me.TextBox9)
        Me.grpScreen.Controls.Add(Me.GroupBox8)
        Me.grpScreen.Controls.Add(Me.GroupBox4)
        Me.grpScreen.Controls.Add(Me.GroupBox3)
        Me.grpScreen.Controls.Add(Me.GroupBox1)
        Me.grpScreen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpScreen.Location = New System.Drawing.Point(-5, 59)
        Me.grpScreen.Name = "grpScreen"
        Me.grpScreen.Size = New System.Drawing.Size(1366, 782)
        Me.grpScreen.TabIndex = 102
        Me.grpScreen.TabStop = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1175, 555)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(140, 32)
        Me.btnBack.TabIndex = 0
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(938, 555)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(140, 32)
        Me.btnSave.TabIndex = 208
        Me.btnSave.Text = "SAVE"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(674, 341)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(640, 198)
        Me.GroupBox9.TabIndex = 207
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "MASTER UPDATE"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox10.Controls.Add(Me.chkMnlItmFlg)
        Me.GroupBox10.Controls.Add(Me.chkMnlCnsgFlg)
        Me.GroupBox10.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.GroupBox10.ForeColor = System.Drawing.Color.Black
        Me.GroupBox10.Location = New System.Drawing.Point(26, 105)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(585, 76)
        Me.GroupBox10.TabIndex = 142
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "MANUAL INPUT"
        '
        'chkMnlItmFlg
        '
        Me.chkMnlItmFlg.AutoSize = True
        Me.chkMnlItmFlg.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkMnlItmFlg.ForeColor = System.Drawing.Color.Black
        Me.chkMnlItmFlg.Location = New System.Drawing.Point(32, 48)
        Me.chkMnlItmFlg.Name = "chkMnlItmFlg"
        Me.chkMnlItmFlg.Size = New System.Drawing.Size(257, 20)
        Me.chkMnlItmFlg.TabIndex = 25
        Me.chkMnlItmFlg.Text = "Data to be registered to item master."
        Me.chkMnlItmFlg.UseVisualStyleBackColor = True
        '
        'chkMnlCnsgFlg
        '
        Me.chkMnlCnsgFlg.AutoSize = True
        Me.chkMnlCnsgFlg.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkMnlCnsgFlg.ForeColor = System.Drawing.Color.Black
        Me.chkMnlCnsgFlg.Location = New System.Drawing.Point(32, 22)
        Me.chkMnlCnsgFlg.Name = "chkMnlCnsgFlg"
        Me.chkMnlCnsgFlg.Size = New System.Drawing.Size(296, 20)
        Me.chkMnlCnsgFlg.TabIndex = 24
        Me.chkMnlCnsgFlg.Text = "Data to be registered to consignee master."
        Me.chkMnlCnsgFlg.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox11.Controls.Add(Me.chkImpItmFlg)
        Me.GroupBox11.Controls.Add(Me.chkImpCnsgFlg)
        Me.GroupBox11.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.GroupBox11.ForeColor = System.Drawing.Color.Black
        Me.GroupBox11.Location = New System.Drawing.Point(26, 20)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(585, 79)
        Me.GroupBox11.TabIndex = 139
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "IMPORTING DATA"
        '
        'chkImpItmFlg
        '
        Me.chkImpItmFlg.AutoSize = True
        Me.chkImpItmFlg.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkImpItmFlg.ForeColor = System.Drawing.Color.Black
        Me.chkImpItmFlg.Location = New System.Drawing.Point(32, 48)
        Me.chkImpItmFlg.Name = "chkImpItmFlg"
        Me.chkImpItmFlg.Size = New System.Drawing.Size(257, 20)
        Me.chkImpItmFlg.TabIndex = 23
        Me.chkImpItmFlg.Text = "Data to be registered to item master."
        Me.chkImpItmFlg.UseVisualStyleBackColor = True
        '
        'chkImpCnsgFlg
        '
        Me.chkImpCnsgFlg.AutoSize = True
        Me.chkImpCnsgFlg.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkImpCnsgFlg.ForeColor = System.Drawing.Color.Black
        Me.chkImpCnsgFlg.Location = New System.Drawing.Point(32, 22)
        Me.chkImpCnsgFlg.Name = "chkImpCnsgFlg"
        Me.chkImpCnsgFlg.Size = New System.Drawing.Size(296, 20)
        Me.chkImpCnsgFlg.TabIndex = 22
        Me.chkImpCnsgFlg.Text = "Data to be registered to consignee master."
        Me.chkImpCnsgFlg.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 47)
        Me.PictureBox1.TabIndex = 100
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(1263, -1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(69, 52)
        Me.PictureBox3.TabIndex = 99
        Me.PictureBox3.TabStop = False
        '
        'frmSystemSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.llbMenuLink)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grpScreen)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSystemSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SYSTEM SETTING"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.NudUnIssueDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.NudIssueDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.grpScreen.ResumeLayout(False)
        Me.grpScreen.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents rdoThermalPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents cmbLLeaserPaperSize As System.Windows.Forms.ComboBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbLLeaserDriver As System.Windows.Forms.ComboBox
    Friend WithEvents rdoLaserPrinter As System.Windows.Forms.RadioButton
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbLThermalDriver As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbThermalModel As System.Windows.Forms.ComboBox
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRLeaserPaperSize As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbRLeaserDriver As System.Windows.Forms.ComboBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLoginSkip As System.Windows.Forms.CheckBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWSID As System.Windows.Forms.TextBox
    Friend WithEvents cmbLang As System.Windows.Forms.ComboBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbDateType As System.Windows.Forms.ComboBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents rdoUnissuedData2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUnissuedData1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents rdoIssuedData2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIssuedData1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProgramUpd As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents grpScreen As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents chkImpCnsgFlg As System.Windows.Forms.CheckBox
    Friend WithEvents chkMnlItmFlg As System.Windows.Forms.CheckBox
    Friend WithEvents chkMnlCnsgFlg As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpItmFlg As System.Windows.Forms.CheckBox
    Friend WithEvents txtDateBase As System.Windows.Forms.TextBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkMult As System.Windows.Forms.CheckBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents btnBack As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents NudIssueDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudUnIssueDay As System.Windows.Forms.NumericUpDown
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblConnect As System.Windows.Forms.LinkLabel
    Friend WithEvents chkPckgLst As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
End Class
