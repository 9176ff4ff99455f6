Partial Class frmShipmentInput
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShipmentInput))
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.picYship = New System.Windows.Forms.PictureBox()
        Me.picCats = New System.Windows.Forms.PictureBox()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.lblWTUnit = New System.Windows.Forms.Label()
        Me.lblTotalWT = New System.Windows.Forms.Label()
        Me.lblTotalHC = New System.Windows.Forms.Label()
        Me.lblPkgNo = New System.Windows.Forms.Label()
        Me.btnDeletePkg = New System.Windows.Forms.Button()
        Me.cmbWTUnit = New System.Windows.Forms.ComboBox()
        Me.btnEditPkg = New System.Windows.Forms.Button()
        Me.btnAddPkg = New System.Windows.Forms.Button()
        Me.txtPkgNo = New System.Windows.Forms.TextBox()
        Me.txtTotalWT = New System.Windows.Forms.TextBox()
        Me.txtTotalHC = New System.Windows.Forms.TextBox()
        Me.dgvPackage = New System.Windows.Forms.DataGridView()
        Me.dgvPkgCol01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol02 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol05 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol06 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol07 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPkgCol08 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpPackage = New System.Windows.Forms.GroupBox()
        Me.chkDspItm = New System.Windows.Forms.CheckBox()
        Me.txtRefNo = New System.Windows.Forms.TextBox()
        Me.lblRefNo = New System.Windows.Forms.Label()
        Me.lblShipDate = New System.Windows.Forms.Label()
        Me.cmbPayTerm = New System.Windows.Forms.ComboBox()
        Me.lblHandlingType = New System.Windows.Forms.Label()
        Me.cmbHandlingType = New System.Windows.Forms.ComboBox()
        Me.cmbDN = New System.Windows.Forms.ComboBox()
        Me.lblShipmentId = New System.Windows.Forms.Label()
        Me.cmbDeliveryTime = New System.Windows.Forms.ComboBox()
        Me.lblDeliveryTime = New System.Windows.Forms.Label()
        Me.txtShipmentID = New System.Windows.Forms.TextBox()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.lblPayTerm = New System.Windows.Forms.Label()
        Me.lblDN = New System.Windows.Forms.Label()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark1 = New System.Windows.Forms.TextBox()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.cmbEmail = New System.Windows.Forms.ComboBox()
        Me.lblNotifyType = New System.Windows.Forms.Label()
        Me.cmbNotifyType = New System.Windows.Forms.ComboBox()
        Me.dtpShippingDate = New System.Windows.Forms.DateTimePicker()
        Me.grpShipment = New System.Windows.Forms.GroupBox()
        Me.grpItem = New System.Windows.Forms.GroupBox()
        Me.dgvItem = New System.Windows.Forms.DataGridView()
        Me.dgvItemCol01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol02 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol05 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol06 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol07 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol08 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvItemCol09 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PackageID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HideDtlID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.txtTotalValue = New System.Windows.Forms.TextBox()
        Me.btnDeleteItem = New System.Windows.Forms.Button()
        Me.txtTotalInvoice = New System.Windows.Forms.TextBox()
        Me.lblTotalInvoice = New System.Windows.Forms.Label()
        Me.lblTotalItem = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtConsigneeName = New System.Windows.Forms.TextBox()
        Me.lblConsigneeName = New System.Windows.Forms.Label()
        Me.txtConsigneePhone = New System.Windows.Forms.TextBox()
        Me.lblConsigneePhone = New System.Windows.Forms.Label()
        Me.txtConsigneeZip = New System.Windows.Forms.TextBox()
        Me.lblConsigneeZip = New System.Windows.Forms.Label()
        Me.txtConsigneeAdd1 = New System.Windows.Forms.TextBox()
        Me.txtConsigneeAdd2 = New System.Windows.Forms.TextBox()
        Me.txtConsigneeAdd3 = New System.Windows.Forms.TextBox()
        Me.txtConsigneeAdd4 = New System.Windows.Forms.TextBox()
        Me.txtConsigneeKanaName = New System.Windows.Forms.TextBox()
        Me.lblConsigneeKanaName = New System.Windows.Forms.Label()
        Me.lblConsigneeAddress = New System.Windows.Forms.Label()
        Me.lblConsigneeEmail = New System.Windows.Forms.Label()
        Me.txtConsigneeEmail = New System.Windows.Forms.TextBox()
        Me.grpConsignee = New System.Windows.Forms.GroupBox()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.grpBack = New System.Windows.Forms.GroupBox()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPackage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPackage.SuspendLayout()
        Me.grpShipment.SuspendLayout()
        Me.grpItem.SuspendLayout()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConsignee.SuspendLayout()
        Me.grpBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblShipperTitle
        '
        Me.lblShipperTitle.AutoSize = True
        Me.lblShipperTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipperTitle.ForeColor = System.Drawing.Color.Black
        Me.lblShipperTitle.Location = New System.Drawing.Point(119, 7)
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
        Me.lblShipper.Location = New System.Drawing.Point(120, 28)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(0, 17)
        Me.lblShipper.TabIndex = 59
        '
        'TextBox22
        '
        Me.TextBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox22.Location = New System.Drawing.Point(486, 757)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(122, 21)
        Me.TextBox22.TabIndex = 89
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Green
        Me.lblGreen.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreen.ForeColor = System.Drawing.Color.White
        Me.lblGreen.Location = New System.Drawing.Point(0, 49)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(1582, 12)
        Me.lblGreen.TabIndex = 3
        '
        'picYship
        '
        Me.picYship.Image = CType(resources.GetObject("picYship.Image"), System.Drawing.Image)
        Me.picYship.Location = New System.Drawing.Point(3, 2)
        Me.picYship.Name = "picYship"
        Me.picYship.Size = New System.Drawing.Size(112, 49)
        Me.picYship.TabIndex = 100
        Me.picYship.TabStop = False
        '
        'picCats
        '
        Me.picCats.Image = CType(resources.GetObject("picCats.Image"), System.Drawing.Image)
        Me.picCats.Location = New System.Drawing.Point(1269, -2)
        Me.picCats.Name = "picCats"
        Me.picCats.Size = New System.Drawing.Size(76, 47)
        Me.picCats.TabIndex = 99
        Me.picCats.TabStop = False
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1216, 23)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 5
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'lblWTUnit
        '
        Me.lblWTUnit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblWTUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWTUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWTUnit.ForeColor = System.Drawing.Color.Black
        Me.lblWTUnit.Location = New System.Drawing.Point(179, 119)
        Me.lblWTUnit.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblWTUnit.Name = "lblWTUnit"
        Me.lblWTUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWTUnit.Size = New System.Drawing.Size(99, 17)
        Me.lblWTUnit.TabIndex = 65
        Me.lblWTUnit.Text = "WEIGHT UNIT"
        '
        'lblTotalWT
        '
        Me.lblTotalWT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTotalWT.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalWT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalWT.ForeColor = System.Drawing.Color.Black
        Me.lblTotalWT.Location = New System.Drawing.Point(570, 119)
        Me.lblTotalWT.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalWT.Name = "lblTotalWT"
        Me.lblTotalWT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalWT.Size = New System.Drawing.Size(103, 15)
        Me.lblTotalWT.TabIndex = 96
        Me.lblTotalWT.Text = "TOTAL WEIGHT"
        '
        'lblTotalHC
        '
        Me.lblTotalHC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTotalHC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalHC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalHC.ForeColor = System.Drawing.Color.Black
        Me.lblTotalHC.Location = New System.Drawing.Point(821, 119)
        Me.lblTotalHC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalHC.Name = "lblTotalHC"
        Me.lblTotalHC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalHC.Size = New System.Drawing.Size(69, 19)
        Me.lblTotalHC.TabIndex = 74
        Me.lblTotalHC.Text = "TOTAL H/C"
        '
        'lblPkgNo
        '
        Me.lblPkgNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPkgNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPkgNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPkgNo.ForeColor = System.Drawing.Color.Black
        Me.lblPkgNo.Location = New System.Drawing.Point(396, 119)
        Me.lblPkgNo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPkgNo.Name = "lblPkgNo"
        Me.lblPkgNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPkgNo.Size = New System.Drawing.Size(84, 15)
        Me.lblPkgNo.TabIndex = 71
        Me.lblPkgNo.Text = "NO OF PKG"
        '
        'btnDeletePkg
        '
        Me.btnDeletePkg.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDeletePkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeletePkg.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnDeletePkg.ForeColor = System.Drawing.Color.White
        Me.btnDeletePkg.Location = New System.Drawing.Point(1030, 100)
        Me.btnDeletePkg.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDeletePkg.Name = "btnDeletePkg"
        Me.btnDeletePkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeletePkg.Size = New System.Drawing.Size(116, 28)
        Me.btnDeletePkg.TabIndex = 30
        Me.btnDeletePkg.Text = "DELETE"
        Me.btnDeletePkg.UseVisualStyleBackColor = False
        '
        'cmbWTUnit
        '
        Me.cmbWTUnit.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbWTUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWTUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbWTUnit.FormattingEnabled = True
        Me.cmbWTUnit.Items.AddRange(New Object() {"", "KGM", "LBS"})
        Me.cmbWTUnit.Location = New System.Drawing.Point(273, 117)
        Me.cmbWTUnit.Name = "cmbWTUnit"
        Me.cmbWTUnit.Size = New System.Drawing.Size(108, 23)
        Me.cmbWTUnit.TabIndex = 27
        '
        'btnEditPkg
        '
        Me.btnEditPkg.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnEditPkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditPkg.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnEditPkg.ForeColor = System.Drawing.Color.White
        Me.btnEditPkg.Location = New System.Drawing.Point(1030, 65)
        Me.btnEditPkg.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditPkg.Name = "btnEditPkg"
        Me.btnEditPkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditPkg.Size = New System.Drawing.Size(116, 28)
        Me.btnEditPkg.TabIndex = 29
        Me.btnEditPkg.Text = "EDIT"
        Me.btnEditPkg.UseVisualStyleBackColor = False
        '
        'btnAddPkg
        '
        Me.btnAddPkg.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnAddPkg.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddPkg.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnAddPkg.ForeColor = System.Drawing.Color.White
        Me.btnAddPkg.Location = New System.Drawing.Point(1030, 27)
        Me.btnAddPkg.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAddPkg.Name = "btnAddPkg"
        Me.btnAddPkg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddPkg.Size = New System.Drawing.Size(116, 28)
        Me.btnAddPkg.TabIndex = 28
        Me.btnAddPkg.Text = "ADD"
        Me.btnAddPkg.UseVisualStyleBackColor = False
        '
        'txtPkgNo
        '
        Me.txtPkgNo.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtPkgNo.Enabled = False
        Me.txtPkgNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPkgNo.Location = New System.Drawing.Point(476, 117)
        Me.txtPkgNo.Name = "txtPkgNo"
        Me.txtPkgNo.ReadOnly = True
        Me.txtPkgNo.Size = New System.Drawing.Size(66, 21)
        Me.txtPkgNo.TabIndex = 24
        Me.txtPkgNo.TabStop = False
        Me.txtPkgNo.Tag = "0"
        Me.txtPkgNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalWT
        '
        Me.txtTotalWT.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTotalWT.Enabled = False
        Me.txtTotalWT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalWT.Location = New System.Drawing.Point(670, 117)
        Me.txtTotalWT.Name = "txtTotalWT"
        Me.txtTotalWT.ReadOnly = True
        Me.txtTotalWT.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalWT.TabIndex = 25
        Me.txtTotalWT.TabStop = False
        Me.txtTotalWT.Tag = "1"
        Me.txtTotalWT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalHC
        '
        Me.txtTotalHC.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTotalHC.Enabled = False
        Me.txtTotalHC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalHC.Location = New System.Drawing.Point(897, 117)
        Me.txtTotalHC.Name = "txtTotalHC"
        Me.txtTotalHC.ReadOnly = True
        Me.txtTotalHC.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalHC.TabIndex = 26
        Me.txtTotalHC.TabStop = False
        Me.txtTotalHC.Tag = "2"
        Me.txtTotalHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvPackage
        '
        Me.dgvPackage.AllowUserToAddRows = False
        Me.dgvPackage.AllowUserToDeleteRows = False
        Me.dgvPackage.AllowUserToResizeRows = False
        Me.dgvPackage.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPackage.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvPackage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvPkgCol01, Me.dgvPkgCol02, Me.dgvPkgCol03, Me.dgvPkgCol04, Me.dgvPkgCol05, Me.dgvPkgCol06, Me.dgvPkgCol07, Me.dgvPkgCol08})
        Me.dgvPackage.Location = New System.Drawing.Point(15, 19)
        Me.dgvPackage.MultiSelect = False
        Me.dgvPackage.Name = "dgvPackage"
        Me.dgvPackage.ReadOnly = True
        Me.dgvPackage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPackage.Size = New System.Drawing.Size(990, 91)
        Me.dgvPackage.TabIndex = 128
        Me.dgvPackage.TabStop = False
        '
        'dgvPkgCol01
        '
        Me.dgvPkgCol01.HeaderText = "NO       "
        Me.dgvPkgCol01.Name = "dgvPkgCol01"
        Me.dgvPkgCol01.ReadOnly = True
        Me.dgvPkgCol01.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPkgCol01.Width = 70
        '
        'dgvPkgCol02
        '
        Me.dgvPkgCol02.HeaderText = "PACKAGE ID      "
        Me.dgvPkgCol02.Name = "dgvPkgCol02"
        Me.dgvPkgCol02.ReadOnly = True
        Me.dgvPkgCol02.Width = 118
        '
        'dgvPkgCol03
        '
        Me.dgvPkgCol03.HeaderText = "TRACKING NO.       "
        Me.dgvPkgCol03.Name = "dgvPkgCol03"
        Me.dgvPkgCol03.ReadOnly = True
        Me.dgvPkgCol03.Width = 134
        '
        'dgvPkgCol04
        '
        Me.dgvPkgCol04.HeaderText = "PACKAGE GWT    "
        Me.dgvPkgCol04.Name = "dgvPkgCol04"
        Me.dgvPkgCol04.ReadOnly = True
        Me.dgvPkgCol04.Width = 128
        '
        'dgvPkgCol05
        '
        Me.dgvPkgCol05.HeaderText = "PACKAGE VWT    "
        Me.dgvPkgCol05.Name = "dgvPkgCol05"
        Me.dgvPkgCol05.ReadOnly = True
        Me.dgvPkgCol05.Width = 128
        '
        'dgvPkgCol06
        '
        Me.dgvPkgCol06.HeaderText = "PRINT STATUS     "
        Me.dgvPkgCol06.Name = "dgvPkgCol06"
        Me.dgvPkgCol06.ReadOnly = True
        Me.dgvPkgCol06.Width = 128
        '
        'dgvPkgCol07
        '
        Me.dgvPkgCol07.HeaderText = "TRANSMIT STATUS     "
        Me.dgvPkgCol07.Name = "dgvPkgCol07"
        Me.dgvPkgCol07.ReadOnly = True
        Me.dgvPkgCol07.Width = 153
        '
        'dgvPkgCol08
        '
        Me.dgvPkgCol08.HeaderText = "H/C            "
        Me.dgvPkgCol08.Name = "dgvPkgCol08"
        Me.dgvPkgCol08.ReadOnly = True
        Me.dgvPkgCol08.Width = 87
        '
        'grpPackage
        '
        Me.grpPackage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpPackage.Controls.Add(Me.chkDspItm)
        Me.grpPackage.Controls.Add(Me.dgvPackage)
        Me.grpPackage.Controls.Add(Me.txtTotalHC)
        Me.grpPackage.Controls.Add(Me.txtTotalWT)
        Me.grpPackage.Controls.Add(Me.txtPkgNo)
        Me.grpPackage.Controls.Add(Me.btnAddPkg)
        Me.grpPackage.Controls.Add(Me.btnEditPkg)
        Me.grpPackage.Controls.Add(Me.cmbWTUnit)
        Me.grpPackage.Controls.Add(Me.btnDeletePkg)
        Me.grpPackage.Controls.Add(Me.lblPkgNo)
        Me.grpPackage.Controls.Add(Me.lblTotalHC)
        Me.grpPackage.Controls.Add(Me.lblTotalWT)
        Me.grpPackage.Controls.Add(Me.lblWTUnit)
        Me.grpPackage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpPackage.ForeColor = System.Drawing.Color.Black
        Me.grpPackage.Location = New System.Drawing.Point(40, 368)
        Me.grpPackage.Name = "grpPackage"
        Me.grpPackage.Size = New System.Drawing.Size(1170, 147)
        Me.grpPackage.TabIndex = 2
        Me.grpPackage.TabStop = False
        Me.grpPackage.Text = "PACKAGE INFORMATION"
        '
        'chkDspItm
        '
        Me.chkDspItm.AutoSize = True
        Me.chkDspItm.Checked = True
        Me.chkDspItm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDspItm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDspItm.Location = New System.Drawing.Point(19, 118)
        Me.chkDspItm.Name = "chkDspItm"
        Me.chkDspItm.Size = New System.Drawing.Size(143, 19)
        Me.chkDspItm.TabIndex = 129
        Me.chkDspItm.Text = "DISPLAY ALL ITEM(S)"
        Me.chkDspItm.UseVisualStyleBackColor = True
        '
        'txtRefNo
        '
        Me.txtRefNo.BackColor = System.Drawing.Color.White
        Me.txtRefNo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtRefNo.Location = New System.Drawing.Point(148, 19)
        Me.txtRefNo.MaxLength = 36
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(302, 21)
        Me.txtRefNo.TabIndex = 1
        Me.txtRefNo.Tag = "CM"
        '
        'lblRefNo
        '
        Me.lblRefNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRefNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefNo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblRefNo.ForeColor = System.Drawing.Color.Black
        Me.lblRefNo.Location = New System.Drawing.Point(24, 22)
        Me.lblRefNo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRefNo.Name = "lblRefNo"
        Me.lblRefNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefNo.Size = New System.Drawing.Size(106, 20)
        Me.lblRefNo.TabIndex = 63
        Me.lblRefNo.Text = "REFERENCE #"
        '
        'lblShipDate
        '
        Me.lblShipDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShipDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShipDate.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblShipDate.ForeColor = System.Drawing.Color.Black
        Me.lblShipDate.Location = New System.Drawing.Point(24, 48)
        Me.lblShipDate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShipDate.Name = "lblShipDate"
        Me.lblShipDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShipDate.Size = New System.Drawing.Size(89, 24)
        Me.lblShipDate.TabIndex = 67
        Me.lblShipDate.Text = "SHIP DATE"
        '
        'cmbPayTerm
        '
        Me.cmbPayTerm.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbPayTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayTerm.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbPayTerm.FormattingEnabled = True
        Me.cmbPayTerm.Items.AddRange(New Object() {"", "1: All Collect", "2: Duties Collect", "3: All Prepaid", "4: Item Prepaid", "5: Freight Collect", "6: Third Party Billing", "7: Item Collect", "C: Item Duties Collect"})
        Me.cmbPayTerm.Location = New System.Drawing.Point(148, 140)
        Me.cmbPayTerm.Name = "cmbPayTerm"
        Me.cmbPayTerm.Size = New System.Drawing.Size(205, 23)
        Me.cmbPayTerm.TabIndex = 7
        '
        'lblHandlingType
        '
        Me.lblHandlingType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblHandlingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHandlingType.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblHandlingType.ForeColor = System.Drawing.Color.Black
        Me.lblHandlingType.Location = New System.Drawing.Point(340, 48)
        Me.lblHandlingType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHandlingType.Name = "lblHandlingType"
        Me.lblHandlingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandlingType.Size = New System.Drawing.Size(117, 26)
        Me.lblHandlingType.TabIndex = 68
        Me.lblHandlingType.Text = "HANDLING TYPE"
        '
        'cmbHandlingType
        '
        Me.cmbHandlingType.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbHandlingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandlingType.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbHandlingType.FormattingEnabled = True
        Me.cmbHandlingType.Items.AddRange(New Object() {"", "MailOrder", "Other"})
        Me.cmbHandlingType.Location = New System.Drawing.Point(468, 47)
        Me.cmbHandlingType.Name = "cmbHandlingType"
        Me.cmbHandlingType.Size = New System.Drawing.Size(147, 23)
        Me.cmbHandlingType.TabIndex = 3
        '
        'cmbDN
        '
        Me.cmbDN.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbDN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDN.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbDN.FormattingEnabled = True
        Me.cmbDN.Items.AddRange(New Object() {"", "Non Document", "Document"})
        Me.cmbDN.Location = New System.Drawing.Point(148, 173)
        Me.cmbDN.Name = "cmbDN"
        Me.cmbDN.Size = New System.Drawing.Size(206, 23)
        Me.cmbDN.TabIndex = 8
        '
        'lblShipmentId
        '
        Me.lblShipmentId.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShipmentId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShipmentId.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblShipmentId.ForeColor = System.Drawing.Color.Black
        Me.lblShipmentId.Location = New System.Drawing.Point(24, 78)
        Me.lblShipmentId.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblShipmentId.Name = "lblShipmentId"
        Me.lblShipmentId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShipmentId.Size = New System.Drawing.Size(139, 24)
        Me.lblShipmentId.TabIndex = 69
        Me.lblShipmentId.Text = "SHIPMENT ID"
        '
        'cmbDeliveryTime
        '
        Me.cmbDeliveryTime.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbDeliveryTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeliveryTime.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbDeliveryTime.FormattingEnabled = True
        Me.cmbDeliveryTime.Items.AddRange(New Object() {"ANY TIME", "AM(8-12)", "14-16", "16-18", "18-20", "19-21"})
        Me.cmbDeliveryTime.Location = New System.Drawing.Point(148, 108)
        Me.cmbDeliveryTime.Name = "cmbDeliveryTime"
        Me.cmbDeliveryTime.Size = New System.Drawing.Size(169, 23)
        Me.cmbDeliveryTime.TabIndex = 5
        '
        'lblDeliveryTime
        '
        Me.lblDeliveryTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDeliveryTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDeliveryTime.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblDeliveryTime.ForeColor = System.Drawing.Color.Black
        Me.lblDeliveryTime.Location = New System.Drawing.Point(25, 110)
        Me.lblDeliveryTime.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDeliveryTime.Name = "lblDeliveryTime"
        Me.lblDeliveryTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeliveryTime.Size = New System.Drawing.Size(110, 24)
        Me.lblDeliveryTime.TabIndex = 78
        Me.lblDeliveryTime.Text = "DELIVERY TIME"
        '
        'txtShipmentID
        '
        Me.txtShipmentID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtShipmentID.Enabled = False
        Me.txtShipmentID.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtShipmentID.Location = New System.Drawing.Point(148, 78)
        Me.txtShipmentID.Name = "txtShipmentID"
        Me.txtShipmentID.ReadOnly = True
        Me.txtShipmentID.Size = New System.Drawing.Size(300, 21)
        Me.txtShipmentID.TabIndex = 4
        Me.txtShipmentID.Tag = "C"
        '
        'lblCurrency
        '
        Me.lblCurrency.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrency.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblCurrency.ForeColor = System.Drawing.Color.Black
        Me.lblCurrency.Location = New System.Drawing.Point(340, 111)
        Me.lblCurrency.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrency.Size = New System.Drawing.Size(90, 24)
        Me.lblCurrency.TabIndex = 81
        Me.lblCurrency.Text = "CURRENCY"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(468, 107)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(144, 23)
        Me.cmbCurrency.TabIndex = 6
        '
        'lblPayTerm
        '
        Me.lblPayTerm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPayTerm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPayTerm.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblPayTerm.ForeColor = System.Drawing.Color.Black
        Me.lblPayTerm.Location = New System.Drawing.Point(24, 144)
        Me.lblPayTerm.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPayTerm.Name = "lblPayTerm"
        Me.lblPayTerm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPayTerm.Size = New System.Drawing.Size(106, 20)
        Me.lblPayTerm.TabIndex = 83
        Me.lblPayTerm.Text = "PAY TERM"
        '
        'lblDN
        '
        Me.lblDN.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDN.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblDN.ForeColor = System.Drawing.Color.Black
        Me.lblDN.Location = New System.Drawing.Point(25, 177)
        Me.lblDN.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDN.Name = "lblDN"
        Me.lblDN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDN.Size = New System.Drawing.Size(77, 20)
        Me.lblDN.TabIndex = 89
        Me.lblDN.Text = "D/N"
        '
        'lblRemark
        '
        Me.lblRemark.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemark.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblRemark.ForeColor = System.Drawing.Color.Black
        Me.lblRemark.Location = New System.Drawing.Point(25, 211)
        Me.lblRemark.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemark.Size = New System.Drawing.Size(75, 24)
        Me.lblRemark.TabIndex = 90
        Me.lblRemark.Text = "REMARK"
        '
        'txtRemark1
        '
        Me.txtRemark1.BackColor = System.Drawing.Color.White
        Me.txtRemark1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtRemark1.Location = New System.Drawing.Point(148, 206)
        Me.txtRemark1.MaxLength = 35
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.Size = New System.Drawing.Size(300, 21)
        Me.txtRemark1.TabIndex = 9
        Me.txtRemark1.Tag = "C"
        '
        'txtRemark2
        '
        Me.txtRemark2.BackColor = System.Drawing.Color.White
        Me.txtRemark2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtRemark2.Location = New System.Drawing.Point(148, 236)
        Me.txtRemark2.MaxLength = 35
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(300, 21)
        Me.txtRemark2.TabIndex = 10
        Me.txtRemark2.Tag = "C"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.Location = New System.Drawing.Point(25, 269)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmail.Size = New System.Drawing.Size(69, 24)
        Me.lblEmail.TabIndex = 93
        Me.lblEmail.Text = "EMAIL"
        '
        'cmbEmail
        '
        Me.cmbEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmail.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEmail.FormattingEnabled = True
        Me.cmbEmail.Items.AddRange(New Object() {"", "0: Not Necessary", "1: Necessary"})
        Me.cmbEmail.Location = New System.Drawing.Point(148, 266)
        Me.cmbEmail.Name = "cmbEmail"
        Me.cmbEmail.Size = New System.Drawing.Size(169, 23)
        Me.cmbEmail.TabIndex = 11
        '
        'lblNotifyType
        '
        Me.lblNotifyType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNotifyType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotifyType.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblNotifyType.ForeColor = System.Drawing.Color.Black
        Me.lblNotifyType.Location = New System.Drawing.Point(340, 270)
        Me.lblNotifyType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNotifyType.Name = "lblNotifyType"
        Me.lblNotifyType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNotifyType.Size = New System.Drawing.Size(97, 24)
        Me.lblNotifyType.TabIndex = 95
        Me.lblNotifyType.Text = "NOTIFY TYPE"
        '
        'cmbNotifyType
        '
        Me.cmbNotifyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNotifyType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNotifyType.FormattingEnabled = True
        Me.cmbNotifyType.Items.AddRange(New Object() {"", "PC", "Mobile"})
        Me.cmbNotifyType.Location = New System.Drawing.Point(468, 266)
        Me.cmbNotifyType.Name = "cmbNotifyType"
        Me.cmbNotifyType.Size = New System.Drawing.Size(147, 23)
        Me.cmbNotifyType.TabIndex = 12
        '
        'dtpShippingDate
        '
        Me.dtpShippingDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpShippingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShippingDate.Location = New System.Drawing.Point(149, 47)
        Me.dtpShippingDate.Name = "dtpShippingDate"
        Me.dtpShippingDate.Size = New System.Drawing.Size(173, 23)
        Me.dtpShippingDate.TabIndex = 2
        '
        'grpShipment
        '
        Me.grpShipment.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpShipment.Controls.Add(Me.dtpShippingDate)
        Me.grpShipment.Controls.Add(Me.cmbNotifyType)
        Me.grpShipment.Controls.Add(Me.lblNotifyType)
        Me.grpShipment.Controls.Add(Me.cmbEmail)
        Me.grpShipment.Controls.Add(Me.lblEmail)
        Me.grpShipment.Controls.Add(Me.txtRemark2)
        Me.grpShipment.Controls.Add(Me.txtRemark1)
        Me.grpShipment.Controls.Add(Me.lblRemark)
        Me.grpShipment.Controls.Add(Me.lblDN)
        Me.grpShipment.Controls.Add(Me.lblPayTerm)
        Me.grpShipment.Controls.Add(Me.cmbCurrency)
        Me.grpShipment.Controls.Add(Me.lblCurrency)
        Me.grpShipment.Controls.Add(Me.txtShipmentID)
        Me.grpShipment.Controls.Add(Me.lblDeliveryTime)
        Me.grpShipment.Controls.Add(Me.cmbDeliveryTime)
        Me.grpShipment.Controls.Add(Me.lblShipmentId)
        Me.grpShipment.Controls.Add(Me.cmbDN)
        Me.grpShipment.Controls.Add(Me.cmbHandlingType)
        Me.grpShipment.Controls.Add(Me.lblHandlingType)
        Me.grpShipment.Controls.Add(Me.cmbPayTerm)
        Me.grpShipment.Controls.Add(Me.lblShipDate)
        Me.grpShipment.Controls.Add(Me.lblRefNo)
        Me.grpShipment.Controls.Add(Me.txtRefNo)
        Me.grpShipment.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpShipment.ForeColor = System.Drawing.Color.Black
        Me.grpShipment.Location = New System.Drawing.Point(39, 66)
        Me.grpShipment.Name = "grpShipment"
        Me.grpShipment.Size = New System.Drawing.Size(650, 300)
        Me.grpShipment.TabIndex = 0
        Me.grpShipment.TabStop = False
        Me.grpShipment.Text = "SHIPMENT INFORMATION"
        '
        'grpItem
        '
        Me.grpItem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpItem.Controls.Add(Me.dgvItem)
        Me.grpItem.Controls.Add(Me.btnAddItem)
        Me.grpItem.Controls.Add(Me.btnEditItem)
        Me.grpItem.Controls.Add(Me.txtTotalValue)
        Me.grpItem.Controls.Add(Me.btnDeleteItem)
        Me.grpItem.Controls.Add(Me.txtTotalInvoice)
        Me.grpItem.Controls.Add(Me.lblTotalInvoice)
        Me.grpItem.Controls.Add(Me.lblTotalItem)
        Me.grpItem.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpItem.ForeColor = System.Drawing.Color.Black
        Me.grpItem.Location = New System.Drawing.Point(42, 521)
        Me.grpItem.Name = "grpItem"
        Me.grpItem.Size = New System.Drawing.Size(1170, 165)
        Me.grpItem.TabIndex = 3
        Me.grpItem.TabStop = False
        Me.grpItem.Text = "ITEM INFORMATION"
        '
        'dgvItem
        '
        Me.dgvItem.AllowUserToAddRows = False
        Me.dgvItem.AllowUserToDeleteRows = False
        Me.dgvItem.AllowUserToResizeRows = False
        Me.dgvItem.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvItemCol01, Me.dgvItemCol02, Me.dgvItemCol03, Me.dgvItemCol04, Me.dgvItemCol05, Me.dgvItemCol06, Me.dgvItemCol07, Me.dgvItemCol08, Me.dgvItemCol09, Me.PackageID, Me.HideDtlID})
        Me.dgvItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvItem.Location = New System.Drawing.Point(15, 18)
        Me.dgvItem.MultiSelect = False
        Me.dgvItem.Name = "dgvItem"
        Me.dgvItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItem.Size = New System.Drawing.Size(990, 112)
        Me.dgvItem.TabIndex = 130
        Me.dgvItem.TabStop = False
        '
        'dgvItemCol01
        '
        Me.dgvItemCol01.FillWeight = 60.0!
        Me.dgvItemCol01.HeaderText = "NO          "
        Me.dgvItemCol01.Name = "dgvItemCol01"
        Me.dgvItemCol01.ReadOnly = True
        Me.dgvItemCol01.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvItemCol01.Width = 60
        '
        'dgvItemCol02
        '
        Me.dgvItemCol02.HeaderText = "ITEM CODE          "
        Me.dgvItemCol02.Name = "dgvItemCol02"
        Me.dgvItemCol02.ReadOnly = True
        Me.dgvItemCol02.Width = 124
        '
        'dgvItemCol03
        '
        Me.dgvItemCol03.HeaderText = "ITEM NAME          "
        Me.dgvItemCol03.Name = "dgvItemCol03"
        Me.dgvItemCol03.ReadOnly = True
        Me.dgvItemCol03.Width = 125
        '
        'dgvItemCol04
        '
        Me.dgvItemCol04.HeaderText = "ITEM VALUE          "
        Me.dgvItemCol04.Name = "dgvItemCol04"
        Me.dgvItemCol04.ReadOnly = True
        Me.dgvItemCol04.Width = 129
        '
        'dgvItemCol05
        '
        Me.dgvItemCol05.FillWeight = 130.0!
        Me.dgvItemCol05.HeaderText = "UNIT MEASURE          "
        Me.dgvItemCol05.Name = "dgvItemCol05"
        Me.dgvItemCol05.ReadOnly = True
        Me.dgvItemCol05.Width = 130
        '
        'dgvItemCol06
        '
        Me.dgvItemCol06.FillWeight = 70.0!
        Me.dgvItemCol06.HeaderText = "PCS          "
        Me.dgvItemCol06.Name = "dgvItemCol06"
        Me.dgvItemCol06.ReadOnly = True
        Me.dgvItemCol06.Width = 70
        '
        'dgvItemCol07
        '
        Me.dgvItemCol07.HeaderText = "TOTAL VALUE               "
        Me.dgvItemCol07.Name = "dgvItemCol07"
        Me.dgvItemCol07.ReadOnly = True
        Me.dgvItemCol07.Width = 120
        '
        'dgvItemCol08
        '
        Me.dgvItemCol08.FillWeight = 70.0!
        Me.dgvItemCol08.HeaderText = "ORIGIN          "
        Me.dgvItemCol08.Name = "dgvItemCol08"
        Me.dgvItemCol08.ReadOnly = True
        Me.dgvItemCol08.Width = 90
        '
        'dgvItemCol09
        '
        Me.dgvItemCol09.HeaderText = "HidePkgID"
        Me.dgvItemCol09.Name = "dgvItemCol09"
        Me.dgvItemCol09.Visible = False
        Me.dgvItemCol09.Width = 90
        '
        'PackageID
        '
        Me.PackageID.HeaderText = "PACKAGE ID"
        Me.PackageID.Name = "PackageID"
        Me.PackageID.ReadOnly = True
        Me.PackageID.Width = 96
        '
        'HideDtlID
        '
        Me.HideDtlID.HeaderText = "DetailID"
        Me.HideDtlID.Name = "HideDtlID"
        Me.HideDtlID.Visible = False
        Me.HideDtlID.Width = 75
        '
        'btnAddItem
        '
        Me.btnAddItem.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnAddItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddItem.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnAddItem.ForeColor = System.Drawing.Color.White
        Me.btnAddItem.Location = New System.Drawing.Point(1030, 28)
        Me.btnAddItem.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddItem.Size = New System.Drawing.Size(116, 28)
        Me.btnAddItem.TabIndex = 34
        Me.btnAddItem.Text = "ADD"
        Me.btnAddItem.UseVisualStyleBackColor = False
        '
        'btnEditItem
        '
        Me.btnEditItem.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnEditItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditItem.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnEditItem.ForeColor = System.Drawing.Color.White
        Me.btnEditItem.Location = New System.Drawing.Point(1030, 65)
        Me.btnEditItem.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditItem.Size = New System.Drawing.Size(116, 28)
        Me.btnEditItem.TabIndex = 35
        Me.btnEditItem.Text = "EDIT"
        Me.btnEditItem.UseVisualStyleBackColor = False
        '
        'txtTotalValue
        '
        Me.txtTotalValue.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTotalValue.Enabled = False
        Me.txtTotalValue.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtTotalValue.Location = New System.Drawing.Point(668, 136)
        Me.txtTotalValue.Name = "txtTotalValue"
        Me.txtTotalValue.ReadOnly = True
        Me.txtTotalValue.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalValue.TabIndex = 30
        Me.txtTotalValue.TabStop = False
        Me.txtTotalValue.Tag = "2"
        Me.txtTotalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDeleteItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteItem.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnDeleteItem.ForeColor = System.Drawing.Color.White
        Me.btnDeleteItem.Location = New System.Drawing.Point(1030, 101)
        Me.btnDeleteItem.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteItem.Size = New System.Drawing.Size(116, 28)
        Me.btnDeleteItem.TabIndex = 36
        Me.btnDeleteItem.Text = "DELETE"
        Me.btnDeleteItem.UseVisualStyleBackColor = False
        '
        'txtTotalInvoice
        '
        Me.txtTotalInvoice.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTotalInvoice.Enabled = False
        Me.txtTotalInvoice.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtTotalInvoice.Location = New System.Drawing.Point(895, 136)
        Me.txtTotalInvoice.Name = "txtTotalInvoice"
        Me.txtTotalInvoice.ReadOnly = True
        Me.txtTotalInvoice.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalInvoice.TabIndex = 31
        Me.txtTotalInvoice.TabStop = False
        Me.txtTotalInvoice.Tag = "2"
        Me.txtTotalInvoice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalInvoice
        '
        Me.lblTotalInvoice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTotalInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalInvoice.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblTotalInvoice.ForeColor = System.Drawing.Color.Black
        Me.lblTotalInvoice.Location = New System.Drawing.Point(793, 139)
        Me.lblTotalInvoice.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalInvoice.Name = "lblTotalInvoice"
        Me.lblTotalInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalInvoice.Size = New System.Drawing.Size(97, 18)
        Me.lblTotalInvoice.TabIndex = 94
        Me.lblTotalInvoice.Text = "INVOICE TOTAL"
        '
        'lblTotalItem
        '
        Me.lblTotalItem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTotalItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalItem.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblTotalItem.ForeColor = System.Drawing.Color.Black
        Me.lblTotalItem.Location = New System.Drawing.Point(583, 139)
        Me.lblTotalItem.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalItem.Name = "lblTotalItem"
        Me.lblTotalItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalItem.Size = New System.Drawing.Size(90, 15)
        Me.lblTotalItem.TabIndex = 92
        Me.lblTotalItem.Text = "ITEM TOTAL"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSearch.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Location = New System.Drawing.Point(437, 20)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSearch.Size = New System.Drawing.Size(115, 28)
        Me.btnSearch.TabIndex = 16
        Me.btnSearch.Text = "SEARCH"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtConsigneeName
        '
        Me.txtConsigneeName.BackColor = System.Drawing.Color.White
        Me.txtConsigneeName.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeName.Location = New System.Drawing.Point(122, 23)
        Me.txtConsigneeName.MaxLength = 60
        Me.txtConsigneeName.Name = "txtConsigneeName"
        Me.txtConsigneeName.Size = New System.Drawing.Size(275, 21)
        Me.txtConsigneeName.TabIndex = 15
        Me.txtConsigneeName.Tag = "CM"
        '
        'lblConsigneeName
        '
        Me.lblConsigneeName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneeName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsigneeName.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblConsigneeName.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneeName.Location = New System.Drawing.Point(25, 25)
        Me.lblConsigneeName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConsigneeName.Name = "lblConsigneeName"
        Me.lblConsigneeName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsigneeName.Size = New System.Drawing.Size(68, 20)
        Me.lblConsigneeName.TabIndex = 0
        Me.lblConsigneeName.Text = "NAME"
        '
        'txtConsigneePhone
        '
        Me.txtConsigneePhone.BackColor = System.Drawing.Color.White
        Me.txtConsigneePhone.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneePhone.Location = New System.Drawing.Point(122, 56)
        Me.txtConsigneePhone.MaxLength = 14
        Me.txtConsigneePhone.Name = "txtConsigneePhone"
        Me.txtConsigneePhone.Size = New System.Drawing.Size(143, 21)
        Me.txtConsigneePhone.TabIndex = 17
        Me.txtConsigneePhone.Tag = "CM"
        '
        'lblConsigneePhone
        '
        Me.lblConsigneePhone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneePhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsigneePhone.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblConsigneePhone.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneePhone.Location = New System.Drawing.Point(25, 59)
        Me.lblConsigneePhone.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConsigneePhone.Name = "lblConsigneePhone"
        Me.lblConsigneePhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsigneePhone.Size = New System.Drawing.Size(74, 20)
        Me.lblConsigneePhone.TabIndex = 69
        Me.lblConsigneePhone.Text = "PHONE"
        '
        'txtConsigneeZip
        '
        Me.txtConsigneeZip.BackColor = System.Drawing.Color.White
        Me.txtConsigneeZip.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeZip.Location = New System.Drawing.Point(411, 57)
        Me.txtConsigneeZip.MaxLength = 7
        Me.txtConsigneeZip.Name = "txtConsigneeZip"
        Me.txtConsigneeZip.Size = New System.Drawing.Size(143, 21)
        Me.txtConsigneeZip.TabIndex = 18
        '
        'lblConsigneeZip
        '
        Me.lblConsigneeZip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneeZip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsigneeZip.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblConsigneeZip.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneeZip.Location = New System.Drawing.Point(289, 58)
        Me.lblConsigneeZip.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConsigneeZip.Name = "lblConsigneeZip"
        Me.lblConsigneeZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsigneeZip.Size = New System.Drawing.Size(108, 20)
        Me.lblConsigneeZip.TabIndex = 71
        Me.lblConsigneeZip.Text = "POSTAL CODE"
        '
        'txtConsigneeAdd1
        '
        Me.txtConsigneeAdd1.BackColor = System.Drawing.Color.White
        Me.txtConsigneeAdd1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeAdd1.Location = New System.Drawing.Point(122, 90)
        Me.txtConsigneeAdd1.MaxLength = 35
        Me.txtConsigneeAdd1.Name = "txtConsigneeAdd1"
        Me.txtConsigneeAdd1.Size = New System.Drawing.Size(432, 21)
        Me.txtConsigneeAdd1.TabIndex = 19
        Me.txtConsigneeAdd1.Tag = "CM"
        '
        'txtConsigneeAdd2
        '
        Me.txtConsigneeAdd2.BackColor = System.Drawing.Color.White
        Me.txtConsigneeAdd2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeAdd2.Location = New System.Drawing.Point(123, 123)
        Me.txtConsigneeAdd2.MaxLength = 35
        Me.txtConsigneeAdd2.Name = "txtConsigneeAdd2"
        Me.txtConsigneeAdd2.Size = New System.Drawing.Size(432, 21)
        Me.txtConsigneeAdd2.TabIndex = 20
        Me.txtConsigneeAdd2.Tag = "CM"
        '
        'txtConsigneeAdd3
        '
        Me.txtConsigneeAdd3.BackColor = System.Drawing.Color.White
        Me.txtConsigneeAdd3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeAdd3.Location = New System.Drawing.Point(122, 155)
        Me.txtConsigneeAdd3.MaxLength = 35
        Me.txtConsigneeAdd3.Name = "txtConsigneeAdd3"
        Me.txtConsigneeAdd3.Size = New System.Drawing.Size(432, 21)
        Me.txtConsigneeAdd3.TabIndex = 21
        Me.txtConsigneeAdd3.Tag = "C"
        '
        'txtConsigneeAdd4
        '
        Me.txtConsigneeAdd4.BackColor = System.Drawing.Color.White
        Me.txtConsigneeAdd4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeAdd4.Location = New System.Drawing.Point(122, 186)
        Me.txtConsigneeAdd4.MaxLength = 35
        Me.txtConsigneeAdd4.Name = "txtConsigneeAdd4"
        Me.txtConsigneeAdd4.Size = New System.Drawing.Size(432, 21)
        Me.txtConsigneeAdd4.TabIndex = 22
        Me.txtConsigneeAdd4.Tag = "C"
        '
        'txtConsigneeKanaName
        '
        Me.txtConsigneeKanaName.BackColor = System.Drawing.Color.White
        Me.txtConsigneeKanaName.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeKanaName.Location = New System.Drawing.Point(120, 251)
        Me.txtConsigneeKanaName.MaxLength = 60
        Me.txtConsigneeKanaName.Name = "txtConsigneeKanaName"
        Me.txtConsigneeKanaName.Size = New System.Drawing.Size(432, 21)
        Me.txtConsigneeKanaName.TabIndex = 24
        Me.txtConsigneeKanaName.Tag = "JM"
        '
        'lblConsigneeKanaName
        '
        Me.lblConsigneeKanaName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneeKanaName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsigneeKanaName.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblConsigneeKanaName.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneeKanaName.Location = New System.Drawing.Point(26, 254)
        Me.lblConsigneeKanaName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConsigneeKanaName.Name = "lblConsigneeKanaName"
        Me.lblConsigneeKanaName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsigneeKanaName.Size = New System.Drawing.Size(92, 20)
        Me.lblConsigneeKanaName.TabIndex = 77
        Me.lblConsigneeKanaName.Text = "KATAKANA"
        '
        'lblConsigneeAddress
        '
        Me.lblConsigneeAddress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneeAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsigneeAddress.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblConsigneeAddress.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneeAddress.Location = New System.Drawing.Point(25, 95)
        Me.lblConsigneeAddress.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConsigneeAddress.Name = "lblConsigneeAddress"
        Me.lblConsigneeAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsigneeAddress.Size = New System.Drawing.Size(88, 20)
        Me.lblConsigneeAddress.TabIndex = 78
        Me.lblConsigneeAddress.Text = "ADDRESS"
        '
        'lblConsigneeEmail
        '
        Me.lblConsigneeEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneeEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsigneeEmail.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblConsigneeEmail.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneeEmail.Location = New System.Drawing.Point(27, 222)
        Me.lblConsigneeEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConsigneeEmail.Name = "lblConsigneeEmail"
        Me.lblConsigneeEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsigneeEmail.Size = New System.Drawing.Size(61, 20)
        Me.lblConsigneeEmail.TabIndex = 79
        Me.lblConsigneeEmail.Text = "EMAIL"
        '
        'txtConsigneeEmail
        '
        Me.txtConsigneeEmail.BackColor = System.Drawing.Color.White
        Me.txtConsigneeEmail.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtConsigneeEmail.Location = New System.Drawing.Point(123, 218)
        Me.txtConsigneeEmail.MaxLength = 60
        Me.txtConsigneeEmail.Name = "txtConsigneeEmail"
        Me.txtConsigneeEmail.Size = New System.Drawing.Size(432, 21)
        Me.txtConsigneeEmail.TabIndex = 23
        Me.txtConsigneeEmail.Tag = ""
        '
        'grpConsignee
        '
        Me.grpConsignee.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpConsignee.Controls.Add(Me.txtConsigneeEmail)
        Me.grpConsignee.Controls.Add(Me.lblConsigneeEmail)
        Me.grpConsignee.Controls.Add(Me.lblConsigneeAddress)
        Me.grpConsignee.Controls.Add(Me.lblConsigneeKanaName)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeKanaName)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeAdd4)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeAdd3)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeAdd2)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeAdd1)
        Me.grpConsignee.Controls.Add(Me.lblConsigneeZip)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeZip)
        Me.grpConsignee.Controls.Add(Me.lblConsigneePhone)
        Me.grpConsignee.Controls.Add(Me.txtConsigneePhone)
        Me.grpConsignee.Controls.Add(Me.lblConsigneeName)
        Me.grpConsignee.Controls.Add(Me.txtConsigneeName)
        Me.grpConsignee.Controls.Add(Me.btnSearch)
        Me.grpConsignee.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpConsignee.ForeColor = System.Drawing.Color.Black
        Me.grpConsignee.Location = New System.Drawing.Point(710, 66)
        Me.grpConsignee.Name = "grpConsignee"
        Me.grpConsignee.Size = New System.Drawing.Size(590, 290)
        Me.grpConsignee.TabIndex = 1
        Me.grpConsignee.TabStop = False
        Me.grpConsignee.Text = "SHIP TO"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1227, 561)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(116, 28)
        Me.btnBack.TabIndex = 38
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(1227, 518)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(116, 28)
        Me.btnSave.TabIndex = 37
        Me.btnSave.Text = "SAVE"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Location = New System.Drawing.Point(1229, 590)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(115, 49)
        Me.txtNote.TabIndex = 39
        Me.txtNote.TabStop = False
        Me.txtNote.Text = "If you press ""BACK"" before saving, data will be lost."
        '
        'grpBack
        '
        Me.grpBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBack.Controls.Add(Me.txtNote)
        Me.grpBack.Controls.Add(Me.btnSave)
        Me.grpBack.Controls.Add(Me.btnBack)
        Me.grpBack.Location = New System.Drawing.Point(-5, 48)
        Me.grpBack.Name = "grpBack"
        Me.grpBack.Size = New System.Drawing.Size(1361, 720)
        Me.grpBack.TabIndex = 4
        Me.grpBack.TabStop = False
        '
        'frmShipmentInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.grpItem)
        Me.Controls.Add(Me.grpConsignee)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.llbMenuLink)
        Me.Controls.Add(Me.picYship)
        Me.Controls.Add(Me.picCats)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.grpPackage)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblShipperTitle)
        Me.Controls.Add(Me.grpShipment)
        Me.Controls.Add(Me.grpBack)
        Me.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmShipmentInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "S/I DATA EDIT"
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPackage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPackage.ResumeLayout(False)
        Me.grpPackage.PerformLayout()
        Me.grpShipment.ResumeLayout(False)
        Me.grpShipment.PerformLayout()
        Me.grpItem.ResumeLayout(False)
        Me.grpItem.PerformLayout()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConsignee.ResumeLayout(False)
        Me.grpConsignee.PerformLayout()
        Me.grpBack.ResumeLayout(False)
        Me.grpBack.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
