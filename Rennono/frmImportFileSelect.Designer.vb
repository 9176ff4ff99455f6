<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFileSelect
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
        Me.rdoExcel = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.txtImportFile = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rdoCSV = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTarget = New System.Windows.Forms.Label()
        Me.rdoTsv = New System.Windows.Forms.RadioButton()
        Me.lblPattern = New System.Windows.Forms.Label()
        Me.txtPatternName = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'rdoExcel
        '
        Me.rdoExcel.AutoSize = True
        Me.rdoExcel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rdoExcel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoExcel.ForeColor = System.Drawing.Color.Black
        Me.rdoExcel.Location = New System.Drawing.Point(337, 77)
        Me.rdoExcel.Name = "rdoExcel"
        Me.rdoExcel.Size = New System.Drawing.Size(70, 20)
        Me.rdoExcel.TabIndex = 3
        Me.rdoExcel.Text = "EXCEL"
        Me.rdoExcel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(258, 279)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(138, 32)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelect.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSelect.ForeColor = System.Drawing.Color.White
        Me.btnSelect.Location = New System.Drawing.Point(459, 159)
        Me.btnSelect.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelect.Size = New System.Drawing.Size(138, 32)
        Me.btnSelect.TabIndex = 5
        Me.btnSelect.Text = "SELECT"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(459, 279)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(138, 32)
        Me.btnBack.TabIndex = 8
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'txtImportFile
        '
        Me.txtImportFile.Location = New System.Drawing.Point(56, 164)
        Me.txtImportFile.Name = "txtImportFile"
        Me.txtImportFile.ReadOnly = True
        Me.txtImportFile.Size = New System.Drawing.Size(340, 23)
        Me.txtImportFile.TabIndex = 4
        Me.txtImportFile.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(53, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "INPUT FILE"
        '
        'rdoCSV
        '
        Me.rdoCSV.AutoSize = True
        Me.rdoCSV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rdoCSV.Checked = True
        Me.rdoCSV.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCSV.ForeColor = System.Drawing.Color.Black
        Me.rdoCSV.Location = New System.Drawing.Point(167, 77)
        Me.rdoCSV.Name = "rdoCSV"
        Me.rdoCSV.Size = New System.Drawing.Size(54, 20)
        Me.rdoCSV.TabIndex = 1
        Me.rdoCSV.TabStop = True
        Me.rdoCSV.Text = "CSV"
        Me.rdoCSV.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(53, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 168
        Me.Label1.Text = "FILE TYPE"
        '
        'lblTarget
        '
        Me.lblTarget.AutoSize = True
        Me.lblTarget.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTarget.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarget.ForeColor = System.Drawing.Color.Black
        Me.lblTarget.Location = New System.Drawing.Point(22, 32)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(127, 16)
        Me.lblTarget.TabIndex = 167
        Me.lblTarget.Text = "CONSIGNEE DATA"
        '
        'rdoTsv
        '
        Me.rdoTsv.AutoSize = True
        Me.rdoTsv.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rdoTsv.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTsv.ForeColor = System.Drawing.Color.Black
        Me.rdoTsv.Location = New System.Drawing.Point(251, 77)
        Me.rdoTsv.Name = "rdoTsv"
        Me.rdoTsv.Size = New System.Drawing.Size(53, 20)
        Me.rdoTsv.TabIndex = 2
        Me.rdoTsv.Text = "TSV"
        Me.rdoTsv.UseVisualStyleBackColor = False
        '
        'lblPattern
        '
        Me.lblPattern.AutoSize = True
        Me.lblPattern.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPattern.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPattern.ForeColor = System.Drawing.Color.Black
        Me.lblPattern.Location = New System.Drawing.Point(53, 206)
        Me.lblPattern.Name = "lblPattern"
        Me.lblPattern.Size = New System.Drawing.Size(112, 16)
        Me.lblPattern.TabIndex = 177
        Me.lblPattern.Text = "PATTERN NAME"
        Me.lblPattern.Visible = False
        '
        'txtPatternName
        '
        Me.txtPatternName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtPatternName.Location = New System.Drawing.Point(56, 238)
        Me.txtPatternName.MaxLength = 35
        Me.txtPatternName.Name = "txtPatternName"
        Me.txtPatternName.Size = New System.Drawing.Size(274, 23)
        Me.txtPatternName.TabIndex = 6
        Me.txtPatternName.Tag = "C"
        Me.txtPatternName.Visible = False
        '
        'frmImportFileSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(644, 335)
        Me.Controls.Add(Me.txtPatternName)
        Me.Controls.Add(Me.lblPattern)
        Me.Controls.Add(Me.rdoTsv)
        Me.Controls.Add(Me.rdoExcel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.txtImportFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.rdoCSV)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTarget)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmImportFileSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IMPORT FILE SELECT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoExcel As System.Windows.Forms.RadioButton
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnSelect As System.Windows.Forms.Button
    Public WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtImportFile As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdoCSV As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTarget As System.Windows.Forms.Label
    Friend WithEvents rdoTsv As System.Windows.Forms.RadioButton
    Friend WithEvents lblPattern As System.Windows.Forms.Label
    Friend WithEvents txtPatternName As System.Windows.Forms.TextBox
End Class
