<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportResult
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportResult))
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.dgvResult = New System.Windows.Forms.DataGridView()
        Me.dgvResultCol01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol02 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvResultCol03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol05 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol06 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol07 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol08 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol09 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvResultCol29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblRed = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.picYship = New System.Windows.Forms.PictureBox()
        Me.picCats = New System.Windows.Forms.PictureBox()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.grpPackage = New System.Windows.Forms.GroupBox()
        Me.btnOutputErrorList = New System.Windows.Forms.Button()
        Me.txtError = New System.Windows.Forms.TextBox()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblPrintable = New System.Windows.Forms.Label()
        Me.txtPrintable = New System.Windows.Forms.TextBox()
        Me.grpSearch = New System.Windows.Forms.GroupBox()
        Me.btnSerach = New System.Windows.Forms.Button()
        Me.txtPkgID = New System.Windows.Forms.TextBox()
        Me.rdoError = New System.Windows.Forms.RadioButton()
        Me.lblPkgID = New System.Windows.Forms.Label()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.lblRefNo = New System.Windows.Forms.Label()
        Me.lblTarget = New System.Windows.Forms.Label()
        Me.txtRefNo = New System.Windows.Forms.TextBox()
        Me.btnCheckAll = New System.Windows.Forms.Button()
        Me.grpBack = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPackage.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.grpBack.SuspendLayout()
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
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.AllowUserToDeleteRows = False
        Me.dgvResult.AllowUserToResizeRows = False
        Me.dgvResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvResultCol01, Me.dgvResultCol02, Me.dgvResultCol03, Me.dgvResultCol04, Me.dgvResultCol05, Me.dgvResultCol06, Me.dgvResultCol07, Me.dgvResultCol08, Me.dgvResultCol09, Me.dgvResultCol10, Me.dgvResultCol11, Me.dgvResultCol12, Me.dgvResultCol13, Me.dgvResultCol14, Me.dgvResultCol15, Me.dgvResultCol16, Me.dgvResultCol17, Me.dgvResultCol18, Me.dgvResultCol19, Me.dgvResultCol20, Me.dgvResultCol21, Me.dgvResultCol22, Me.dgvResultCol23, Me.dgvResultCol24, Me.dgvResultCol25, Me.dgvResultCol26, Me.dgvResultCol27, Me.dgvResultCol28, Me.dgvResultCol29})
        Me.dgvResult.Location = New System.Drawing.Point(23, 347)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvResult.Size = New System.Drawing.Size(1152, 299)
        Me.dgvResult.TabIndex = 127
        Me.dgvResult.TabStop = False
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
        Me.dgvResultCol03.HeaderText = "REFERENCE NO."
        Me.dgvResultCol03.Name = "dgvResultCol03"
        Me.dgvResultCol03.ReadOnly = True
        Me.dgvResultCol03.Width = 150
        '
        'dgvResultCol04
        '
        Me.dgvResultCol04.HeaderText = "SHIPPING DATE"
        Me.dgvResultCol04.Name = "dgvResultCol04"
        Me.dgvResultCol04.ReadOnly = True
        Me.dgvResultCol04.Width = 135
        '
        'dgvResultCol05
        '
        Me.dgvResultCol05.HeaderText = "PACKAGE ID"
        Me.dgvResultCol05.Name = "dgvResultCol05"
        Me.dgvResultCol05.ReadOnly = True
        Me.dgvResultCol05.Width = 150
        '
        'dgvResultCol06
        '
        Me.dgvResultCol06.HeaderText = "TRACKING NO."
        Me.dgvResultCol06.Name = "dgvResultCol06"
        Me.dgvResultCol06.ReadOnly = True
        Me.dgvResultCol06.Width = 131
        '
        'dgvResultCol07
        '
        Me.dgvResultCol07.HeaderText = "D/N"
        Me.dgvResultCol07.Name = "dgvResultCol07"
        Me.dgvResultCol07.ReadOnly = True
        Me.dgvResultCol07.Width = 56
        '
        'dgvResultCol08
        '
        Me.dgvResultCol08.HeaderText = "HANDLING TYPE"
        Me.dgvResultCol08.Name = "dgvResultCol08"
        Me.dgvResultCol08.ReadOnly = True
        Me.dgvResultCol08.Width = 141
        '
        'dgvResultCol09
        '
        Me.dgvResultCol09.HeaderText = "SHIP TO NAME"
        Me.dgvResultCol09.Name = "dgvResultCol09"
        Me.dgvResultCol09.ReadOnly = True
        Me.dgvResultCol09.Width = 150
        '
        'dgvResultCol10
        '
        Me.dgvResultCol10.HeaderText = "SHIP TO ADDRESS1"
        Me.dgvResultCol10.Name = "dgvResultCol10"
        Me.dgvResultCol10.ReadOnly = True
        Me.dgvResultCol10.Width = 164
        '
        'dgvResultCol11
        '
        Me.dgvResultCol11.HeaderText = "SHIP TO ADDRESS2"
        Me.dgvResultCol11.Name = "dgvResultCol11"
        Me.dgvResultCol11.ReadOnly = True
        Me.dgvResultCol11.Width = 164
        '
        'dgvResultCol12
        '
        Me.dgvResultCol12.HeaderText = "SHIP TO ADDRESS3"
        Me.dgvResultCol12.Name = "dgvResultCol12"
        Me.dgvResultCol12.ReadOnly = True
        Me.dgvResultCol12.Width = 164
        '
        'dgvResultCol13
        '
        Me.dgvResultCol13.HeaderText = "SHIP TO ADDRESS4"
        Me.dgvResultCol13.Name = "dgvResultCol13"
        Me.dgvResultCol13.ReadOnly = True
        Me.dgvResultCol13.Width = 164
        '
        'dgvResultCol14
        '
        Me.dgvResultCol14.HeaderText = "SHIP TO PHONE"
        Me.dgvResultCol14.Name = "dgvResultCol14"
        Me.dgvResultCol14.ReadOnly = True
        Me.dgvResultCol14.Width = 138
        '
        'dgvResultCol15
        '
        Me.dgvResultCol15.HeaderText = "SHIP TO POSTAL CODE"
        Me.dgvResultCol15.Name = "dgvResultCol15"
        Me.dgvResultCol15.ReadOnly = True
        Me.dgvResultCol15.Width = 188
        '
        'dgvResultCol16
        '
        Me.dgvResultCol16.HeaderText = "KATAKANA"
        Me.dgvResultCol16.Name = "dgvResultCol16"
        Me.dgvResultCol16.ReadOnly = True
        Me.dgvResultCol16.Width = 103
        '
        'dgvResultCol17
        '
        Me.dgvResultCol17.HeaderText = "WT UNIT"
        Me.dgvResultCol17.Name = "dgvResultCol17"
        Me.dgvResultCol17.ReadOnly = True
        Me.dgvResultCol17.Width = 89
        '
        'dgvResultCol18
        '
        Me.dgvResultCol18.HeaderText = "CURRENCY"
        Me.dgvResultCol18.Name = "dgvResultCol18"
        Me.dgvResultCol18.ReadOnly = True
        Me.dgvResultCol18.Width = 109
        '
        'dgvResultCol19
        '
        Me.dgvResultCol19.HeaderText = "PAY TERM"
        Me.dgvResultCol19.Name = "dgvResultCol19"
        Me.dgvResultCol19.ReadOnly = True
        Me.dgvResultCol19.Width = 101
        '
        'dgvResultCol20
        '
        Me.dgvResultCol20.HeaderText = "ADVANCED NOTICE"
        Me.dgvResultCol20.Name = "dgvResultCol20"
        Me.dgvResultCol20.ReadOnly = True
        Me.dgvResultCol20.Width = 162
        '
        'dgvResultCol21
        '
        Me.dgvResultCol21.HeaderText = "SHIP TO E-MAIL"
        Me.dgvResultCol21.Name = "dgvResultCol21"
        Me.dgvResultCol21.ReadOnly = True
        Me.dgvResultCol21.Width = 150
        '
        'dgvResultCol22
        '
        Me.dgvResultCol22.HeaderText = "ADVANCED TYPE"
        Me.dgvResultCol22.Name = "dgvResultCol22"
        Me.dgvResultCol22.ReadOnly = True
        Me.dgvResultCol22.Width = 147
        '
        'dgvResultCol23
        '
        Me.dgvResultCol23.HeaderText = "E.D.T"
        Me.dgvResultCol23.Name = "dgvResultCol23"
        Me.dgvResultCol23.ReadOnly = True
        Me.dgvResultCol23.Width = 69
        '
        'dgvResultCol24
        '
        Me.dgvResultCol24.HeaderText = "REMARK1"
        Me.dgvResultCol24.Name = "dgvResultCol24"
        Me.dgvResultCol24.ReadOnly = True
        Me.dgvResultCol24.Width = 99
        '
        'dgvResultCol25
        '
        Me.dgvResultCol25.HeaderText = "REMARK2"
        Me.dgvResultCol25.Name = "dgvResultCol25"
        Me.dgvResultCol25.ReadOnly = True
        Me.dgvResultCol25.Width = 99
        '
        'dgvResultCol26
        '
        Me.dgvResultCol26.HeaderText = "PACKAGE GWT"
        Me.dgvResultCol26.Name = "dgvResultCol26"
        Me.dgvResultCol26.ReadOnly = True
        Me.dgvResultCol26.Width = 135
        '
        'dgvResultCol27
        '
        Me.dgvResultCol27.HeaderText = "PACKAGE VWT"
        Me.dgvResultCol27.Name = "dgvResultCol27"
        Me.dgvResultCol27.ReadOnly = True
        Me.dgvResultCol27.Width = 133
        '
        'dgvResultCol28
        '
        Me.dgvResultCol28.HeaderText = "H/C"
        Me.dgvResultCol28.Name = "dgvResultCol28"
        Me.dgvResultCol28.ReadOnly = True
        '
        'dgvResultCol29
        '
        Me.dgvResultCol29.HeaderText = "LineNoIN"
        Me.dgvResultCol29.Name = "dgvResultCol29"
        Me.dgvResultCol29.ReadOnly = True
        Me.dgvResultCol29.Visible = False
        Me.dgvResultCol29.Width = 89
        '
        'lblRed
        '
        Me.lblRed.AutoSize = True
        Me.lblRed.BackColor = System.Drawing.Color.Red
        Me.lblRed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRed.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRed.ForeColor = System.Drawing.Color.Moccasin
        Me.lblRed.Location = New System.Drawing.Point(23, 653)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.Size = New System.Drawing.Size(50, 18)
        Me.lblRed.TabIndex = 141
        Me.lblRed.Text = "          "
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Black
        Me.lblNote.Location = New System.Drawing.Point(81, 655)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(283, 15)
        Me.lblNote.TabIndex = 142
        Me.lblNote.Text = "Required Value. Please enter correct value to Print."
        '
        'picYship
        '
        Me.picYship.Image = CType(resources.GetObject("picYship.Image"), System.Drawing.Image)
        Me.picYship.Location = New System.Drawing.Point(2, 2)
        Me.picYship.Name = "picYship"
        Me.picYship.Size = New System.Drawing.Size(103, 47)
        Me.picYship.TabIndex = 156
        Me.picYship.TabStop = False
        '
        'picCats
        '
        Me.picCats.Image = CType(resources.GetObject("picCats.Image"), System.Drawing.Image)
        Me.picCats.Location = New System.Drawing.Point(1263, -2)
        Me.picCats.Name = "picCats"
        Me.picCats.Size = New System.Drawing.Size(76, 50)
        Me.picCats.TabIndex = 155
        Me.picCats.TabStop = False
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(114, 31)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(0, 17)
        Me.lblShipper.TabIndex = 159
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
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1215, 24)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 5
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnClearAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(202, 248)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(130, 33)
        Me.btnClearAll.TabIndex = 8
        Me.btnClearAll.Text = "CLEAR ALL"
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(1200, 385)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 33)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "SAVE"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnPrint.ForeColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(1200, 329)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(130, 33)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "PRINT"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPreview.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkPreview.ForeColor = System.Drawing.Color.Black
        Me.chkPreview.Location = New System.Drawing.Point(1200, 293)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(89, 20)
        Me.chkPreview.TabIndex = 11
        Me.chkPreview.Text = "PREVIEW"
        Me.chkPreview.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1200, 560)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(130, 33)
        Me.btnBack.TabIndex = 14
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.ForeColor = System.Drawing.Color.Black
        Me.txtNote.Location = New System.Drawing.Point(1191, 598)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(157, 39)
        Me.txtNote.TabIndex = 144
        Me.txtNote.TabStop = False
        Me.txtNote.Text = "If you press ""BACK"" before saving, data will be lost."
        '
        'grpPackage
        '
        Me.grpPackage.Controls.Add(Me.btnOutputErrorList)
        Me.grpPackage.Controls.Add(Me.txtError)
        Me.grpPackage.Controls.Add(Me.lblError)
        Me.grpPackage.Controls.Add(Me.lblPrintable)
        Me.grpPackage.Controls.Add(Me.txtPrintable)
        Me.grpPackage.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpPackage.ForeColor = System.Drawing.Color.Black
        Me.grpPackage.Location = New System.Drawing.Point(688, 22)
        Me.grpPackage.Name = "grpPackage"
        Me.grpPackage.Size = New System.Drawing.Size(489, 207)
        Me.grpPackage.TabIndex = 1
        Me.grpPackage.TabStop = False
        Me.grpPackage.Text = "PACKAGE COUNT"
        '
        'btnOutputErrorList
        '
        Me.btnOutputErrorList.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOutputErrorList.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnOutputErrorList.ForeColor = System.Drawing.SystemColors.Info
        Me.btnOutputErrorList.Location = New System.Drawing.Point(261, 159)
        Me.btnOutputErrorList.Name = "btnOutputErrorList"
        Me.btnOutputErrorList.Size = New System.Drawing.Size(180, 33)
        Me.btnOutputErrorList.TabIndex = 6
        Me.btnOutputErrorList.Text = "OUTPUT ERROR LIST"
        Me.btnOutputErrorList.UseVisualStyleBackColor = False
        '
        'txtError
        '
        Me.txtError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtError.Location = New System.Drawing.Point(162, 118)
        Me.txtError.Name = "txtError"
        Me.txtError.ReadOnly = True
        Me.txtError.Size = New System.Drawing.Size(78, 23)
        Me.txtError.TabIndex = 120
        Me.txtError.TabStop = False
        Me.txtError.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.BackColor = System.Drawing.Color.Red
        Me.lblError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblError.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblError.ForeColor = System.Drawing.Color.Moccasin
        Me.lblError.Location = New System.Drawing.Point(46, 121)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(92, 18)
        Me.lblError.TabIndex = 118
        Me.lblError.Text = "    ERROR    "
        '
        'lblPrintable
        '
        Me.lblPrintable.AutoSize = True
        Me.lblPrintable.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.lblPrintable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintable.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPrintable.Location = New System.Drawing.Point(46, 56)
        Me.lblPrintable.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.lblPrintable.Name = "lblPrintable"
        Me.lblPrintable.Size = New System.Drawing.Size(92, 18)
        Me.lblPrintable.TabIndex = 114
        Me.lblPrintable.Text = " PRINTABLE "
        '
        'txtPrintable
        '
        Me.txtPrintable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrintable.Location = New System.Drawing.Point(162, 53)
        Me.txtPrintable.Name = "txtPrintable"
        Me.txtPrintable.ReadOnly = True
        Me.txtPrintable.Size = New System.Drawing.Size(78, 23)
        Me.txtPrintable.TabIndex = 119
        Me.txtPrintable.TabStop = False
        Me.txtPrintable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpSearch
        '
        Me.grpSearch.Controls.Add(Me.btnSerach)
        Me.grpSearch.Controls.Add(Me.txtPkgID)
        Me.grpSearch.Controls.Add(Me.rdoError)
        Me.grpSearch.Controls.Add(Me.lblPkgID)
        Me.grpSearch.Controls.Add(Me.rdoAll)
        Me.grpSearch.Controls.Add(Me.lblRefNo)
        Me.grpSearch.Controls.Add(Me.lblTarget)
        Me.grpSearch.Controls.Add(Me.txtRefNo)
        Me.grpSearch.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpSearch.ForeColor = System.Drawing.Color.Black
        Me.grpSearch.Location = New System.Drawing.Point(25, 22)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(612, 207)
        Me.grpSearch.TabIndex = 0
        Me.grpSearch.TabStop = False
        Me.grpSearch.Text = "SEARCH CONDITION"
        '
        'btnSerach
        '
        Me.btnSerach.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSerach.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSerach.ForeColor = System.Drawing.SystemColors.Info
        Me.btnSerach.Location = New System.Drawing.Point(435, 159)
        Me.btnSerach.Name = "btnSerach"
        Me.btnSerach.Size = New System.Drawing.Size(130, 33)
        Me.btnSerach.TabIndex = 5
        Me.btnSerach.Text = "SEARCH"
        Me.btnSerach.UseVisualStyleBackColor = False
        '
        'txtPkgID
        '
        Me.txtPkgID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPkgID.Location = New System.Drawing.Point(192, 121)
        Me.txtPkgID.Name = "txtPkgID"
        Me.txtPkgID.Size = New System.Drawing.Size(233, 23)
        Me.txtPkgID.TabIndex = 4
        Me.txtPkgID.Tag = "C0"
        '
        'rdoError
        '
        Me.rdoError.AutoSize = True
        Me.rdoError.Checked = True
        Me.rdoError.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoError.Location = New System.Drawing.Point(274, 38)
        Me.rdoError.Name = "rdoError"
        Me.rdoError.Size = New System.Drawing.Size(76, 20)
        Me.rdoError.TabIndex = 2
        Me.rdoError.TabStop = True
        Me.rdoError.Text = "ERROR"
        Me.rdoError.UseVisualStyleBackColor = True
        '
        'lblPkgID
        '
        Me.lblPkgID.AutoSize = True
        Me.lblPkgID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPkgID.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPkgID.Location = New System.Drawing.Point(32, 127)
        Me.lblPkgID.Name = "lblPkgID"
        Me.lblPkgID.Size = New System.Drawing.Size(90, 16)
        Me.lblPkgID.TabIndex = 118
        Me.lblPkgID.Text = "PACKAGE ID"
        '
        'rdoAll
        '
        Me.rdoAll.AutoSize = True
        Me.rdoAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rdoAll.Location = New System.Drawing.Point(192, 38)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(51, 20)
        Me.rdoAll.TabIndex = 1
        Me.rdoAll.Text = "ALL"
        Me.rdoAll.UseVisualStyleBackColor = True
        '
        'lblRefNo
        '
        Me.lblRefNo.AutoSize = True
        Me.lblRefNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRefNo.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblRefNo.Location = New System.Drawing.Point(32, 82)
        Me.lblRefNo.Name = "lblRefNo"
        Me.lblRefNo.Size = New System.Drawing.Size(120, 16)
        Me.lblRefNo.TabIndex = 114
        Me.lblRefNo.Text = "REFERENCE NO."
        '
        'lblTarget
        '
        Me.lblTarget.AutoSize = True
        Me.lblTarget.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTarget.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTarget.Location = New System.Drawing.Point(32, 42)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(103, 16)
        Me.lblTarget.TabIndex = 113
        Me.lblTarget.Text = "TARGET DATA"
        '
        'txtRefNo
        '
        Me.txtRefNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRefNo.Location = New System.Drawing.Point(192, 79)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(233, 23)
        Me.txtRefNo.TabIndex = 3
        Me.txtRefNo.Tag = "C0"
        '
        'btnCheckAll
        '
        Me.btnCheckAll.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnCheckAll.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnCheckAll.ForeColor = System.Drawing.Color.White
        Me.btnCheckAll.Location = New System.Drawing.Point(30, 248)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.Size = New System.Drawing.Size(130, 33)
        Me.btnCheckAll.TabIndex = 7
        Me.btnCheckAll.Text = "CHECK ALL"
        Me.btnCheckAll.UseVisualStyleBackColor = False
        '
        'grpBack
        '
        Me.grpBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBack.Controls.Add(Me.btnDelete)
        Me.grpBack.Controls.Add(Me.btnEdit)
        Me.grpBack.Controls.Add(Me.btnCheckAll)
        Me.grpBack.Controls.Add(Me.grpSearch)
        Me.grpBack.Controls.Add(Me.grpPackage)
        Me.grpBack.Controls.Add(Me.txtNote)
        Me.grpBack.Controls.Add(Me.btnBack)
        Me.grpBack.Controls.Add(Me.chkPreview)
        Me.grpBack.Controls.Add(Me.btnPrint)
        Me.grpBack.Controls.Add(Me.btnSave)
        Me.grpBack.Controls.Add(Me.btnClearAll)
        Me.grpBack.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.grpBack.Location = New System.Drawing.Point(-2, 55)
        Me.grpBack.Name = "grpBack"
        Me.grpBack.Size = New System.Drawing.Size(1353, 676)
        Me.grpBack.TabIndex = 4
        Me.grpBack.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(1047, 248)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(130, 33)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "DELETE"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnEdit.ForeColor = System.Drawing.Color.White
        Me.btnEdit.Location = New System.Drawing.Point(862, 248)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(130, 33)
        Me.btnEdit.TabIndex = 9
        Me.btnEdit.Text = "EDIT"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'frmImportResult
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
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.lblRed)
        Me.Controls.Add(Me.dgvResult)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.grpBack)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmImportResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IMPORT RESULT"
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPackage.ResumeLayout(False)
        Me.grpPackage.PerformLayout()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.grpBack.ResumeLayout(False)
        Me.grpBack.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblRed As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents picYship As System.Windows.Forms.PictureBox
    Friend WithEvents picCats As System.Windows.Forms.PictureBox
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents grpPackage As System.Windows.Forms.GroupBox
    Friend WithEvents btnOutputErrorList As System.Windows.Forms.Button
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lblPrintable As System.Windows.Forms.Label
    Friend WithEvents txtPrintable As System.Windows.Forms.TextBox
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents btnSerach As System.Windows.Forms.Button
    Friend WithEvents txtPkgID As System.Windows.Forms.TextBox
    Friend WithEvents rdoError As System.Windows.Forms.RadioButton
    Friend WithEvents lblPkgID As System.Windows.Forms.Label
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents lblRefNo As System.Windows.Forms.Label
    Friend WithEvents lblTarget As System.Windows.Forms.Label
    Friend WithEvents txtRefNo As System.Windows.Forms.TextBox
    Friend WithEvents btnCheckAll As System.Windows.Forms.Button
    Friend WithEvents grpBack As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents dgvResultCol01 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol02 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvResultCol03 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol04 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol05 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol06 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol07 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol08 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol09 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResultCol29 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
