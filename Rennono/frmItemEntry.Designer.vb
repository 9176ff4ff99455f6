<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemEntry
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
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.lblUtMeasure = New System.Windows.Forms.Label()
        Me.txtUtMeasure = New System.Windows.Forms.TextBox()
        Me.lblPcs = New System.Windows.Forms.Label()
        Me.txtPcs = New System.Windows.Forms.TextBox()
        Me.btnSearchItem = New System.Windows.Forms.Button()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.txtTotalValue = New System.Windows.Forms.TextBox()
        Me.lblOrigin = New System.Windows.Forms.Label()
        Me.txtOrigin = New System.Windows.Forms.TextBox()
        Me.btnSearchOrigin = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.lblItemValue = New System.Windows.Forms.Label()
        Me.txtItemValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbProductID = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblItemCode
        '
        Me.lblItemCode.AutoSize = True
        Me.lblItemCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblItemCode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCode.ForeColor = System.Drawing.Color.Black
        Me.lblItemCode.Location = New System.Drawing.Point(34, 68)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(72, 15)
        Me.lblItemCode.TabIndex = 120
        Me.lblItemCode.Text = "ITEM CODE"
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.White
        Me.txtItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCode.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtItemCode.Location = New System.Drawing.Point(164, 68)
        Me.txtItemCode.MaxLength = 16
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(179, 21)
        Me.txtItemCode.TabIndex = 1
        Me.txtItemCode.Tag = "CM"
        '
        'lblItemName
        '
        Me.lblItemName.AutoSize = True
        Me.lblItemName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblItemName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.Black
        Me.lblItemName.Location = New System.Drawing.Point(34, 111)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(70, 15)
        Me.lblItemName.TabIndex = 122
        Me.lblItemName.Text = "ITEM NAME"
        '
        'txtItemName
        '
        Me.txtItemName.BackColor = System.Drawing.Color.White
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtItemName.Location = New System.Drawing.Point(164, 111)
        Me.txtItemName.MaxLength = 40
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(288, 21)
        Me.txtItemName.TabIndex = 3
        Me.txtItemName.Tag = "CM"
        '
        'lblUtMeasure
        '
        Me.lblUtMeasure.AutoSize = True
        Me.lblUtMeasure.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblUtMeasure.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtMeasure.ForeColor = System.Drawing.Color.Black
        Me.lblUtMeasure.Location = New System.Drawing.Point(34, 203)
        Me.lblUtMeasure.Name = "lblUtMeasure"
        Me.lblUtMeasure.Size = New System.Drawing.Size(96, 15)
        Me.lblUtMeasure.TabIndex = 124
        Me.lblUtMeasure.Text = "UNIT MEASURE"
        '
        'txtUtMeasure
        '
        Me.txtUtMeasure.BackColor = System.Drawing.Color.White
        Me.txtUtMeasure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUtMeasure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUtMeasure.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtUtMeasure.Location = New System.Drawing.Point(165, 203)
        Me.txtUtMeasure.MaxLength = 3
        Me.txtUtMeasure.Name = "txtUtMeasure"
        Me.txtUtMeasure.Size = New System.Drawing.Size(179, 21)
        Me.txtUtMeasure.TabIndex = 5
        Me.txtUtMeasure.Tag = "CM"
        '
        'lblPcs
        '
        Me.lblPcs.AutoSize = True
        Me.lblPcs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPcs.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcs.ForeColor = System.Drawing.Color.Black
        Me.lblPcs.Location = New System.Drawing.Point(34, 249)
        Me.lblPcs.Name = "lblPcs"
        Me.lblPcs.Size = New System.Drawing.Size(32, 15)
        Me.lblPcs.TabIndex = 126
        Me.lblPcs.Text = "PCS"
        '
        'txtPcs
        '
        Me.txtPcs.BackColor = System.Drawing.Color.White
        Me.txtPcs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPcs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPcs.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtPcs.Location = New System.Drawing.Point(165, 249)
        Me.txtPcs.MaxLength = 4
        Me.txtPcs.Name = "txtPcs"
        Me.txtPcs.Size = New System.Drawing.Size(179, 21)
        Me.txtPcs.TabIndex = 6
        Me.txtPcs.Tag = "0M"
        '
        'btnSearchItem
        '
        Me.btnSearchItem.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSearchItem.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnSearchItem.ForeColor = System.Drawing.Color.White
        Me.btnSearchItem.Location = New System.Drawing.Point(367, 68)
        Me.btnSearchItem.Name = "btnSearchItem"
        Me.btnSearchItem.Size = New System.Drawing.Size(85, 29)
        Me.btnSearchItem.TabIndex = 2
        Me.btnSearchItem.Text = "SEARCH"
        Me.btnSearchItem.UseVisualStyleBackColor = False
        '
        'lblTotalValue
        '
        Me.lblTotalValue.AutoSize = True
        Me.lblTotalValue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTotalValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValue.ForeColor = System.Drawing.Color.Black
        Me.lblTotalValue.Location = New System.Drawing.Point(34, 296)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(83, 15)
        Me.lblTotalValue.TabIndex = 129
        Me.lblTotalValue.Text = "TOTAL VALUE"
        '
        'txtTotalValue
        '
        Me.txtTotalValue.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTotalValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalValue.Enabled = False
        Me.txtTotalValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalValue.Location = New System.Drawing.Point(165, 296)
        Me.txtTotalValue.Name = "txtTotalValue"
        Me.txtTotalValue.ReadOnly = True
        Me.txtTotalValue.Size = New System.Drawing.Size(179, 21)
        Me.txtTotalValue.TabIndex = 7
        Me.txtTotalValue.Tag = "2"
        '
        'lblOrigin
        '
        Me.lblOrigin.AutoSize = True
        Me.lblOrigin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblOrigin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrigin.ForeColor = System.Drawing.Color.Black
        Me.lblOrigin.Location = New System.Drawing.Point(34, 342)
        Me.lblOrigin.Name = "lblOrigin"
        Me.lblOrigin.Size = New System.Drawing.Size(49, 15)
        Me.lblOrigin.TabIndex = 131
        Me.lblOrigin.Text = "ORIGIN"
        '
        'txtOrigin
        '
        Me.txtOrigin.BackColor = System.Drawing.Color.White
        Me.txtOrigin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrigin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrigin.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtOrigin.Location = New System.Drawing.Point(165, 342)
        Me.txtOrigin.MaxLength = 2
        Me.txtOrigin.Name = "txtOrigin"
        Me.txtOrigin.Size = New System.Drawing.Size(64, 21)
        Me.txtOrigin.TabIndex = 8
        Me.txtOrigin.Tag = "CM"
        '
        'btnSearchOrigin
        '
        Me.btnSearchOrigin.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSearchOrigin.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnSearchOrigin.ForeColor = System.Drawing.Color.White
        Me.btnSearchOrigin.Location = New System.Drawing.Point(258, 337)
        Me.btnSearchOrigin.Name = "btnSearchOrigin"
        Me.btnSearchOrigin.Size = New System.Drawing.Size(85, 29)
        Me.btnSearchOrigin.TabIndex = 9
        Me.btnSearchOrigin.Text = "SEARCH"
        Me.btnSearchOrigin.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(483, 299)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(114, 29)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(483, 342)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(114, 29)
        Me.btnBack.TabIndex = 11
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'lblItemValue
        '
        Me.lblItemValue.AutoSize = True
        Me.lblItemValue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblItemValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemValue.ForeColor = System.Drawing.Color.Black
        Me.lblItemValue.Location = New System.Drawing.Point(34, 160)
        Me.lblItemValue.Name = "lblItemValue"
        Me.lblItemValue.Size = New System.Drawing.Size(74, 15)
        Me.lblItemValue.TabIndex = 167
        Me.lblItemValue.Tag = ""
        Me.lblItemValue.Text = "ITEM VALUE"
        '
        'txtItemValue
        '
        Me.txtItemValue.BackColor = System.Drawing.Color.White
        Me.txtItemValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemValue.ForeColor = System.Drawing.SystemColors.MenuText
        Me.txtItemValue.Location = New System.Drawing.Point(165, 160)
        Me.txtItemValue.Name = "txtItemValue"
        Me.txtItemValue.Size = New System.Drawing.Size(179, 21)
        Me.txtItemValue.TabIndex = 4
        Me.txtItemValue.Tag = "2M"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(33, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 15)
        Me.Label1.TabIndex = 169
        Me.Label1.Text = "PACKAGE ID"
        '
        'cmbProductID
        '
        Me.cmbProductID.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmbProductID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductID.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbProductID.FormattingEnabled = True
        Me.cmbProductID.Location = New System.Drawing.Point(164, 27)
        Me.cmbProductID.Name = "cmbProductID"
        Me.cmbProductID.Size = New System.Drawing.Size(287, 23)
        Me.cmbProductID.TabIndex = 0
        '
        'frmItemEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(644, 420)
        Me.Controls.Add(Me.cmbProductID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblItemValue)
        Me.Controls.Add(Me.txtItemValue)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnSearchOrigin)
        Me.Controls.Add(Me.lblOrigin)
        Me.Controls.Add(Me.txtOrigin)
        Me.Controls.Add(Me.lblTotalValue)
        Me.Controls.Add(Me.txtTotalValue)
        Me.Controls.Add(Me.btnSearchItem)
        Me.Controls.Add(Me.lblPcs)
        Me.Controls.Add(Me.txtPcs)
        Me.Controls.Add(Me.lblUtMeasure)
        Me.Controls.Add(Me.txtUtMeasure)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.lblItemCode)
        Me.Controls.Add(Me.txtItemCode)
        Me.ForeColor = System.Drawing.SystemColors.MenuText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmItemEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ITEM ENTRY"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents lblUtMeasure As System.Windows.Forms.Label
    Friend WithEvents txtUtMeasure As System.Windows.Forms.TextBox
    Friend WithEvents lblPcs As System.Windows.Forms.Label
    Friend WithEvents txtPcs As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchItem As System.Windows.Forms.Button
    Friend WithEvents lblTotalValue As System.Windows.Forms.Label
    Friend WithEvents txtTotalValue As System.Windows.Forms.TextBox
    Friend WithEvents lblOrigin As System.Windows.Forms.Label
    Friend WithEvents txtOrigin As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchOrigin As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents lblItemValue As System.Windows.Forms.Label
    Friend WithEvents txtItemValue As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbProductID As ComboBox
End Class
