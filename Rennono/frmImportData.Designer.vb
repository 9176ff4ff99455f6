Partial Class frmImportData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportData))
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.lblPattern = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.LayoutDataSet = New System.Data.DataSet()
        Me.LayoutItem = New System.Data.DataTable()
        Me.grpBack = New System.Windows.Forms.GroupBox()
        Me.GrpMapping = New System.Windows.Forms.GroupBox()
        Me.btnOutPutPattern = New System.Windows.Forms.Button()
        Me.btnImportPattern = New System.Windows.Forms.Button()
        Me.dtpShippingDate = New System.Windows.Forms.DateTimePicker()
        Me.nudStartLine = New System.Windows.Forms.NumericUpDown()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lbeLine = New System.Windows.Forms.Label()
        Me.lblStartLine = New System.Windows.Forms.Label()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.picYship = New System.Windows.Forms.PictureBox()
        Me.picCats = New System.Windows.Forms.PictureBox()
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.dgvInputData = New System.Windows.Forms.DataGridView()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnFix = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.dgvLayout = New System.Windows.Forms.DataGridView()
        Me.grpBottom = New System.Windows.Forms.GroupBox()
        Me.GbProgress = New System.Windows.Forms.GroupBox()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.lblImporting = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.btnDeletePattern = New System.Windows.Forms.Button()
        Me.cmbPattern = New System.Windows.Forms.ComboBox()
        CType(Me.LayoutDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBack.SuspendLayout()
        Me.GrpMapping.SuspendLayout()
        CType(Me.nudStartLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInputData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBottom.SuspendLayout()
        Me.GbProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Green
        Me.lblGreen.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreen.ForeColor = System.Drawing.Color.White
        Me.lblGreen.Location = New System.Drawing.Point(0, 50)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(1582, 13)
        Me.lblGreen.TabIndex = 109
        '
        'lblPattern
        '
        Me.lblPattern.AutoSize = True
        Me.lblPattern.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPattern.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPattern.ForeColor = System.Drawing.Color.Black
        Me.lblPattern.Location = New System.Drawing.Point(55, 35)
        Me.lblPattern.Name = "lblPattern"
        Me.lblPattern.Size = New System.Drawing.Size(113, 16)
        Me.lblPattern.TabIndex = 113
        Me.lblPattern.Text = "INPUT PATTERN"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblType.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblType.ForeColor = System.Drawing.Color.Black
        Me.lblType.Location = New System.Drawing.Point(55, 80)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(87, 16)
        Me.lblType.TabIndex = 114
        Me.lblType.Text = "INPUT TYPE"
        '
        'LayoutDataSet
        '
        Me.LayoutDataSet.DataSetName = "LayoutDataSet"
        Me.LayoutDataSet.Tables.AddRange(New System.Data.DataTable() {Me.LayoutItem})
        '
        'LayoutItem
        '
        Me.LayoutItem.TableName = "LayoutItem"
        '
        'grpBack
        '
        Me.grpBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBack.Controls.Add(Me.GrpMapping)
        Me.grpBack.Controls.Add(Me.dtpShippingDate)
        Me.grpBack.Controls.Add(Me.nudStartLine)
        Me.grpBack.Controls.Add(Me.lblNote)
        Me.grpBack.Controls.Add(Me.lblDate)
        Me.grpBack.Controls.Add(Me.lbeLine)
        Me.grpBack.Controls.Add(Me.lblStartLine)
        Me.grpBack.Controls.Add(Me.btnSelect)
        Me.grpBack.Controls.Add(Me.txtFile)
        Me.grpBack.Controls.Add(Me.lblFile)
        Me.grpBack.Controls.Add(Me.cmbType)
        Me.grpBack.Controls.Add(Me.lblType)
        Me.grpBack.Controls.Add(Me.lblPattern)
        Me.grpBack.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBack.ForeColor = System.Drawing.Color.Black
        Me.grpBack.Location = New System.Drawing.Point(-5, 54)
        Me.grpBack.Name = "grpBack"
        Me.grpBack.Size = New System.Drawing.Size(1366, 258)
        Me.grpBack.TabIndex = 1
        Me.grpBack.TabStop = False
        '
        'GrpMapping
        '
        Me.GrpMapping.Controls.Add(Me.cmbPattern)
        Me.GrpMapping.Controls.Add(Me.btnDeletePattern)
        Me.GrpMapping.Controls.Add(Me.btnOutPutPattern)
        Me.GrpMapping.Controls.Add(Me.btnImportPattern)
        Me.GrpMapping.Location = New System.Drawing.Point(198, 20)
        Me.GrpMapping.Name = "GrpMapping"
        Me.GrpMapping.Size = New System.Drawing.Size(789, 51)
        Me.GrpMapping.TabIndex = 1
        Me.GrpMapping.TabStop = False
        '
        'btnOutPutPattern
        '
        Me.btnOutPutPattern.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOutPutPattern.Enabled = False
        Me.btnOutPutPattern.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnOutPutPattern.ForeColor = System.Drawing.Color.White
        Me.btnOutPutPattern.Location = New System.Drawing.Point(484, 12)
        Me.btnOutPutPattern.Name = "btnOutPutPattern"
        Me.btnOutPutPattern.Size = New System.Drawing.Size(120, 33)
        Me.btnOutPutPattern.TabIndex = 13
        Me.btnOutPutPattern.TabStop = False
        Me.btnOutPutPattern.Text = "OUTPUT"
        Me.btnOutPutPattern.UseVisualStyleBackColor = False
        '
        'btnImportPattern
        '
        Me.btnImportPattern.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnImportPattern.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnImportPattern.ForeColor = System.Drawing.Color.White
        Me.btnImportPattern.Location = New System.Drawing.Point(625, 12)
        Me.btnImportPattern.Name = "btnImportPattern"
        Me.btnImportPattern.Size = New System.Drawing.Size(120, 33)
        Me.btnImportPattern.TabIndex = 12
        Me.btnImportPattern.TabStop = False
        Me.btnImportPattern.Text = "IMPORT"
        Me.btnImportPattern.UseVisualStyleBackColor = False
        '
        'dtpShippingDate
        '
        Me.dtpShippingDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpShippingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShippingDate.Location = New System.Drawing.Point(204, 222)
        Me.dtpShippingDate.Name = "dtpShippingDate"
        Me.dtpShippingDate.Size = New System.Drawing.Size(121, 23)
        Me.dtpShippingDate.TabIndex = 6
        '
        'nudStartLine
        '
        Me.nudStartLine.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.nudStartLine.Location = New System.Drawing.Point(204, 173)
        Me.nudStartLine.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudStartLine.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudStartLine.Name = "nudStartLine"
        Me.nudStartLine.Size = New System.Drawing.Size(121, 23)
        Me.nudStartLine.TabIndex = 5
        Me.nudStartLine.Tag = ""
        Me.nudStartLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudStartLine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNote.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblNote.ForeColor = System.Drawing.Color.Black
        Me.lblNote.Location = New System.Drawing.Point(335, 225)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(398, 16)
        Me.lblNote.TabIndex = 148
        Me.lblNote.Text = "If blank, then the shipping date of the import data will be used."
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblDate.ForeColor = System.Drawing.Color.Black
        Me.lblDate.Location = New System.Drawing.Point(55, 226)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(110, 16)
        Me.lblDate.TabIndex = 135
        Me.lblDate.Text = "SHIPPING DATE"
        '
        'lbeLine
        '
        Me.lbeLine.AutoSize = True
        Me.lbeLine.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbeLine.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lbeLine.ForeColor = System.Drawing.Color.Black
        Me.lbeLine.Location = New System.Drawing.Point(335, 176)
        Me.lbeLine.Name = "lbeLine"
        Me.lbeLine.Size = New System.Drawing.Size(37, 16)
        Me.lbeLine.TabIndex = 134
        Me.lbeLine.Text = "LINE"
        '
        'lblStartLine
        '
        Me.lblStartLine.AutoSize = True
        Me.lblStartLine.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblStartLine.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblStartLine.ForeColor = System.Drawing.Color.Black
        Me.lblStartLine.Location = New System.Drawing.Point(55, 177)
        Me.lblStartLine.Name = "lblStartLine"
        Me.lblStartLine.Size = New System.Drawing.Size(124, 16)
        Me.lblStartLine.TabIndex = 132
        Me.lblStartLine.Text = "DATA START LINE"
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelect.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSelect.ForeColor = System.Drawing.Color.White
        Me.btnSelect.Location = New System.Drawing.Point(541, 118)
        Me.btnSelect.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelect.Size = New System.Drawing.Size(120, 32)
        Me.btnSelect.TabIndex = 4
        Me.btnSelect.Text = "SELECT"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'txtFile
        '
        Me.txtFile.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtFile.Location = New System.Drawing.Point(204, 124)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(293, 23)
        Me.txtFile.TabIndex = 0
        Me.txtFile.TabStop = False
        Me.txtFile.Tag = ""
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFile.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblFile.ForeColor = System.Drawing.Color.Black
        Me.lblFile.Location = New System.Drawing.Point(55, 129)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(80, 16)
        Me.lblFile.TabIndex = 129
        Me.lblFile.Text = "INPUT FILE"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {"CSV", "TSV", "EXCEL"})
        Me.cmbType.Location = New System.Drawing.Point(204, 76)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(293, 24)
        Me.cmbType.TabIndex = 3
        Me.cmbType.Tag = "3"
        '
        'picYship
        '
        Me.picYship.Image = CType(resources.GetObject("picYship.Image"), System.Drawing.Image)
        Me.picYship.Location = New System.Drawing.Point(5, 3)
        Me.picYship.Name = "picYship"
        Me.picYship.Size = New System.Drawing.Size(103, 47)
        Me.picYship.TabIndex = 153
        Me.picYship.TabStop = False
        '
        'picCats
        '
        Me.picCats.Image = CType(resources.GetObject("picCats.Image"), System.Drawing.Image)
        Me.picCats.Location = New System.Drawing.Point(1274, -1)
        Me.picCats.Name = "picCats"
        Me.picCats.Size = New System.Drawing.Size(74, 50)
        Me.picCats.TabIndex = 152
        Me.picCats.TabStop = False
        '
        'lblShipperTitle
        '
        Me.lblShipperTitle.AutoSize = True
        Me.lblShipperTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipperTitle.ForeColor = System.Drawing.Color.Black
        Me.lblShipperTitle.Location = New System.Drawing.Point(114, 9)
        Me.lblShipperTitle.Name = "lblShipperTitle"
        Me.lblShipperTitle.Size = New System.Drawing.Size(83, 22)
        Me.lblShipperTitle.TabIndex = 155
        Me.lblShipperTitle.Text = "Shipper"
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(114, 31)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(0, 17)
        Me.lblShipper.TabIndex = 156
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1216, 24)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 14
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.Enabled = False
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(539, 499)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(120, 32)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "DELETE>>"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1175, 559)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(120, 32)
        Me.btnBack.TabIndex = 13
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'dgvInputData
        '
        Me.dgvInputData.AllowUserToAddRows = False
        Me.dgvInputData.AllowUserToDeleteRows = False
        Me.dgvInputData.AllowUserToResizeRows = False
        Me.dgvInputData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvInputData.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvInputData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInputData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvInputData.Location = New System.Drawing.Point(706, 264)
        Me.dgvInputData.MultiSelect = False
        Me.dgvInputData.Name = "dgvInputData"
        Me.dgvInputData.Size = New System.Drawing.Size(418, 332)
        Me.dgvInputData.TabIndex = 146
        Me.dgvInputData.TabStop = False
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImport.Enabled = False
        Me.btnImport.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnImport.ForeColor = System.Drawing.Color.White
        Me.btnImport.Location = New System.Drawing.Point(1175, 499)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(2)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImport.Size = New System.Drawing.Size(120, 32)
        Me.btnImport.TabIndex = 12
        Me.btnImport.Text = "IMPORT"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnFix
        '
        Me.btnFix.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnFix.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFix.Enabled = False
        Me.btnFix.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnFix.ForeColor = System.Drawing.Color.White
        Me.btnFix.Location = New System.Drawing.Point(539, 435)
        Me.btnFix.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFix.Name = "btnFix"
        Me.btnFix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFix.Size = New System.Drawing.Size(120, 32)
        Me.btnFix.TabIndex = 9
        Me.btnFix.Text = "<<FIX"
        Me.btnFix.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdd.Enabled = False
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(539, 377)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAdd.Size = New System.Drawing.Size(120, 32)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "<<ADD"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnConnect
        '
        Me.btnConnect.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnConnect.Enabled = False
        Me.btnConnect.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnConnect.ForeColor = System.Drawing.Color.White
        Me.btnConnect.Location = New System.Drawing.Point(539, 316)
        Me.btnConnect.Margin = New System.Windows.Forms.Padding(2)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnConnect.Size = New System.Drawing.Size(120, 32)
        Me.btnConnect.TabIndex = 7
        Me.btnConnect.Text = "<<CONNECT"
        Me.btnConnect.UseVisualStyleBackColor = False
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnClearAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClearAll.Enabled = False
        Me.btnClearAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(539, 559)
        Me.btnClearAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClearAll.Size = New System.Drawing.Size(120, 32)
        Me.btnClearAll.TabIndex = 11
        Me.btnClearAll.Text = "CLEAR ALL"
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'dgvLayout
        '
        Me.dgvLayout.AllowUserToAddRows = False
        Me.dgvLayout.AllowUserToDeleteRows = False
        Me.dgvLayout.AllowUserToResizeRows = False
        Me.dgvLayout.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvLayout.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvLayout.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLayout.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvLayout.Location = New System.Drawing.Point(60, 264)
        Me.dgvLayout.MultiSelect = False
        Me.dgvLayout.Name = "dgvLayout"
        Me.dgvLayout.Size = New System.Drawing.Size(436, 332)
        Me.dgvLayout.TabIndex = 145
        Me.dgvLayout.TabStop = False
        '
        'grpBottom
        '
        Me.grpBottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBottom.Controls.Add(Me.GbProgress)
        Me.grpBottom.Controls.Add(Me.dgvLayout)
        Me.grpBottom.Controls.Add(Me.btnClearAll)
        Me.grpBottom.Controls.Add(Me.btnConnect)
        Me.grpBottom.Controls.Add(Me.btnAdd)
        Me.grpBottom.Controls.Add(Me.btnFix)
        Me.grpBottom.Controls.Add(Me.btnImport)
        Me.grpBottom.Controls.Add(Me.dgvInputData)
        Me.grpBottom.Controls.Add(Me.btnBack)
        Me.grpBottom.Controls.Add(Me.btnDelete)
        Me.grpBottom.Location = New System.Drawing.Point(-4, 66)
        Me.grpBottom.Name = "grpBottom"
        Me.grpBottom.Size = New System.Drawing.Size(1359, 666)
        Me.grpBottom.TabIndex = 2
        Me.grpBottom.TabStop = False
        '
        'GbProgress
        '
        Me.GbProgress.Controls.Add(Me.pbProgress)
        Me.GbProgress.Controls.Add(Me.lblImporting)
        Me.GbProgress.Location = New System.Drawing.Point(453, 309)
        Me.GbProgress.Name = "GbProgress"
        Me.GbProgress.Size = New System.Drawing.Size(468, 100)
        Me.GbProgress.TabIndex = 147
        Me.GbProgress.TabStop = False
        Me.GbProgress.Visible = False
        '
        'pbProgress
        '
        Me.pbProgress.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.pbProgress.Location = New System.Drawing.Point(40, 59)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(391, 10)
        Me.pbProgress.Step = 1
        Me.pbProgress.TabIndex = 218
        '
        'lblImporting
        '
        Me.lblImporting.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImporting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImporting.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblImporting.ForeColor = System.Drawing.Color.Black
        Me.lblImporting.Location = New System.Drawing.Point(37, 31)
        Me.lblImporting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblImporting.Name = "lblImporting"
        Me.lblImporting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImporting.Size = New System.Drawing.Size(241, 19)
        Me.lblImporting.TabIndex = 217
        Me.lblImporting.Text = "Importing Shipping Data"
        '
        'btnDeletePattern
        '
        Me.btnDeletePattern.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDeletePattern.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeletePattern.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnDeletePattern.ForeColor = System.Drawing.Color.White
        Me.btnDeletePattern.Location = New System.Drawing.Point(343, 13)
        Me.btnDeletePattern.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDeletePattern.Name = "btnDeletePattern"
        Me.btnDeletePattern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeletePattern.Size = New System.Drawing.Size(120, 32)
        Me.btnDeletePattern.TabIndex = 14
        Me.btnDeletePattern.Text = "DELETE"
        Me.btnDeletePattern.UseVisualStyleBackColor = False
        '
        'cmbPattern
        '
        Me.cmbPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPattern.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbPattern.FormattingEnabled = True
        Me.cmbPattern.Items.AddRange(New Object() {"NEW PATTERN", "BASE CSV", "BASE TSV", "BASE EXCEL"})
        Me.cmbPattern.Location = New System.Drawing.Point(6, 17)
        Me.cmbPattern.Name = "cmbPattern"
        Me.cmbPattern.Size = New System.Drawing.Size(293, 24)
        Me.cmbPattern.TabIndex = 1
        '
        'frmImportData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.llbMenuLink)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblShipperTitle)
        Me.Controls.Add(Me.picYship)
        Me.Controls.Add(Me.picCats)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.grpBack)
        Me.Controls.Add(Me.grpBottom)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmImportData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IMPORT DATA"
        CType(Me.LayoutDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBack.ResumeLayout(False)
        Me.grpBack.PerformLayout()
        Me.GrpMapping.ResumeLayout(False)
        CType(Me.nudStartLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInputData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBottom.ResumeLayout(False)
        Me.GbProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
