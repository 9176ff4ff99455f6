<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemMasterSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemMasterSelect))
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvResult = New System.Windows.Forms.DataGridView()
        Me.ItemNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ItemCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemNameCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OriginOfCountryCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitPriceFL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitOfMeasureCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemCurrencyCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WeightUnitCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrossWeightFL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipperCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipperNameCH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LayoutDataSet = New System.Data.DataSet()
        Me.LayoutItem = New System.Data.DataTable()
        Me.btnCheckAll = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnOutPut = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbShipper = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.lblSelectShipper = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.lblMenuLink = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(1479, -1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(100, 62)
        Me.PictureBox3.TabIndex = 110
        Me.PictureBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Green
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1582, 13)
        Me.Label1.TabIndex = 109
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.AllowUserToDeleteRows = False
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ItemNo, Me.chkCheck, Me.ItemCH, Me.ItemNameCH, Me.OriginOfCountryCH, Me.UnitPriceFL, Me.UnitOfMeasureCH, Me.ItemCurrencyCH, Me.WeightUnitCH, Me.GrossWeightFL, Me.ShipperCH, Me.ShipperNameCH, Me.ItemID})
        Me.dgvResult.Location = New System.Drawing.Point(25, 261)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.Size = New System.Drawing.Size(1152, 337)
        Me.dgvResult.TabIndex = 9
        '
        'ItemNo
        '
        Me.ItemNo.HeaderText = "NO"
        Me.ItemNo.Name = "ItemNo"
        Me.ItemNo.ReadOnly = True
        Me.ItemNo.Width = 60
        '
        'chkCheck
        '
        Me.chkCheck.HeaderText = "CHECK"
        Me.chkCheck.Name = "chkCheck"
        Me.chkCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chkCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.chkCheck.Width = 70
        '
        'ItemCH
        '
        Me.ItemCH.HeaderText = "ITEM CODE"
        Me.ItemCH.Name = "ItemCH"
        Me.ItemCH.ReadOnly = True
        Me.ItemCH.Width = 145
        '
        'ItemNameCH
        '
        Me.ItemNameCH.HeaderText = "ITEM NAME"
        Me.ItemNameCH.Name = "ItemNameCH"
        Me.ItemNameCH.ReadOnly = True
        Me.ItemNameCH.Width = 145
        '
        'OriginOfCountryCH
        '
        Me.OriginOfCountryCH.HeaderText = "ORIGIN"
        Me.OriginOfCountryCH.Name = "OriginOfCountryCH"
        Me.OriginOfCountryCH.ReadOnly = True
        '
        'UnitPriceFL
        '
        Me.UnitPriceFL.HeaderText = "ITEM VALUE"
        Me.UnitPriceFL.Name = "UnitPriceFL"
        Me.UnitPriceFL.ReadOnly = True
        Me.UnitPriceFL.Width = 120
        '
        'UnitOfMeasureCH
        '
        Me.UnitOfMeasureCH.FillWeight = 140.0!
        Me.UnitOfMeasureCH.HeaderText = "UNIT MEASURE"
        Me.UnitOfMeasureCH.Name = "UnitOfMeasureCH"
        Me.UnitOfMeasureCH.ReadOnly = True
        Me.UnitOfMeasureCH.Width = 140
        '
        'ItemCurrencyCH
        '
        Me.ItemCurrencyCH.HeaderText = "CURRENCY"
        Me.ItemCurrencyCH.Name = "ItemCurrencyCH"
        Me.ItemCurrencyCH.ReadOnly = True
        '
        'WeightUnitCH
        '
        Me.WeightUnitCH.HeaderText = "WT UNIT"
        Me.WeightUnitCH.Name = "WeightUnitCH"
        Me.WeightUnitCH.ReadOnly = True
        '
        'GrossWeightFL
        '
        Me.GrossWeightFL.FillWeight = 150.0!
        Me.GrossWeightFL.HeaderText = "GROSS WEIGHT"
        Me.GrossWeightFL.Name = "GrossWeightFL"
        Me.GrossWeightFL.ReadOnly = True
        Me.GrossWeightFL.Width = 150
        '
        'ShipperCH
        '
        Me.ShipperCH.FillWeight = 200.0!
        Me.ShipperCH.HeaderText = "SHIPPER CODE"
        Me.ShipperCH.Name = "ShipperCH"
        Me.ShipperCH.ReadOnly = True
        Me.ShipperCH.Width = 140
        '
        'ShipperNameCH
        '
        Me.ShipperNameCH.FillWeight = 300.0!
        Me.ShipperNameCH.HeaderText = "SHIPPER NAME"
        Me.ShipperNameCH.Name = "ShipperNameCH"
        Me.ShipperNameCH.ReadOnly = True
        Me.ShipperNameCH.Width = 140
        '
        'ItemID
        '
        Me.ItemID.HeaderText = "ItemID"
        Me.ItemID.Name = "ItemID"
        Me.ItemID.Visible = False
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
        'btnCheckAll
        '
        Me.btnCheckAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnCheckAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnCheckAll.ForeColor = System.Drawing.Color.White
        Me.btnCheckAll.Location = New System.Drawing.Point(25, 208)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.Size = New System.Drawing.Size(140, 33)
        Me.btnCheckAll.TabIndex = 4
        Me.btnCheckAll.Text = "CHECK ALL"
        Me.btnCheckAll.UseVisualStyleBackColor = False
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnClearAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(208, 208)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(140, 33)
        Me.btnClearAll.TabIndex = 5
        Me.btnClearAll.Text = "CLEAR ALL"
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(856, 208)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(140, 33)
        Me.btnEdit.TabIndex = 7
        Me.btnEdit.Text = "EDIT"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(1037, 208)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(140, 33)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "DELETE"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnImport.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnImport.ForeColor = System.Drawing.Color.White
        Me.btnImport.Location = New System.Drawing.Point(1199, 465)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(140, 33)
        Me.btnImport.TabIndex = 10
        Me.btnImport.Text = "IMPORT"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnOutPut
        '
        Me.btnOutPut.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOutPut.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnOutPut.ForeColor = System.Drawing.Color.White
        Me.btnOutPut.Location = New System.Drawing.Point(1199, 516)
        Me.btnOutPut.Name = "btnOutPut"
        Me.btnOutPut.Size = New System.Drawing.Size(140, 33)
        Me.btnOutPut.TabIndex = 11
        Me.btnOutPut.Text = "OUTPUT"
        Me.btnOutPut.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1199, 566)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(140, 33)
        Me.btnBack.TabIndex = 12
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.cmbShipper)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCount)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnNew)
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.txtItemName)
        Me.GroupBox1.Controls.Add(Me.btnEdit)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnClearAll)
        Me.GroupBox1.Controls.Add(Me.txtItemCode)
        Me.GroupBox1.Controls.Add(Me.btnCheckAll)
        Me.GroupBox1.Controls.Add(Me.lblSelectShipper)
        Me.GroupBox1.Controls.Add(Me.dgvResult)
        Me.GroupBox1.Controls.Add(Me.btnBack)
        Me.GroupBox1.Controls.Add(Me.btnOutPut)
        Me.GroupBox1.Controls.Add(Me.btnImport)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GroupBox1.Location = New System.Drawing.Point(-2, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1366, 644)
        Me.GroupBox1.TabIndex = 136
        Me.GroupBox1.TabStop = False
        '
        'cmbShipper
        '
        Me.cmbShipper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShipper.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbShipper.FormattingEnabled = True
        Me.cmbShipper.Location = New System.Drawing.Point(208, 34)
        Me.cmbShipper.Name = "cmbShipper"
        Me.cmbShipper.Size = New System.Drawing.Size(463, 24)
        Me.cmbShipper.TabIndex = 1
        Me.cmbShipper.Tag = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(106, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 16)
        Me.Label5.TabIndex = 163
        Me.Label5.Text = "ITEM NAME"
        '
        'txtCount
        '
        Me.txtCount.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtCount.Location = New System.Drawing.Point(1001, 152)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.Size = New System.Drawing.Size(176, 23)
        Me.txtCount.TabIndex = 162
        Me.txtCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(924, 155)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 161
        Me.Label3.Text = "COUNT"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnNew.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(677, 208)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(140, 33)
        Me.btnNew.TabIndex = 6
        Me.btnNew.Text = "NEW"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'txtItemName
        '
        Me.txtItemName.Location = New System.Drawing.Point(208, 114)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(284, 23)
        Me.txtItemName.TabIndex = 3
        Me.txtItemName.Tag = "C"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(106, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 16)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "ITEM CODE"
        '
        'txtItemCode
        '
        Me.txtItemCode.Location = New System.Drawing.Point(208, 74)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(284, 23)
        Me.txtItemCode.TabIndex = 2
        Me.txtItemCode.Tag = "C"
        '
        'lblSelectShipper
        '
        Me.lblSelectShipper.AutoSize = True
        Me.lblSelectShipper.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSelectShipper.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblSelectShipper.ForeColor = System.Drawing.Color.Black
        Me.lblSelectShipper.Location = New System.Drawing.Point(106, 40)
        Me.lblSelectShipper.Name = "lblSelectShipper"
        Me.lblSelectShipper.Size = New System.Drawing.Size(66, 16)
        Me.lblSelectShipper.TabIndex = 131
        Me.lblSelectShipper.Text = "SHIPPER"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOK.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(1200, 516)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 33)
        Me.btnOK.TabIndex = 164
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        Me.btnOK.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 47)
        Me.PictureBox1.TabIndex = 156
        Me.PictureBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(1269, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(68, 49)
        Me.PictureBox4.TabIndex = 155
        Me.PictureBox4.TabStop = False
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(114, 31)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(230, 17)
        Me.lblShipper.TabIndex = 159
        Me.lblShipper.Text = "LAXBB-GALDENEX_P1_LAX B2B P1"
        '
        'lblShipperTitle
        '
        Me.lblShipperTitle.AutoSize = True
        Me.lblShipperTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipperTitle.ForeColor = System.Drawing.Color.Black
        Me.lblShipperTitle.Location = New System.Drawing.Point(114, 9)
        Me.lblShipperTitle.Name = "lblShipperTitle"
        Me.lblShipperTitle.Size = New System.Drawing.Size(83, 22)
        Me.lblShipperTitle.TabIndex = 158
        Me.lblShipperTitle.Text = "Shipper"
        '
        'lblMenuLink
        '
        Me.lblMenuLink.AutoSize = True
        Me.lblMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.lblMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.lblMenuLink.Location = New System.Drawing.Point(1220, 27)
        Me.lblMenuLink.Name = "lblMenuLink"
        Me.lblMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.lblMenuLink.TabIndex = 160
        Me.lblMenuLink.TabStop = True
        Me.lblMenuLink.Text = "Menu"
        '
        'frmItemMasterSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.lblMenuLink)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblShipperTitle)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmItemMasterSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ITEM MASTER SELECT"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents btnCheckAll As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents LayoutDataSet As System.Data.DataSet
    Friend WithEvents LayoutItem As System.Data.DataTable
    Friend WithEvents btnOutPut As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSelectShipper As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbShipper As System.Windows.Forms.ComboBox
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents ItemNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ItemCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemNameCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OriginOfCountryCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceFL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitOfMeasureCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemCurrencyCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeightUnitCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrossWeightFL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShipperCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShipperNameCH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
