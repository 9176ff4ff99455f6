<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShipperSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShipperSetting))
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.lblgreen = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.grpAddress = New System.Windows.Forms.GroupBox()
        Me.txtLoadingPort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblPostalCode = New System.Windows.Forms.Label()
        Me.txtPostalCode = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress4 = New System.Windows.Forms.TextBox()
        Me.txtAddress3 = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblShipperCode = New System.Windows.Forms.Label()
        Me.txtShipperCode = New System.Windows.Forms.TextBox()
        Me.grpSystem = New System.Windows.Forms.GroupBox()
        Me.chkPackageID = New System.Windows.Forms.CheckBox()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lblWeightUnit = New System.Windows.Forms.Label()
        Me.txtWeightUnit = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.grpFright = New System.Windows.Forms.GroupBox()
        Me.lblServiceType = New System.Windows.Forms.Label()
        Me.txtService = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.txtPayTerm = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAddress.SuspendLayout()
        Me.grpSystem.SuspendLayout()
        Me.grpFright.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblShipperTitle
        '
        Me.lblShipperTitle.AutoSize = True
        Me.lblShipperTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipperTitle.ForeColor = System.Drawing.Color.Black
        Me.lblShipperTitle.Location = New System.Drawing.Point(124, 7)
        Me.lblShipperTitle.Name = "lblShipperTitle"
        Me.lblShipperTitle.Size = New System.Drawing.Size(83, 22)
        Me.lblShipperTitle.TabIndex = 7
        Me.lblShipperTitle.Text = "Shipper"
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(122, 35)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(24, 17)
        Me.lblShipper.TabIndex = 59
        Me.lblShipper.Text = "    "
        '
        'lblgreen
        '
        Me.lblgreen.BackColor = System.Drawing.Color.Green
        Me.lblgreen.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgreen.ForeColor = System.Drawing.Color.White
        Me.lblgreen.Location = New System.Drawing.Point(0, 55)
        Me.lblgreen.Name = "lblgreen"
        Me.lblgreen.Size = New System.Drawing.Size(1582, 14)
        Me.lblgreen.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(109, 44)
        Me.PictureBox1.TabIndex = 100
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(1398, 25)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(71, 33)
        Me.PictureBox2.TabIndex = 103
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(1476, -2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(100, 62)
        Me.PictureBox3.TabIndex = 99
        Me.PictureBox3.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(1264, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(86, 50)
        Me.PictureBox5.TabIndex = 167
        Me.PictureBox5.TabStop = False
        '
        'grpAddress
        '
        Me.grpAddress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpAddress.Controls.Add(Me.txtLoadingPort)
        Me.grpAddress.Controls.Add(Me.Label1)
        Me.grpAddress.Controls.Add(Me.lblEmail)
        Me.grpAddress.Controls.Add(Me.txtEmail)
        Me.grpAddress.Controls.Add(Me.lblPostalCode)
        Me.grpAddress.Controls.Add(Me.txtPostalCode)
        Me.grpAddress.Controls.Add(Me.lblPhone)
        Me.grpAddress.Controls.Add(Me.txtPhone)
        Me.grpAddress.Controls.Add(Me.lblName)
        Me.grpAddress.Controls.Add(Me.txtName)
        Me.grpAddress.Controls.Add(Me.lblAddress)
        Me.grpAddress.Controls.Add(Me.txtAddress4)
        Me.grpAddress.Controls.Add(Me.txtAddress3)
        Me.grpAddress.Controls.Add(Me.txtAddress2)
        Me.grpAddress.Controls.Add(Me.txtAddress1)
        Me.grpAddress.Controls.Add(Me.lblShipperCode)
        Me.grpAddress.Controls.Add(Me.txtShipperCode)
        Me.grpAddress.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpAddress.ForeColor = System.Drawing.Color.Black
        Me.grpAddress.Location = New System.Drawing.Point(36, 34)
        Me.grpAddress.Name = "grpAddress"
        Me.grpAddress.Size = New System.Drawing.Size(1278, 238)
        Me.grpAddress.TabIndex = 73
        Me.grpAddress.TabStop = False
        Me.grpAddress.Text = "ADDRESS INFO"
        '
        'txtLoadingPort
        '
        Me.txtLoadingPort.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtLoadingPort.Location = New System.Drawing.Point(818, 133)
        Me.txtLoadingPort.Name = "txtLoadingPort"
        Me.txtLoadingPort.ReadOnly = True
        Me.txtLoadingPort.Size = New System.Drawing.Size(412, 23)
        Me.txtLoadingPort.TabIndex = 90
        Me.txtLoadingPort.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(670, 134)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(151, 21)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "PORT OF LOADING"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.Location = New System.Drawing.Point(670, 100)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmail.Size = New System.Drawing.Size(77, 21)
        Me.lblEmail.TabIndex = 88
        Me.lblEmail.Text = "E-MAIL"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtEmail.Location = New System.Drawing.Point(817, 98)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(412, 23)
        Me.txtEmail.TabIndex = 87
        Me.txtEmail.TabStop = False
        '
        'lblPostalCode
        '
        Me.lblPostalCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPostalCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPostalCode.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPostalCode.ForeColor = System.Drawing.Color.Black
        Me.lblPostalCode.Location = New System.Drawing.Point(670, 66)
        Me.lblPostalCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPostalCode.Size = New System.Drawing.Size(118, 21)
        Me.lblPostalCode.TabIndex = 86
        Me.lblPostalCode.Text = "POSTAL CODE"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtPostalCode.Location = New System.Drawing.Point(818, 66)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.ReadOnly = True
        Me.txtPostalCode.Size = New System.Drawing.Size(133, 23)
        Me.txtPostalCode.TabIndex = 85
        Me.txtPostalCode.TabStop = False
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhone.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPhone.ForeColor = System.Drawing.Color.Black
        Me.lblPhone.Location = New System.Drawing.Point(670, 30)
        Me.lblPhone.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhone.Size = New System.Drawing.Size(118, 21)
        Me.lblPhone.TabIndex = 84
        Me.lblPhone.Text = "PHONE"
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtPhone.Location = New System.Drawing.Point(818, 31)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.ReadOnly = True
        Me.txtPhone.Size = New System.Drawing.Size(275, 23)
        Me.txtPhone.TabIndex = 83
        Me.txtPhone.TabStop = False
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(33, 66)
        Me.lblName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(92, 21)
        Me.lblName.TabIndex = 82
        Me.lblName.Text = "NAME"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtName.Location = New System.Drawing.Point(160, 66)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(428, 23)
        Me.txtName.TabIndex = 81
        Me.txtName.TabStop = False
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblAddress.ForeColor = System.Drawing.Color.Black
        Me.lblAddress.Location = New System.Drawing.Point(33, 100)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(77, 21)
        Me.lblAddress.TabIndex = 78
        Me.lblAddress.Text = "ADDRESS"
        '
        'txtAddress4
        '
        Me.txtAddress4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtAddress4.Location = New System.Drawing.Point(160, 199)
        Me.txtAddress4.Name = "txtAddress4"
        Me.txtAddress4.ReadOnly = True
        Me.txtAddress4.Size = New System.Drawing.Size(428, 23)
        Me.txtAddress4.TabIndex = 75
        Me.txtAddress4.TabStop = False
        '
        'txtAddress3
        '
        Me.txtAddress3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtAddress3.Location = New System.Drawing.Point(160, 166)
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.ReadOnly = True
        Me.txtAddress3.Size = New System.Drawing.Size(428, 23)
        Me.txtAddress3.TabIndex = 74
        Me.txtAddress3.TabStop = False
        '
        'txtAddress2
        '
        Me.txtAddress2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtAddress2.Location = New System.Drawing.Point(160, 133)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.ReadOnly = True
        Me.txtAddress2.Size = New System.Drawing.Size(428, 23)
        Me.txtAddress2.TabIndex = 73
        Me.txtAddress2.TabStop = False
        '
        'txtAddress1
        '
        Me.txtAddress1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtAddress1.Location = New System.Drawing.Point(160, 98)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.ReadOnly = True
        Me.txtAddress1.Size = New System.Drawing.Size(428, 23)
        Me.txtAddress1.TabIndex = 72
        Me.txtAddress1.TabStop = False
        '
        'lblShipperCode
        '
        Me.lblShipperCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShipperCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShipperCode.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblShipperCode.ForeColor = System.Drawing.Color.Black
        Me.lblShipperCode.Location = New System.Drawing.Point(33, 30)
        Me.lblShipperCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShipperCode.Name = "lblShipperCode"
        Me.lblShipperCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShipperCode.Size = New System.Drawing.Size(118, 21)
        Me.lblShipperCode.TabIndex = 67
        Me.lblShipperCode.Text = "SHIPPER CODE"
        '
        'txtShipperCode
        '
        Me.txtShipperCode.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtShipperCode.Location = New System.Drawing.Point(160, 28)
        Me.txtShipperCode.Name = "txtShipperCode"
        Me.txtShipperCode.ReadOnly = True
        Me.txtShipperCode.Size = New System.Drawing.Size(275, 23)
        Me.txtShipperCode.TabIndex = 66
        Me.txtShipperCode.TabStop = False
        '
        'grpSystem
        '
        Me.grpSystem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpSystem.Controls.Add(Me.txtPayTerm)
        Me.grpSystem.Controls.Add(Me.Label2)
        Me.grpSystem.Controls.Add(Me.chkPackageID)
        Me.grpSystem.Controls.Add(Me.txtCurrency)
        Me.grpSystem.Controls.Add(Me.lblCurrency)
        Me.grpSystem.Controls.Add(Me.lblWeightUnit)
        Me.grpSystem.Controls.Add(Me.txtWeightUnit)
        Me.grpSystem.Controls.Add(Me.lblType)
        Me.grpSystem.Controls.Add(Me.txtType)
        Me.grpSystem.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpSystem.ForeColor = System.Drawing.Color.Black
        Me.grpSystem.Location = New System.Drawing.Point(37, 287)
        Me.grpSystem.Name = "grpSystem"
        Me.grpSystem.Size = New System.Drawing.Size(587, 216)
        Me.grpSystem.TabIndex = 76
        Me.grpSystem.TabStop = False
        Me.grpSystem.Text = "SYSTEM INFO"
        '
        'chkPackageID
        '
        Me.chkPackageID.AutoSize = True
        Me.chkPackageID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPackageID.Enabled = False
        Me.chkPackageID.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkPackageID.ForeColor = System.Drawing.Color.Black
        Me.chkPackageID.Location = New System.Drawing.Point(35, 167)
        Me.chkPackageID.Name = "chkPackageID"
        Me.chkPackageID.Size = New System.Drawing.Size(109, 20)
        Me.chkPackageID.TabIndex = 176
        Me.chkPackageID.TabStop = False
        Me.chkPackageID.Text = "PACKAGE ID"
        Me.chkPackageID.UseVisualStyleBackColor = False
        '
        'txtCurrency
        '
        Me.txtCurrency.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtCurrency.Location = New System.Drawing.Point(160, 96)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(214, 23)
        Me.txtCurrency.TabIndex = 90
        Me.txtCurrency.TabStop = False
        '
        'lblCurrency
        '
        Me.lblCurrency.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrency.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblCurrency.ForeColor = System.Drawing.Color.Black
        Me.lblCurrency.Location = New System.Drawing.Point(32, 99)
        Me.lblCurrency.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrency.Size = New System.Drawing.Size(135, 21)
        Me.lblCurrency.TabIndex = 89
        Me.lblCurrency.Text = "CURRENCY"
        '
        'lblWeightUnit
        '
        Me.lblWeightUnit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblWeightUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightUnit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblWeightUnit.ForeColor = System.Drawing.Color.Black
        Me.lblWeightUnit.Location = New System.Drawing.Point(31, 64)
        Me.lblWeightUnit.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblWeightUnit.Name = "lblWeightUnit"
        Me.lblWeightUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightUnit.Size = New System.Drawing.Size(110, 21)
        Me.lblWeightUnit.TabIndex = 88
        Me.lblWeightUnit.Text = "WEIGHT UNIT"
        '
        'txtWeightUnit
        '
        Me.txtWeightUnit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtWeightUnit.Location = New System.Drawing.Point(160, 61)
        Me.txtWeightUnit.Name = "txtWeightUnit"
        Me.txtWeightUnit.ReadOnly = True
        Me.txtWeightUnit.Size = New System.Drawing.Size(214, 23)
        Me.txtWeightUnit.TabIndex = 87
        Me.txtWeightUnit.TabStop = False
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblType.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblType.ForeColor = System.Drawing.Color.Black
        Me.lblType.Location = New System.Drawing.Point(33, 27)
        Me.lblType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblType.Name = "lblType"
        Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblType.Size = New System.Drawing.Size(108, 21)
        Me.lblType.TabIndex = 86
        Me.lblType.Text = "TYPE"
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtType.Location = New System.Drawing.Point(160, 25)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(213, 23)
        Me.txtType.TabIndex = 85
        Me.txtType.TabStop = False
        '
        'grpFright
        '
        Me.grpFright.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpFright.Controls.Add(Me.lblServiceType)
        Me.grpFright.Controls.Add(Me.txtService)
        Me.grpFright.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpFright.ForeColor = System.Drawing.Color.Black
        Me.grpFright.Location = New System.Drawing.Point(675, 287)
        Me.grpFright.Name = "grpFright"
        Me.grpFright.Size = New System.Drawing.Size(638, 91)
        Me.grpFright.TabIndex = 147
        Me.grpFright.TabStop = False
        Me.grpFright.Text = "FREIGHT INFO"
        '
        'lblServiceType
        '
        Me.lblServiceType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblServiceType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServiceType.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblServiceType.ForeColor = System.Drawing.Color.Black
        Me.lblServiceType.Location = New System.Drawing.Point(31, 38)
        Me.lblServiceType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblServiceType.Name = "lblServiceType"
        Me.lblServiceType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServiceType.Size = New System.Drawing.Size(118, 21)
        Me.lblServiceType.TabIndex = 86
        Me.lblServiceType.Text = "SERVICE TYPE"
        '
        'txtService
        '
        Me.txtService.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtService.Location = New System.Drawing.Point(158, 35)
        Me.txtService.Name = "txtService"
        Me.txtService.ReadOnly = True
        Me.txtService.Size = New System.Drawing.Size(427, 23)
        Me.txtService.TabIndex = 85
        Me.txtService.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox6.Controls.Add(Me.btnBack)
        Me.GroupBox6.Controls.Add(Me.grpFright)
        Me.GroupBox6.Controls.Add(Me.grpSystem)
        Me.GroupBox6.Controls.Add(Me.grpAddress)
        Me.GroupBox6.Location = New System.Drawing.Point(-5, 57)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(1366, 710)
        Me.GroupBox6.TabIndex = 102
        Me.GroupBox6.TabStop = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1195, 572)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(118, 35)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1217, 30)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 2
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'txtPayTerm
        '
        Me.txtPayTerm.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtPayTerm.Location = New System.Drawing.Point(160, 135)
        Me.txtPayTerm.Name = "txtPayTerm"
        Me.txtPayTerm.ReadOnly = True
        Me.txtPayTerm.Size = New System.Drawing.Size(214, 23)
        Me.txtPayTerm.TabIndex = 178
        Me.txtPayTerm.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(32, 138)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(92, 18)
        Me.Label2.TabIndex = 177
        Me.Label2.Text = "PAY TERM"
        '
        'frmShipperSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.llbMenuLink)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblShipperTitle)
        Me.Controls.Add(Me.lblgreen)
        Me.Controls.Add(Me.GroupBox6)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmShipperSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SHIPPER SETTING"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAddress.ResumeLayout(False)
        Me.grpAddress.PerformLayout()
        Me.grpSystem.ResumeLayout(False)
        Me.grpSystem.PerformLayout()
        Me.grpFright.ResumeLayout(False)
        Me.grpFright.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents lblgreen As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents grpAddress As System.Windows.Forms.GroupBox
    Public WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Public WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Public WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Public WithEvents lblShipperCode As System.Windows.Forms.Label
    Friend WithEvents txtShipperCode As System.Windows.Forms.TextBox
    Friend WithEvents grpSystem As System.Windows.Forms.GroupBox
    Friend WithEvents txtCurrency As System.Windows.Forms.TextBox
    Public WithEvents lblCurrency As System.Windows.Forms.Label
    Public WithEvents lblWeightUnit As System.Windows.Forms.Label
    Friend WithEvents txtWeightUnit As System.Windows.Forms.TextBox
    Public WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents grpFright As System.Windows.Forms.GroupBox
    Public WithEvents lblServiceType As System.Windows.Forms.Label
    Friend WithEvents txtService As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPackageID As System.Windows.Forms.CheckBox
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Public WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtLoadingPort As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPayTerm As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
End Class
