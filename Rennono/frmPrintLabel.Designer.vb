Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintLabel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintLabel))
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.rdoBatchPrint = New System.Windows.Forms.RadioButton()
        Me.rdoScanPrint = New System.Windows.Forms.RadioButton()
        Me.lblPrintType = New System.Windows.Forms.Label()
        Me.lblShippingDate = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpShippingDate = New System.Windows.Forms.DateTimePicker()
        Me.picYship = New System.Windows.Forms.PictureBox()
        Me.picCats = New System.Windows.Forms.PictureBox()
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.lblShipperTitle = New System.Windows.Forms.Label()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPreview.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkPreview.ForeColor = System.Drawing.Color.Black
        Me.chkPreview.Location = New System.Drawing.Point(1108, 463)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(89, 20)
        Me.chkPreview.TabIndex = 5
        Me.chkPreview.Tag = ""
        Me.chkPreview.Text = "PREVIEW"
        Me.chkPreview.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnPrint.ForeColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(1108, 500)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(159, 41)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "PRINT"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1108, 562)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(159, 41)
        Me.btnBack.TabIndex = 7
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNote.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Underline)
        Me.lblNote.ForeColor = System.Drawing.Color.Red
        Me.lblNote.Location = New System.Drawing.Point(981, 428)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(286, 16)
        Me.lblNote.TabIndex = 4
        Me.lblNote.Tag = ""
        Me.lblNote.Text = "Please reprint by using the Shipping History."
        '
        'rdoBatchPrint
        '
        Me.rdoBatchPrint.AutoSize = True
        Me.rdoBatchPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoBatchPrint.ForeColor = System.Drawing.Color.Black
        Me.rdoBatchPrint.Location = New System.Drawing.Point(320, 212)
        Me.rdoBatchPrint.Name = "rdoBatchPrint"
        Me.rdoBatchPrint.Size = New System.Drawing.Size(115, 20)
        Me.rdoBatchPrint.TabIndex = 3
        Me.rdoBatchPrint.Text = "BATCH PRINT"
        Me.rdoBatchPrint.UseVisualStyleBackColor = True
        '
        'rdoScanPrint
        '
        Me.rdoScanPrint.AutoSize = True
        Me.rdoScanPrint.Checked = True
        Me.rdoScanPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoScanPrint.ForeColor = System.Drawing.Color.Black
        Me.rdoScanPrint.Location = New System.Drawing.Point(320, 158)
        Me.rdoScanPrint.Name = "rdoScanPrint"
        Me.rdoScanPrint.Size = New System.Drawing.Size(107, 20)
        Me.rdoScanPrint.TabIndex = 2
        Me.rdoScanPrint.TabStop = True
        Me.rdoScanPrint.Text = "SCAN PRINT"
        Me.rdoScanPrint.UseVisualStyleBackColor = True
        '
        'lblPrintType
        '
        Me.lblPrintType.AutoSize = True
        Me.lblPrintType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPrintType.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintType.ForeColor = System.Drawing.Color.Black
        Me.lblPrintType.Location = New System.Drawing.Point(119, 158)
        Me.lblPrintType.Name = "lblPrintType"
        Me.lblPrintType.Size = New System.Drawing.Size(88, 16)
        Me.lblPrintType.TabIndex = 114
        Me.lblPrintType.Text = "PRINT TYPE"
        '
        'lblShippingDate
        '
        Me.lblShippingDate.AutoSize = True
        Me.lblShippingDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShippingDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShippingDate.ForeColor = System.Drawing.Color.Black
        Me.lblShippingDate.Location = New System.Drawing.Point(117, 85)
        Me.lblShippingDate.Name = "lblShippingDate"
        Me.lblShippingDate.Size = New System.Drawing.Size(110, 16)
        Me.lblShippingDate.TabIndex = 113
        Me.lblShippingDate.Text = "SHIPPING DATE"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.dtpShippingDate)
        Me.GroupBox1.Controls.Add(Me.rdoBatchPrint)
        Me.GroupBox1.Controls.Add(Me.rdoScanPrint)
        Me.GroupBox1.Controls.Add(Me.lblPrintType)
        Me.GroupBox1.Controls.Add(Me.lblShippingDate)
        Me.GroupBox1.Controls.Add(Me.lblNote)
        Me.GroupBox1.Controls.Add(Me.btnBack)
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.chkPreview)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GroupBox1.Location = New System.Drawing.Point(0, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1578, 835)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'dtpShippingDate
        '
        Me.dtpShippingDate.Checked = False
        Me.dtpShippingDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpShippingDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpShippingDate.Location = New System.Drawing.Point(320, 78)
        Me.dtpShippingDate.Name = "dtpShippingDate"
        Me.dtpShippingDate.Size = New System.Drawing.Size(199, 23)
        Me.dtpShippingDate.TabIndex = 1
        '
        'picYship
        '
        Me.picYship.Image = CType(resources.GetObject("picYship.Image"), System.Drawing.Image)
        Me.picYship.Location = New System.Drawing.Point(1, 9)
        Me.picYship.Name = "picYship"
        Me.picYship.Size = New System.Drawing.Size(112, 58)
        Me.picYship.TabIndex = 165
        Me.picYship.TabStop = False
        '
        'picCats
        '
        Me.picCats.Image = CType(resources.GetObject("picCats.Image"), System.Drawing.Image)
        Me.picCats.Location = New System.Drawing.Point(1272, 7)
        Me.picCats.Name = "picCats"
        Me.picCats.Size = New System.Drawing.Size(67, 52)
        Me.picCats.TabIndex = 164
        Me.picCats.TabStop = False
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Green
        Me.lblGreen.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreen.ForeColor = System.Drawing.Color.White
        Me.lblGreen.Location = New System.Drawing.Point(-3, 60)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(1582, 14)
        Me.lblGreen.TabIndex = 167
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(112, 37)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(0, 17)
        Me.lblShipper.TabIndex = 169
        '
        'lblShipperTitle
        '
        Me.lblShipperTitle.AutoSize = True
        Me.lblShipperTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipperTitle.ForeColor = System.Drawing.Color.Black
        Me.lblShipperTitle.Location = New System.Drawing.Point(112, 10)
        Me.lblShipperTitle.Name = "lblShipperTitle"
        Me.lblShipperTitle.Size = New System.Drawing.Size(83, 22)
        Me.lblShipperTitle.TabIndex = 168
        Me.lblShipperTitle.Text = "Shipper"
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1226, 33)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 8
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'frmPrintLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.llbMenuLink)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblShipperTitle)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.picYship)
        Me.Controls.Add(Me.picCats)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmPrintLabel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PRINT LABEL"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picYship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents rdoBatchPrint As System.Windows.Forms.RadioButton
    Friend WithEvents rdoScanPrint As System.Windows.Forms.RadioButton
    Friend WithEvents lblPrintType As System.Windows.Forms.Label
    Friend WithEvents lblShippingDate As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents picYship As System.Windows.Forms.PictureBox
    Friend WithEvents picCats As System.Windows.Forms.PictureBox
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents dtpShippingDate As System.Windows.Forms.DateTimePicker
End Class
