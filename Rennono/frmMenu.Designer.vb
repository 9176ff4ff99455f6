<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.cmbShipper = New System.Windows.Forms.ComboBox()
        Me.grpDailyOperation = New System.Windows.Forms.GroupBox()
        Me.btnHistoryAddSIData = New System.Windows.Forms.Button()
        Me.btnSendData = New System.Windows.Forms.Button()
        Me.btnPrintLabel = New System.Windows.Forms.Button()
        Me.btnSIDataImport = New System.Windows.Forms.Button()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.btnShipperSetting = New System.Windows.Forms.Button()
        Me.btnMasterMaintenance = New System.Windows.Forms.Button()
        Me.btnSystemSetting = New System.Windows.Forms.Button()
        Me.btnBackupReload = New System.Windows.Forms.Button()
        Me.grpNotPrinted = New System.Windows.Forms.GroupBox()
        Me.lblPkgNotPrintedNum = New System.Windows.Forms.Label()
        Me.lblOrdNotPrintedNum = New System.Windows.Forms.Label()
        Me.lblPkgNotPrinted = New System.Windows.Forms.Label()
        Me.lblOrdNotPrinted = New System.Windows.Forms.Label()
        Me.grpNotTransmitted = New System.Windows.Forms.GroupBox()
        Me.lblPkgNotTransmittedNum = New System.Windows.Forms.Label()
        Me.lblOrdNotTransmittedNum = New System.Windows.Forms.Label()
        Me.lblPkgNotTransmitted = New System.Windows.Forms.Label()
        Me.lblOrdNotTransmitted = New System.Windows.Forms.Label()
        Me.grpShipperSelection = New System.Windows.Forms.GroupBox()
        Me.picYship = New System.Windows.Forms.PictureBox()
        Me.picCats = New System.Windows.Forms.PictureBox()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblVersionNum = New System.Windows.Forms.Label()
        Me.grpBack = New System.Windows.Forms.GroupBox()
        Me.GbProgress = New System.Windows.Forms.GroupBox()
        Me.lblImporting = New System.Windows.Forms.Label()
        Me.grpDailyOperation.SuspendLayout()
        Me.grpNotPrinted.SuspendLayout()
        Me.grpNotTransmitted.SuspendLayout()
        Me.grpShipperSelection.SuspendLayout()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBack.SuspendLayout()
        Me.GbProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Green
        Me.lblGreen.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreen.ForeColor = System.Drawing.Color.White
        Me.lblGreen.Location = New System.Drawing.Point(-1, 56)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(1351, 13)
        Me.lblGreen.TabIndex = 105
        '
        'cmbShipper
        '
        Me.cmbShipper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShipper.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.cmbShipper.ForeColor = System.Drawing.Color.Black
        Me.cmbShipper.FormattingEnabled = True
        Me.cmbShipper.Items.AddRange(New Object() {"Please select"})
        Me.cmbShipper.Location = New System.Drawing.Point(17, 30)
        Me.cmbShipper.Name = "cmbShipper"
        Me.cmbShipper.Size = New System.Drawing.Size(978, 24)
        Me.cmbShipper.TabIndex = 1
        Me.cmbShipper.Tag = ""
        '
        'grpDailyOperation
        '
        Me.grpDailyOperation.Controls.Add(Me.btnHistoryAddSIData)
        Me.grpDailyOperation.Controls.Add(Me.btnSendData)
        Me.grpDailyOperation.Controls.Add(Me.btnPrintLabel)
        Me.grpDailyOperation.Controls.Add(Me.btnSIDataImport)
        Me.grpDailyOperation.Controls.Add(Me.btnReport)
        Me.grpDailyOperation.ForeColor = System.Drawing.Color.Black
        Me.grpDailyOperation.Location = New System.Drawing.Point(17, 77)
        Me.grpDailyOperation.Name = "grpDailyOperation"
        Me.grpDailyOperation.Size = New System.Drawing.Size(978, 110)
        Me.grpDailyOperation.TabIndex = 7
        Me.grpDailyOperation.TabStop = False
        Me.grpDailyOperation.Text = "DAILY OPERATION"
        '
        'btnHistoryAddSIData
        '
        Me.btnHistoryAddSIData.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnHistoryAddSIData.Enabled = False
        Me.btnHistoryAddSIData.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnHistoryAddSIData.ForeColor = System.Drawing.Color.White
        Me.btnHistoryAddSIData.Location = New System.Drawing.Point(221, 37)
        Me.btnHistoryAddSIData.Name = "btnHistoryAddSIData"
        Me.btnHistoryAddSIData.Size = New System.Drawing.Size(140, 45)
        Me.btnHistoryAddSIData.TabIndex = 3
        Me.btnHistoryAddSIData.Text = "HISTORY/ADD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "S/I DATA"
        Me.btnHistoryAddSIData.UseVisualStyleBackColor = False
        '
        'btnSendData
        '
        Me.btnSendData.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSendData.Enabled = False
        Me.btnSendData.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSendData.ForeColor = System.Drawing.Color.White
        Me.btnSendData.Location = New System.Drawing.Point(606, 36)
        Me.btnSendData.Name = "btnSendData"
        Me.btnSendData.Size = New System.Drawing.Size(140, 45)
        Me.btnSendData.TabIndex = 5
        Me.btnSendData.Text = "SEND DATA"
        Me.btnSendData.UseVisualStyleBackColor = False
        '
        'btnPrintLabel
        '
        Me.btnPrintLabel.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPrintLabel.Enabled = False
        Me.btnPrintLabel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnPrintLabel.ForeColor = System.Drawing.Color.White
        Me.btnPrintLabel.Location = New System.Drawing.Point(416, 36)
        Me.btnPrintLabel.Name = "btnPrintLabel"
        Me.btnPrintLabel.Size = New System.Drawing.Size(140, 45)
        Me.btnPrintLabel.TabIndex = 4
        Me.btnPrintLabel.Text = "PRINT LABEL"
        Me.btnPrintLabel.UseVisualStyleBackColor = False
        '
        'btnSIDataImport
        '
        Me.btnSIDataImport.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSIDataImport.Enabled = False
        Me.btnSIDataImport.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSIDataImport.ForeColor = System.Drawing.Color.White
        Me.btnSIDataImport.Location = New System.Drawing.Point(33, 37)
        Me.btnSIDataImport.Name = "btnSIDataImport"
        Me.btnSIDataImport.Size = New System.Drawing.Size(140, 45)
        Me.btnSIDataImport.TabIndex = 2
        Me.btnSIDataImport.Text = "S/I DATA" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IMPORT"
        Me.btnSIDataImport.UseVisualStyleBackColor = False
        '
        'btnReport
        '
        Me.btnReport.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnReport.Enabled = False
        Me.btnReport.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnReport.ForeColor = System.Drawing.Color.White
        Me.btnReport.Location = New System.Drawing.Point(793, 36)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(140, 45)
        Me.btnReport.TabIndex = 6
        Me.btnReport.Text = "REPORT"
        Me.btnReport.UseVisualStyleBackColor = False
        '
        'btnShipperSetting
        '
        Me.btnShipperSetting.BackColor = System.Drawing.Color.CadetBlue
        Me.btnShipperSetting.Enabled = False
        Me.btnShipperSetting.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnShipperSetting.ForeColor = System.Drawing.Color.White
        Me.btnShipperSetting.Location = New System.Drawing.Point(50, 213)
        Me.btnShipperSetting.Name = "btnShipperSetting"
        Me.btnShipperSetting.Size = New System.Drawing.Size(140, 45)
        Me.btnShipperSetting.TabIndex = 8
        Me.btnShipperSetting.Text = "SHIPPER SETTING"
        Me.btnShipperSetting.UseVisualStyleBackColor = False
        '
        'btnMasterMaintenance
        '
        Me.btnMasterMaintenance.BackColor = System.Drawing.Color.CadetBlue
        Me.btnMasterMaintenance.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnMasterMaintenance.ForeColor = System.Drawing.Color.White
        Me.btnMasterMaintenance.Location = New System.Drawing.Point(238, 214)
        Me.btnMasterMaintenance.Name = "btnMasterMaintenance"
        Me.btnMasterMaintenance.Size = New System.Drawing.Size(140, 45)
        Me.btnMasterMaintenance.TabIndex = 9
        Me.btnMasterMaintenance.Text = "MASTER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MAINTENANCE"
        Me.btnMasterMaintenance.UseVisualStyleBackColor = False
        '
        'btnSystemSetting
        '
        Me.btnSystemSetting.BackColor = System.Drawing.Color.CadetBlue
        Me.btnSystemSetting.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSystemSetting.ForeColor = System.Drawing.Color.White
        Me.btnSystemSetting.Location = New System.Drawing.Point(433, 213)
        Me.btnSystemSetting.Name = "btnSystemSetting"
        Me.btnSystemSetting.Size = New System.Drawing.Size(140, 45)
        Me.btnSystemSetting.TabIndex = 10
        Me.btnSystemSetting.Text = "SYSTEM SETTING"
        Me.btnSystemSetting.UseVisualStyleBackColor = False
        '
        'btnBackupReload
        '
        Me.btnBackupReload.BackColor = System.Drawing.Color.CadetBlue
        Me.btnBackupReload.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBackupReload.ForeColor = System.Drawing.Color.White
        Me.btnBackupReload.Location = New System.Drawing.Point(623, 213)
        Me.btnBackupReload.Name = "btnBackupReload"
        Me.btnBackupReload.Size = New System.Drawing.Size(140, 45)
        Me.btnBackupReload.TabIndex = 11
        Me.btnBackupReload.Text = "BACKUP/RELOAD"
        Me.btnBackupReload.UseVisualStyleBackColor = False
        '
        'grpNotPrinted
        '
        Me.grpNotPrinted.Controls.Add(Me.lblPkgNotPrintedNum)
        Me.grpNotPrinted.Controls.Add(Me.lblOrdNotPrintedNum)
        Me.grpNotPrinted.Controls.Add(Me.lblPkgNotPrinted)
        Me.grpNotPrinted.Controls.Add(Me.lblOrdNotPrinted)
        Me.grpNotPrinted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpNotPrinted.ForeColor = System.Drawing.Color.Black
        Me.grpNotPrinted.Location = New System.Drawing.Point(1030, 22)
        Me.grpNotPrinted.Name = "grpNotPrinted"
        Me.grpNotPrinted.Size = New System.Drawing.Size(239, 100)
        Me.grpNotPrinted.TabIndex = 83
        Me.grpNotPrinted.TabStop = False
        Me.grpNotPrinted.Text = "NOT PRINTED"
        '
        'lblPkgNotPrintedNum
        '
        Me.lblPkgNotPrintedNum.AutoSize = True
        Me.lblPkgNotPrintedNum.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPkgNotPrintedNum.ForeColor = System.Drawing.Color.Black
        Me.lblPkgNotPrintedNum.Location = New System.Drawing.Point(145, 62)
        Me.lblPkgNotPrintedNum.Name = "lblPkgNotPrintedNum"
        Me.lblPkgNotPrintedNum.Size = New System.Drawing.Size(16, 16)
        Me.lblPkgNotPrintedNum.TabIndex = 3
        Me.lblPkgNotPrintedNum.Text = "0"
        '
        'lblOrdNotPrintedNum
        '
        Me.lblOrdNotPrintedNum.AutoSize = True
        Me.lblOrdNotPrintedNum.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblOrdNotPrintedNum.ForeColor = System.Drawing.Color.Black
        Me.lblOrdNotPrintedNum.Location = New System.Drawing.Point(145, 25)
        Me.lblOrdNotPrintedNum.Name = "lblOrdNotPrintedNum"
        Me.lblOrdNotPrintedNum.Size = New System.Drawing.Size(16, 16)
        Me.lblOrdNotPrintedNum.TabIndex = 2
        Me.lblOrdNotPrintedNum.Text = "0"
        '
        'lblPkgNotPrinted
        '
        Me.lblPkgNotPrinted.AutoSize = True
        Me.lblPkgNotPrinted.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPkgNotPrinted.ForeColor = System.Drawing.Color.Black
        Me.lblPkgNotPrinted.Location = New System.Drawing.Point(28, 62)
        Me.lblPkgNotPrinted.Name = "lblPkgNotPrinted"
        Me.lblPkgNotPrinted.Size = New System.Drawing.Size(73, 16)
        Me.lblPkgNotPrinted.TabIndex = 1
        Me.lblPkgNotPrinted.Text = "PACKAGE"
        '
        'lblOrdNotPrinted
        '
        Me.lblOrdNotPrinted.AutoSize = True
        Me.lblOrdNotPrinted.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblOrdNotPrinted.ForeColor = System.Drawing.Color.Black
        Me.lblOrdNotPrinted.Location = New System.Drawing.Point(28, 25)
        Me.lblOrdNotPrinted.Name = "lblOrdNotPrinted"
        Me.lblOrdNotPrinted.Size = New System.Drawing.Size(58, 16)
        Me.lblOrdNotPrinted.TabIndex = 0
        Me.lblOrdNotPrinted.Text = "ORDER"
        '
        'grpNotTransmitted
        '
        Me.grpNotTransmitted.Controls.Add(Me.lblPkgNotTransmittedNum)
        Me.grpNotTransmitted.Controls.Add(Me.lblOrdNotTransmittedNum)
        Me.grpNotTransmitted.Controls.Add(Me.lblPkgNotTransmitted)
        Me.grpNotTransmitted.Controls.Add(Me.lblOrdNotTransmitted)
        Me.grpNotTransmitted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpNotTransmitted.ForeColor = System.Drawing.Color.Black
        Me.grpNotTransmitted.Location = New System.Drawing.Point(1030, 146)
        Me.grpNotTransmitted.Name = "grpNotTransmitted"
        Me.grpNotTransmitted.Size = New System.Drawing.Size(239, 100)
        Me.grpNotTransmitted.TabIndex = 84
        Me.grpNotTransmitted.TabStop = False
        Me.grpNotTransmitted.Text = "NOT TRANSMITTED"
        '
        'lblPkgNotTransmittedNum
        '
        Me.lblPkgNotTransmittedNum.AutoSize = True
        Me.lblPkgNotTransmittedNum.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPkgNotTransmittedNum.ForeColor = System.Drawing.Color.Black
        Me.lblPkgNotTransmittedNum.Location = New System.Drawing.Point(145, 62)
        Me.lblPkgNotTransmittedNum.Name = "lblPkgNotTransmittedNum"
        Me.lblPkgNotTransmittedNum.Size = New System.Drawing.Size(16, 16)
        Me.lblPkgNotTransmittedNum.TabIndex = 4
        Me.lblPkgNotTransmittedNum.Text = "0"
        '
        'lblOrdNotTransmittedNum
        '
        Me.lblOrdNotTransmittedNum.AutoSize = True
        Me.lblOrdNotTransmittedNum.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblOrdNotTransmittedNum.ForeColor = System.Drawing.Color.Black
        Me.lblOrdNotTransmittedNum.Location = New System.Drawing.Point(145, 28)
        Me.lblOrdNotTransmittedNum.Name = "lblOrdNotTransmittedNum"
        Me.lblOrdNotTransmittedNum.Size = New System.Drawing.Size(16, 16)
        Me.lblOrdNotTransmittedNum.TabIndex = 3
        Me.lblOrdNotTransmittedNum.Text = "0"
        '
        'lblPkgNotTransmitted
        '
        Me.lblPkgNotTransmitted.AutoSize = True
        Me.lblPkgNotTransmitted.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPkgNotTransmitted.ForeColor = System.Drawing.Color.Black
        Me.lblPkgNotTransmitted.Location = New System.Drawing.Point(28, 62)
        Me.lblPkgNotTransmitted.Name = "lblPkgNotTransmitted"
        Me.lblPkgNotTransmitted.Size = New System.Drawing.Size(73, 16)
        Me.lblPkgNotTransmitted.TabIndex = 2
        Me.lblPkgNotTransmitted.Text = "PACKAGE"
        '
        'lblOrdNotTransmitted
        '
        Me.lblOrdNotTransmitted.AutoSize = True
        Me.lblOrdNotTransmitted.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblOrdNotTransmitted.ForeColor = System.Drawing.Color.Black
        Me.lblOrdNotTransmitted.Location = New System.Drawing.Point(28, 28)
        Me.lblOrdNotTransmitted.Name = "lblOrdNotTransmitted"
        Me.lblOrdNotTransmitted.Size = New System.Drawing.Size(58, 16)
        Me.lblOrdNotTransmitted.TabIndex = 1
        Me.lblOrdNotTransmitted.Text = "ORDER"
        '
        'grpShipperSelection
        '
        Me.grpShipperSelection.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpShipperSelection.Controls.Add(Me.grpNotTransmitted)
        Me.grpShipperSelection.Controls.Add(Me.grpNotPrinted)
        Me.grpShipperSelection.Controls.Add(Me.btnBackupReload)
        Me.grpShipperSelection.Controls.Add(Me.btnSystemSetting)
        Me.grpShipperSelection.Controls.Add(Me.btnMasterMaintenance)
        Me.grpShipperSelection.Controls.Add(Me.btnShipperSetting)
        Me.grpShipperSelection.Controls.Add(Me.grpDailyOperation)
        Me.grpShipperSelection.Controls.Add(Me.cmbShipper)
        Me.grpShipperSelection.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpShipperSelection.ForeColor = System.Drawing.Color.Black
        Me.grpShipperSelection.Location = New System.Drawing.Point(14, 84)
        Me.grpShipperSelection.Name = "grpShipperSelection"
        Me.grpShipperSelection.Size = New System.Drawing.Size(1306, 284)
        Me.grpShipperSelection.TabIndex = 60
        Me.grpShipperSelection.TabStop = False
        Me.grpShipperSelection.Text = "SHIPPER SELECTION"
        '
        'picYship
        '
        Me.picYship.Image = CType(resources.GetObject("picYship.Image"), System.Drawing.Image)
        Me.picYship.Location = New System.Drawing.Point(6, 8)
        Me.picYship.Name = "picYship"
        Me.picYship.Size = New System.Drawing.Size(109, 48)
        Me.picYship.TabIndex = 115
        Me.picYship.TabStop = False
        '
        'picCats
        '
        Me.picCats.Image = CType(resources.GetObject("picCats.Image"), System.Drawing.Image)
        Me.picCats.Location = New System.Drawing.Point(1265, 3)
        Me.picCats.Name = "picCats"
        Me.picCats.Size = New System.Drawing.Size(79, 51)
        Me.picCats.TabIndex = 114
        Me.picCats.TabStop = False
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(117, 35)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(424, 17)
        Me.lblShipper.TabIndex = 113
        Me.lblShipper.Text = "SHIPPER CODE / SHIPPER NAME - DESTINATION COUNTRY"
        '
        'lblShipperTitle
        '
        Me.lblShipperTitle.AutoSize = True
        Me.lblShipperTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipperTitle.ForeColor = System.Drawing.Color.Black
        Me.lblShipperTitle.Location = New System.Drawing.Point(115, 12)
        Me.lblShipperTitle.Name = "lblShipperTitle"
        Me.lblShipperTitle.Size = New System.Drawing.Size(83, 22)
        Me.lblShipperTitle.TabIndex = 112
        Me.lblShipperTitle.Text = "Shipper"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(1079, 602)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(247, 16)
        Me.lblVersion.TabIndex = 109
        Me.lblVersion.Text = "Ver.          By Galdenex Transport U.S.A."
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(1177, 553)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(145, 40)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "EXIT"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblVersionNum
        '
        Me.lblVersionNum.AutoSize = True
        Me.lblVersionNum.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblVersionNum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVersionNum.Location = New System.Drawing.Point(1107, 602)
        Me.lblVersionNum.Name = "lblVersionNum"
        Me.lblVersionNum.Size = New System.Drawing.Size(40, 16)
        Me.lblVersionNum.TabIndex = 111
        Me.lblVersionNum.Text = "1.0.0"
        Me.lblVersionNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpBack
        '
        Me.grpBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBack.Controls.Add(Me.GbProgress)
        Me.grpBack.Controls.Add(Me.lblVersionNum)
        Me.grpBack.Controls.Add(Me.btnExit)
        Me.grpBack.Controls.Add(Me.lblVersion)
        Me.grpBack.Location = New System.Drawing.Point(-5, 60)
        Me.grpBack.Name = "grpBack"
        Me.grpBack.Size = New System.Drawing.Size(1355, 632)
        Me.grpBack.TabIndex = 111
        Me.grpBack.TabStop = False
        '
        'GbProgress
        '
        Me.GbProgress.Controls.Add(Me.lblImporting)
        Me.GbProgress.Location = New System.Drawing.Point(429, 333)
        Me.GbProgress.Name = "GbProgress"
        Me.GbProgress.Size = New System.Drawing.Size(468, 100)
        Me.GbProgress.TabIndex = 148
        Me.GbProgress.TabStop = False
        Me.GbProgress.Visible = False
        '
        'lblImporting
        '
        Me.lblImporting.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImporting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImporting.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblImporting.ForeColor = System.Drawing.Color.Black
        Me.lblImporting.Location = New System.Drawing.Point(32, 45)
        Me.lblImporting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblImporting.Name = "lblImporting"
        Me.lblImporting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImporting.Size = New System.Drawing.Size(412, 19)
        Me.lblImporting.TabIndex = 217
        Me.lblImporting.Text = "Shrinking database..."
        Me.lblImporting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.picYship)
        Me.Controls.Add(Me.picCats)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblShipperTitle)
        Me.Controls.Add(Me.grpShipperSelection)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.grpBack)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MENU"
        Me.grpDailyOperation.ResumeLayout(False)
        Me.grpNotPrinted.ResumeLayout(False)
        Me.grpNotPrinted.PerformLayout()
        Me.grpNotTransmitted.ResumeLayout(False)
        Me.grpNotTransmitted.PerformLayout()
        Me.grpShipperSelection.ResumeLayout(False)
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBack.ResumeLayout(False)
        Me.grpBack.PerformLayout()
        Me.GbProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents cmbShipper As System.Windows.Forms.ComboBox
    Friend WithEvents grpDailyOperation As System.Windows.Forms.GroupBox
    Friend WithEvents btnHistoryAddSIData As System.Windows.Forms.Button
    Friend WithEvents btnSendData As System.Windows.Forms.Button
    Friend WithEvents btnPrintLabel As System.Windows.Forms.Button
    Friend WithEvents btnSIDataImport As System.Windows.Forms.Button
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents btnShipperSetting As System.Windows.Forms.Button
    Friend WithEvents btnMasterMaintenance As System.Windows.Forms.Button
    Friend WithEvents btnSystemSetting As System.Windows.Forms.Button
    Friend WithEvents btnBackupReload As System.Windows.Forms.Button
    Friend WithEvents grpNotPrinted As System.Windows.Forms.GroupBox
    Friend WithEvents lblPkgNotPrintedNum As System.Windows.Forms.Label
    Friend WithEvents lblOrdNotPrintedNum As System.Windows.Forms.Label
    Friend WithEvents lblPkgNotPrinted As System.Windows.Forms.Label
    Friend WithEvents lblOrdNotPrinted As System.Windows.Forms.Label
    Friend WithEvents grpNotTransmitted As System.Windows.Forms.GroupBox
    Friend WithEvents lblPkgNotTransmittedNum As System.Windows.Forms.Label
    Friend WithEvents lblOrdNotTransmittedNum As System.Windows.Forms.Label
    Friend WithEvents lblPkgNotTransmitted As System.Windows.Forms.Label
    Friend WithEvents lblOrdNotTransmitted As System.Windows.Forms.Label
    Friend WithEvents grpShipperSelection As System.Windows.Forms.GroupBox
    Friend WithEvents picYship As System.Windows.Forms.PictureBox
    Friend WithEvents picCats As System.Windows.Forms.PictureBox
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblVersionNum As System.Windows.Forms.Label
    Friend WithEvents grpBack As System.Windows.Forms.GroupBox
    Friend WithEvents GbProgress As System.Windows.Forms.GroupBox
    Public WithEvents lblImporting As System.Windows.Forms.Label
End Class
