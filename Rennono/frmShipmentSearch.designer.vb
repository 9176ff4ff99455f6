<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShipmentSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShipmentSearch))
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.btnSerach = New System.Windows.Forms.Button()
        Me.picYship = New System.Windows.Forms.PictureBox()
        Me.picCats = New System.Windows.Forms.PictureBox()
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.grpBottom = New System.Windows.Forms.GroupBox()
        Me.GrpSort = New System.Windows.Forms.GroupBox()
        Me.rdoASC = New System.Windows.Forms.RadioButton()
        Me.rdoDESC = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPrtOrd = New System.Windows.Forms.ComboBox()
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView()
        Me.dgvResultCol01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol02 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvResultCol03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol05 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol06 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol07 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol08 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.dgvResultCol09 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipmentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PackageID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnPrintInvoice = New System.Windows.Forms.Button()
        Me.btnPrintLabel = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnCheckAll = New System.Windows.Forms.Button()
        Me.grpTop = New System.Windows.Forms.GroupBox()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.txtPackageId = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtTrackingNo = New System.Windows.Forms.TextBox()
        Me.txtShipmentId = New System.Windows.Forms.TextBox()
        Me.txtReferenceNo = New System.Windows.Forms.TextBox()
        Me.txtConsigneeName = New System.Windows.Forms.TextBox()
        Me.lblConsigneeName = New System.Windows.Forms.Label()
        Me.lblPackageId = New System.Windows.Forms.Label()
        Me.lblShipmentId = New System.Windows.Forms.Label()
        Me.lblTrackingNo = New System.Windows.Forms.Label()
        Me.lblReferenceNo = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblShippingDate = New System.Windows.Forms.Label()
        Me.cmbTransmitStatus = New System.Windows.Forms.ComboBox()
        Me.lblTransmitStatus = New System.Windows.Forms.Label()
        Me.cmbPrintStatus = New System.Windows.Forms.ComboBox()
        Me.lblPrintStatus = New System.Windows.Forms.Label()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBottom.SuspendLayout()
        Me.GrpSort.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTop.SuspendLayout()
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
        'btnSerach
        '
        Me.btnSerach.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSerach.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSerach.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSerach.ForeColor = System.Drawing.Color.White
        Me.btnSerach.Location = New System.Drawing.Point(1085, 175)
        Me.btnSerach.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSerach.Name = "btnSerach"
        Me.btnSerach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSerach.Size = New System.Drawing.Size(140, 33)
        Me.btnSerach.TabIndex = 11
        Me.btnSerach.Text = "SEARCH"
        Me.btnSerach.UseVisualStyleBackColor = False
        '
        'picYship
        '
        Me.picYship.Image = CType(resources.GetObject("picYship.Image"), System.Drawing.Image)
        Me.picYship.Location = New System.Drawing.Point(4, 2)
        Me.picYship.Name = "picYship"
        Me.picYship.Size = New System.Drawing.Size(103, 47)
        Me.picYship.TabIndex = 153
        Me.picYship.TabStop = False
        '
        'picCats
        '
        Me.picCats.Image = CType(resources.GetObject("picCats.Image"), System.Drawing.Image)
        Me.picCats.Location = New System.Drawing.Point(1260, -1)
        Me.picCats.Name = "picCats"
        Me.picCats.Size = New System.Drawing.Size(86, 50)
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
        'grpBottom
        '
        Me.grpBottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBottom.Controls.Add(Me.GrpSort)
        Me.grpBottom.Controls.Add(Me.dgvSearchResult)
        Me.grpBottom.Controls.Add(Me.btnBack)
        Me.grpBottom.Controls.Add(Me.btnPrintInvoice)
        Me.grpBottom.Controls.Add(Me.btnPrintLabel)
        Me.grpBottom.Controls.Add(Me.btnDelete)
        Me.grpBottom.Controls.Add(Me.btnEdit)
        Me.grpBottom.Controls.Add(Me.btnNew)
        Me.grpBottom.Controls.Add(Me.chkPreview)
        Me.grpBottom.Controls.Add(Me.btnClearAll)
        Me.grpBottom.Controls.Add(Me.btnCheckAll)
        Me.grpBottom.Controls.Add(Me.grpTop)
        Me.grpBottom.Location = New System.Drawing.Point(-4, 55)
        Me.grpBottom.Name = "grpBottom"
        Me.grpBottom.Size = New System.Drawing.Size(1359, 688)
        Me.grpBottom.TabIndex = 1
        Me.grpBottom.TabStop = False
        '
        'GrpSort
        '
        Me.GrpSort.Controls.Add(Me.rdoASC)
        Me.GrpSort.Controls.Add(Me.rdoDESC)
        Me.GrpSort.Controls.Add(Me.Label1)
        Me.GrpSort.Controls.Add(Me.cmbPrtOrd)
        Me.GrpSort.Location = New System.Drawing.Point(1122, 330)
        Me.GrpSort.Name = "GrpSort"
        Me.GrpSort.Size = New System.Drawing.Size(212, 94)
        Me.GrpSort.TabIndex = 192
        Me.GrpSort.TabStop = False
        Me.GrpSort.Visible = False
        '
        'rdoASC
        '
        Me.rdoASC.AutoSize = True
        Me.rdoASC.Checked = True
        Me.rdoASC.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoASC.ForeColor = System.Drawing.Color.Black
        Me.rdoASC.Location = New System.Drawing.Point(33, 65)
        Me.rdoASC.Name = "rdoASC"
        Me.rdoASC.Size = New System.Drawing.Size(54, 20)
        Me.rdoASC.TabIndex = 195
        Me.rdoASC.TabStop = True
        Me.rdoASC.Text = "ASC"
        Me.rdoASC.UseVisualStyleBackColor = True
        '
        'rdoDESC
        '
        Me.rdoDESC.AutoSize = True
        Me.rdoDESC.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoDESC.ForeColor = System.Drawing.Color.Black
        Me.rdoDESC.Location = New System.Drawing.Point(106, 65)
        Me.rdoDESC.Name = "rdoDESC"
        Me.rdoDESC.Size = New System.Drawing.Size(64, 20)
        Me.rdoDESC.TabIndex = 194
        Me.rdoDESC.Text = "DESC"
        Me.rdoDESC.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 16)
        Me.Label1.TabIndex = 193
        Me.Label1.Text = "PRINT SORT(PACKING LIST)"
        '
        'cmbPrtOrd
        '
        Me.cmbPrtOrd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrtOrd.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbPrtOrd.FormattingEnabled = True
        Me.cmbPrtOrd.Location = New System.Drawing.Point(13, 35)
        Me.cmbPrtOrd.Name = "cmbPrtOrd"
        Me.cmbPrtOrd.Size = New System.Drawing.Size(184, 24)
        Me.cmbPrtOrd.TabIndex = 192
        '
        'dgvSearchResult
        '
        Me.dgvSearchResult.AllowUserToAddRows = False
        Me.dgvSearchResult.AllowUserToDeleteRows = False
        Me.dgvSearchResult.AllowUserToResizeRows = False
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvResultCol01, Me.dgvResultCol02, Me.dgvResultCol03, Me.dgvResultCol04, Me.dgvResultCol05, Me.dgvResultCol06, Me.dgvResultCol07, Me.dgvResultCol08, Me.dgvResultCol09, Me.dgvResultCol10, Me.dgvResultCol11, Me.ShipmentID, Me.PackageID})
        Me.dgvSearchResult.Location = New System.Drawing.Point(51, 335)
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(1047, 275)
        Me.dgvSearchResult.TabIndex = 189
        Me.dgvSearchResult.TabStop = False
        '
        'dgvResultCol01
        '
        Me.dgvResultCol01.Frozen = True
        Me.dgvResultCol01.HeaderText = "NO"
        Me.dgvResultCol01.Name = "dgvResultCol01"
        Me.dgvResultCol01.ReadOnly = True
        Me.dgvResultCol01.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvResultCol01.Width = 53
        '
        'dgvResultCol02
        '
        Me.dgvResultCol02.Frozen = True
        Me.dgvResultCol02.HeaderText = "CHECK"
        Me.dgvResultCol02.Name = "dgvResultCol02"
        Me.dgvResultCol02.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvResultCol02.Width = 70
        '
        'dgvResultCol03
        '
        Me.dgvResultCol03.HeaderText = "PRINT STATUS"
        Me.dgvResultCol03.Name = "dgvResultCol03"
        Me.dgvResultCol03.ReadOnly = True
        Me.dgvResultCol03.Width = 129
        '
        'dgvResultCol04
        '
        Me.dgvResultCol04.HeaderText = "TRANSMIT STATUS"
        Me.dgvResultCol04.Name = "dgvResultCol04"
        Me.dgvResultCol04.ReadOnly = True
        Me.dgvResultCol04.Width = 158
        '
        'dgvResultCol05
        '
        Me.dgvResultCol05.HeaderText = "SHIPPING DATE"
        Me.dgvResultCol05.Name = "dgvResultCol05"
        Me.dgvResultCol05.ReadOnly = True
        Me.dgvResultCol05.Width = 135
        '
        'dgvResultCol06
        '
        Me.dgvResultCol06.HeaderText = "REFERENCE NO."
        Me.dgvResultCol06.Name = "dgvResultCol06"
        Me.dgvResultCol06.ReadOnly = True
        Me.dgvResultCol06.Width = 145
        '
        'dgvResultCol07
        '
        Me.dgvResultCol07.HeaderText = "SHIPMENT ID"
        Me.dgvResultCol07.Name = "dgvResultCol07"
        Me.dgvResultCol07.ReadOnly = True
        Me.dgvResultCol07.Width = 118
        '
        'dgvResultCol08
        '
        Me.dgvResultCol08.HeaderText = "TRACKING NO."
        Me.dgvResultCol08.Name = "dgvResultCol08"
        Me.dgvResultCol08.ReadOnly = True
        Me.dgvResultCol08.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvResultCol08.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvResultCol08.Width = 131
        '
        'dgvResultCol09
        '
        Me.dgvResultCol09.HeaderText = "PACKAGE ID"
        Me.dgvResultCol09.Name = "dgvResultCol09"
        Me.dgvResultCol09.ReadOnly = True
        Me.dgvResultCol09.Width = 130
        '
        'dgvResultCol10
        '
        Me.dgvResultCol10.HeaderText = "CONSIGNEE NAME"
        Me.dgvResultCol10.Name = "dgvResultCol10"
        Me.dgvResultCol10.ReadOnly = True
        Me.dgvResultCol10.Width = 160
        '
        'dgvResultCol11
        '
        Me.dgvResultCol11.HeaderText = "UPDATED"
        Me.dgvResultCol11.Name = "dgvResultCol11"
        Me.dgvResultCol11.ReadOnly = True
        Me.dgvResultCol11.Width = 150
        '
        'ShipmentID
        '
        Me.ShipmentID.HeaderText = "ShipmentID"
        Me.ShipmentID.Name = "ShipmentID"
        Me.ShipmentID.Visible = False
        Me.ShipmentID.Width = 105
        '
        'PackageID
        '
        Me.PackageID.HeaderText = "PackageID"
        Me.PackageID.Name = "PackageID"
        Me.PackageID.Visible = False
        Me.PackageID.Width = 101
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1132, 577)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(195, 33)
        Me.btnBack.TabIndex = 20
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnPrintInvoice
        '
        Me.btnPrintInvoice.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPrintInvoice.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnPrintInvoice.ForeColor = System.Drawing.Color.White
        Me.btnPrintInvoice.Location = New System.Drawing.Point(1132, 524)
        Me.btnPrintInvoice.Name = "btnPrintInvoice"
        Me.btnPrintInvoice.Size = New System.Drawing.Size(195, 33)
        Me.btnPrintInvoice.TabIndex = 19
        Me.btnPrintInvoice.Text = "PRINT INVOICE"
        Me.btnPrintInvoice.UseVisualStyleBackColor = False
        '
        'btnPrintLabel
        '
        Me.btnPrintLabel.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPrintLabel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnPrintLabel.ForeColor = System.Drawing.Color.White
        Me.btnPrintLabel.Location = New System.Drawing.Point(1132, 471)
        Me.btnPrintLabel.Name = "btnPrintLabel"
        Me.btnPrintLabel.Size = New System.Drawing.Size(195, 33)
        Me.btnPrintLabel.TabIndex = 18
        Me.btnPrintLabel.Text = "PRINT TRACKING LABEL"
        Me.btnPrintLabel.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(958, 281)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(140, 33)
        Me.btnDelete.TabIndex = 16
        Me.btnDelete.Text = "DELETE"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(795, 281)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(140, 33)
        Me.btnEdit.TabIndex = 15
        Me.btnEdit.Text = " EDIT"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnNew.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(623, 281)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(140, 33)
        Me.btnNew.TabIndex = 14
        Me.btnNew.Text = "NEW"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPreview.ForeColor = System.Drawing.Color.Black
        Me.chkPreview.Location = New System.Drawing.Point(1132, 435)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(80, 19)
        Me.chkPreview.TabIndex = 17
        Me.chkPreview.Text = "PREVIEW"
        Me.chkPreview.UseVisualStyleBackColor = True
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnClearAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClearAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(208, 281)
        Me.btnClearAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClearAll.Size = New System.Drawing.Size(140, 33)
        Me.btnClearAll.TabIndex = 13
        Me.btnClearAll.Text = "CLEAR ALL"
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'btnCheckAll
        '
        Me.btnCheckAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnCheckAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCheckAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnCheckAll.ForeColor = System.Drawing.Color.White
        Me.btnCheckAll.Location = New System.Drawing.Point(51, 281)
        Me.btnCheckAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCheckAll.Size = New System.Drawing.Size(138, 33)
        Me.btnCheckAll.TabIndex = 12
        Me.btnCheckAll.Text = "CHECK ALL"
        Me.btnCheckAll.UseVisualStyleBackColor = False
        '
        'grpTop
        '
        Me.grpTop.Controls.Add(Me.dtpToDate)
        Me.grpTop.Controls.Add(Me.dtpFromDate)
        Me.grpTop.Controls.Add(Me.txtPackageId)
        Me.grpTop.Controls.Add(Me.btnClear)
        Me.grpTop.Controls.Add(Me.txtTrackingNo)
        Me.grpTop.Controls.Add(Me.txtShipmentId)
        Me.grpTop.Controls.Add(Me.txtReferenceNo)
        Me.grpTop.Controls.Add(Me.txtConsigneeName)
        Me.grpTop.Controls.Add(Me.lblConsigneeName)
        Me.grpTop.Controls.Add(Me.lblPackageId)
        Me.grpTop.Controls.Add(Me.lblShipmentId)
        Me.grpTop.Controls.Add(Me.btnSerach)
        Me.grpTop.Controls.Add(Me.lblTrackingNo)
        Me.grpTop.Controls.Add(Me.lblReferenceNo)
        Me.grpTop.Controls.Add(Me.lblTo)
        Me.grpTop.Controls.Add(Me.lblFrom)
        Me.grpTop.Controls.Add(Me.lblShippingDate)
        Me.grpTop.Controls.Add(Me.cmbTransmitStatus)
        Me.grpTop.Controls.Add(Me.lblTransmitStatus)
        Me.grpTop.Controls.Add(Me.cmbPrintStatus)
        Me.grpTop.Controls.Add(Me.lblPrintStatus)
        Me.grpTop.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpTop.ForeColor = System.Drawing.Color.Black
        Me.grpTop.Location = New System.Drawing.Point(47, 22)
        Me.grpTop.Name = "grpTop"
        Me.grpTop.Size = New System.Drawing.Size(1272, 239)
        Me.grpTop.TabIndex = 9
        Me.grpTop.TabStop = False
        Me.grpTop.Text = "SEARCH CONDITION"
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(566, 66)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(172, 23)
        Me.dtpToDate.TabIndex = 4
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(285, 68)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(172, 23)
        Me.dtpFromDate.TabIndex = 3
        '
        'txtPackageId
        '
        Me.txtPackageId.BackColor = System.Drawing.Color.White
        Me.txtPackageId.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtPackageId.Location = New System.Drawing.Point(709, 150)
        Me.txtPackageId.MaxLength = 20
        Me.txtPackageId.Name = "txtPackageId"
        Me.txtPackageId.Size = New System.Drawing.Size(239, 23)
        Me.txtPackageId.TabIndex = 8
        Me.txtPackageId.Tag = "C"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnClear.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Location = New System.Drawing.Point(1085, 124)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(140, 33)
        Me.btnClear.TabIndex = 10
        Me.btnClear.Text = "CLEAR"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'txtTrackingNo
        '
        Me.txtTrackingNo.BackColor = System.Drawing.Color.White
        Me.txtTrackingNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtTrackingNo.Location = New System.Drawing.Point(709, 108)
        Me.txtTrackingNo.MaxLength = 12
        Me.txtTrackingNo.Name = "txtTrackingNo"
        Me.txtTrackingNo.Size = New System.Drawing.Size(239, 23)
        Me.txtTrackingNo.TabIndex = 6
        Me.txtTrackingNo.Tag = "C"
        '
        'txtShipmentId
        '
        Me.txtShipmentId.BackColor = System.Drawing.Color.White
        Me.txtShipmentId.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtShipmentId.Location = New System.Drawing.Point(218, 150)
        Me.txtShipmentId.MaxLength = 20
        Me.txtShipmentId.Name = "txtShipmentId"
        Me.txtShipmentId.Size = New System.Drawing.Size(239, 23)
        Me.txtShipmentId.TabIndex = 7
        Me.txtShipmentId.Tag = "C"
        '
        'txtReferenceNo
        '
        Me.txtReferenceNo.BackColor = System.Drawing.Color.White
        Me.txtReferenceNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReferenceNo.Location = New System.Drawing.Point(218, 108)
        Me.txtReferenceNo.MaxLength = 20
        Me.txtReferenceNo.Name = "txtReferenceNo"
        Me.txtReferenceNo.Size = New System.Drawing.Size(239, 23)
        Me.txtReferenceNo.TabIndex = 5
        Me.txtReferenceNo.Tag = "C"
        '
        'txtConsigneeName
        '
        Me.txtConsigneeName.BackColor = System.Drawing.Color.White
        Me.txtConsigneeName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtConsigneeName.Location = New System.Drawing.Point(218, 193)
        Me.txtConsigneeName.MaxLength = 60
        Me.txtConsigneeName.Name = "txtConsigneeName"
        Me.txtConsigneeName.Size = New System.Drawing.Size(344, 23)
        Me.txtConsigneeName.TabIndex = 9
        '
        'lblConsigneeName
        '
        Me.lblConsigneeName.AutoSize = True
        Me.lblConsigneeName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblConsigneeName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblConsigneeName.ForeColor = System.Drawing.Color.Black
        Me.lblConsigneeName.Location = New System.Drawing.Point(69, 196)
        Me.lblConsigneeName.Name = "lblConsigneeName"
        Me.lblConsigneeName.Size = New System.Drawing.Size(130, 16)
        Me.lblConsigneeName.TabIndex = 175
        Me.lblConsigneeName.Text = "CONSIGNEE NAME"
        '
        'lblPackageId
        '
        Me.lblPackageId.AutoSize = True
        Me.lblPackageId.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPackageId.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPackageId.ForeColor = System.Drawing.Color.Black
        Me.lblPackageId.Location = New System.Drawing.Point(563, 154)
        Me.lblPackageId.Name = "lblPackageId"
        Me.lblPackageId.Size = New System.Drawing.Size(90, 16)
        Me.lblPackageId.TabIndex = 173
        Me.lblPackageId.Text = "PACKAGE ID"
        '
        'lblShipmentId
        '
        Me.lblShipmentId.AutoSize = True
        Me.lblShipmentId.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShipmentId.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblShipmentId.ForeColor = System.Drawing.Color.Black
        Me.lblShipmentId.Location = New System.Drawing.Point(69, 154)
        Me.lblShipmentId.Name = "lblShipmentId"
        Me.lblShipmentId.Size = New System.Drawing.Size(93, 16)
        Me.lblShipmentId.TabIndex = 171
        Me.lblShipmentId.Text = "SHIPMENT ID"
        '
        'lblTrackingNo
        '
        Me.lblTrackingNo.AutoSize = True
        Me.lblTrackingNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTrackingNo.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTrackingNo.ForeColor = System.Drawing.Color.Black
        Me.lblTrackingNo.Location = New System.Drawing.Point(560, 109)
        Me.lblTrackingNo.Name = "lblTrackingNo"
        Me.lblTrackingNo.Size = New System.Drawing.Size(106, 16)
        Me.lblTrackingNo.TabIndex = 167
        Me.lblTrackingNo.Text = "TRACKING NO."
        '
        'lblReferenceNo
        '
        Me.lblReferenceNo.AutoSize = True
        Me.lblReferenceNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblReferenceNo.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblReferenceNo.ForeColor = System.Drawing.Color.Black
        Me.lblReferenceNo.Location = New System.Drawing.Point(69, 109)
        Me.lblReferenceNo.Name = "lblReferenceNo"
        Me.lblReferenceNo.Size = New System.Drawing.Size(120, 16)
        Me.lblReferenceNo.TabIndex = 165
        Me.lblReferenceNo.Text = "REFERENCE NO."
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTo.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTo.ForeColor = System.Drawing.Color.Black
        Me.lblTo.Location = New System.Drawing.Point(512, 71)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(28, 16)
        Me.lblTo.TabIndex = 163
        Me.lblTo.Text = "TO"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFrom.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblFrom.ForeColor = System.Drawing.Color.Black
        Me.lblFrom.Location = New System.Drawing.Point(215, 71)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(49, 16)
        Me.lblFrom.TabIndex = 161
        Me.lblFrom.Text = "FROM"
        '
        'lblShippingDate
        '
        Me.lblShippingDate.AutoSize = True
        Me.lblShippingDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShippingDate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblShippingDate.ForeColor = System.Drawing.Color.Black
        Me.lblShippingDate.Location = New System.Drawing.Point(69, 71)
        Me.lblShippingDate.Name = "lblShippingDate"
        Me.lblShippingDate.Size = New System.Drawing.Size(110, 16)
        Me.lblShippingDate.TabIndex = 160
        Me.lblShippingDate.Text = "SHIPPING DATE"
        '
        'cmbTransmitStatus
        '
        Me.cmbTransmitStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransmitStatus.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbTransmitStatus.FormattingEnabled = True
        Me.cmbTransmitStatus.Items.AddRange(New Object() {"", "NOT TRANSMITTED", "TRANSMITTED"})
        Me.cmbTransmitStatus.Location = New System.Drawing.Point(709, 26)
        Me.cmbTransmitStatus.Name = "cmbTransmitStatus"
        Me.cmbTransmitStatus.Size = New System.Drawing.Size(239, 24)
        Me.cmbTransmitStatus.TabIndex = 2
        '
        'lblTransmitStatus
        '
        Me.lblTransmitStatus.AutoSize = True
        Me.lblTransmitStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTransmitStatus.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTransmitStatus.ForeColor = System.Drawing.Color.Black
        Me.lblTransmitStatus.Location = New System.Drawing.Point(563, 26)
        Me.lblTransmitStatus.Name = "lblTransmitStatus"
        Me.lblTransmitStatus.Size = New System.Drawing.Size(133, 16)
        Me.lblTransmitStatus.TabIndex = 158
        Me.lblTransmitStatus.Text = "TRANSMIT STATUS"
        '
        'cmbPrintStatus
        '
        Me.cmbPrintStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrintStatus.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbPrintStatus.FormattingEnabled = True
        Me.cmbPrintStatus.Items.AddRange(New Object() {"", "NOT PRINTED", "PRINTED"})
        Me.cmbPrintStatus.Location = New System.Drawing.Point(218, 26)
        Me.cmbPrintStatus.Name = "cmbPrintStatus"
        Me.cmbPrintStatus.Size = New System.Drawing.Size(239, 24)
        Me.cmbPrintStatus.TabIndex = 1
        '
        'lblPrintStatus
        '
        Me.lblPrintStatus.AutoSize = True
        Me.lblPrintStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPrintStatus.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPrintStatus.ForeColor = System.Drawing.Color.Black
        Me.lblPrintStatus.Location = New System.Drawing.Point(69, 29)
        Me.lblPrintStatus.Name = "lblPrintStatus"
        Me.lblPrintStatus.Size = New System.Drawing.Size(104, 16)
        Me.lblPrintStatus.TabIndex = 148
        Me.lblPrintStatus.Text = "PRINT STATUS"
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1205, 25)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 21
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'frmShipmentSearch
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
        Me.Controls.Add(Me.grpBottom)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmShipmentSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "S/I DATA SELECT"
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBottom.ResumeLayout(False)
        Me.grpBottom.PerformLayout()
        Me.GrpSort.ResumeLayout(False)
        Me.GrpSort.PerformLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTop.ResumeLayout(False)
        Me.grpTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Public WithEvents btnSerach As System.Windows.Forms.Button
    Friend WithEvents picYship As System.Windows.Forms.PictureBox
    Friend WithEvents picCats As System.Windows.Forms.PictureBox
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents grpBottom As System.Windows.Forms.GroupBox
    Friend WithEvents grpTop As System.Windows.Forms.GroupBox
    Friend WithEvents lblShippingDate As System.Windows.Forms.Label
    Friend WithEvents cmbTransmitStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblTransmitStatus As System.Windows.Forms.Label
    Friend WithEvents cmbPrintStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintStatus As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblConsigneeName As System.Windows.Forms.Label
    Friend WithEvents lblPackageId As System.Windows.Forms.Label
    Friend WithEvents lblShipmentId As System.Windows.Forms.Label
    Friend WithEvents lblTrackingNo As System.Windows.Forms.Label
    Friend WithEvents lblReferenceNo As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents btnClearAll As System.Windows.Forms.Button
    Public WithEvents btnCheckAll As System.Windows.Forms.Button
    Friend WithEvents txtPackageId As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackingNo As System.Windows.Forms.TextBox
    Friend WithEvents txtShipmentId As System.Windows.Forms.TextBox
    Friend WithEvents txtReferenceNo As System.Windows.Forms.TextBox
    Friend WithEvents txtConsigneeName As System.Windows.Forms.TextBox
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintLabel As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnPrintInvoice As System.Windows.Forms.Button
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents dgvResultCol01 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol02 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvResultCol03 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol04 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol05 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol06 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol07 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol08 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents dgvResultCol09 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShipmentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PackageID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrpSort As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPrtOrd As System.Windows.Forms.ComboBox
    Friend WithEvents rdoASC As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDESC As System.Windows.Forms.RadioButton
End Class
