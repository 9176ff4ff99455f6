<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsigneeMasterEdit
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
    Me.btnBack = New System.Windows.Forms.Button()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.txtName = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.txtAddress1 = New System.Windows.Forms.TextBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txtAddress2 = New System.Windows.Forms.TextBox()
    Me.txtAddress3 = New System.Windows.Forms.TextBox()
    Me.txtAddress4 = New System.Windows.Forms.TextBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.txtPhone = New System.Windows.Forms.TextBox()
    Me.txtZip = New System.Windows.Forms.TextBox()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.txtEmail = New System.Windows.Forms.TextBox()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.rdoMobile = New System.Windows.Forms.RadioButton()
    Me.rdoPC = New System.Windows.Forms.RadioButton()
    Me.btnSave = New System.Windows.Forms.Button()
    Me.TextBox9 = New System.Windows.Forms.TextBox()
    Me.cmbCountry = New System.Windows.Forms.ComboBox()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.cmbLanguage = New System.Windows.Forms.ComboBox()
    Me.lblKatakana = New System.Windows.Forms.Label()
    Me.txtKatakana = New System.Windows.Forms.TextBox()
    Me.SuspendLayout()
    '
    'btnBack
    '
    Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
    Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.btnBack.ForeColor = System.Drawing.Color.White
    Me.btnBack.Location = New System.Drawing.Point(661, 355)
    Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
    Me.btnBack.Name = "btnBack"
    Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnBack.Size = New System.Drawing.Size(118, 35)
    Me.btnBack.TabIndex = 15
    Me.btnBack.Text = "BACK"
    Me.btnBack.UseVisualStyleBackColor = False
    '
    'Label15
    '
    Me.Label15.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label15.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label15.ForeColor = System.Drawing.Color.Black
    Me.Label15.Location = New System.Drawing.Point(37, 26)
    Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label15.Name = "Label15"
    Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label15.Size = New System.Drawing.Size(57, 21)
    Me.Label15.TabIndex = 180
    Me.Label15.Text = "NAME"
    '
    'txtName
    '
    Me.txtName.BackColor = System.Drawing.SystemColors.Window
    Me.txtName.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtName.Location = New System.Drawing.Point(150, 21)
    Me.txtName.Name = "txtName"
    Me.txtName.Size = New System.Drawing.Size(558, 23)
    Me.txtName.TabIndex = 1
    Me.txtName.TabStop = False
    Me.txtName.Tag = "CM"
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label1.ForeColor = System.Drawing.Color.Black
    Me.Label1.Location = New System.Drawing.Point(37, 62)
    Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(92, 21)
    Me.Label1.TabIndex = 181
    Me.Label1.Text = "COUNTRY"
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label2.ForeColor = System.Drawing.Color.Black
    Me.Label2.Location = New System.Drawing.Point(37, 140)
    Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(92, 21)
    Me.Label2.TabIndex = 184
    Me.Label2.Text = "ADRRESS 1"
    '
    'txtAddress1
    '
    Me.txtAddress1.BackColor = System.Drawing.SystemColors.Window
    Me.txtAddress1.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtAddress1.Location = New System.Drawing.Point(150, 137)
    Me.txtAddress1.Name = "txtAddress1"
    Me.txtAddress1.Size = New System.Drawing.Size(381, 23)
    Me.txtAddress1.TabIndex = 5
    Me.txtAddress1.Tag = "CM"
    '
    'Label3
    '
    Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label3.ForeColor = System.Drawing.Color.Black
    Me.Label3.Location = New System.Drawing.Point(37, 180)
    Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(92, 21)
    Me.Label3.TabIndex = 186
    Me.Label3.Text = "ADRRESS 2"
    '
    'txtAddress2
    '
    Me.txtAddress2.BackColor = System.Drawing.SystemColors.Window
    Me.txtAddress2.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtAddress2.Location = New System.Drawing.Point(150, 177)
    Me.txtAddress2.Name = "txtAddress2"
    Me.txtAddress2.Size = New System.Drawing.Size(381, 23)
    Me.txtAddress2.TabIndex = 6
    Me.txtAddress2.Tag = "CM"
    '
    'txtAddress3
    '
    Me.txtAddress3.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtAddress3.Location = New System.Drawing.Point(150, 215)
    Me.txtAddress3.Name = "txtAddress3"
    Me.txtAddress3.Size = New System.Drawing.Size(381, 23)
    Me.txtAddress3.TabIndex = 7
    Me.txtAddress3.Tag = "C"
    '
    'txtAddress4
    '
    Me.txtAddress4.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtAddress4.Location = New System.Drawing.Point(150, 253)
    Me.txtAddress4.Name = "txtAddress4"
    Me.txtAddress4.Size = New System.Drawing.Size(381, 23)
    Me.txtAddress4.TabIndex = 8
    Me.txtAddress4.Tag = "C"
    '
    'Label6
    '
    Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.Location = New System.Drawing.Point(37, 218)
    Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label6.Name = "Label6"
    Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label6.Size = New System.Drawing.Size(92, 21)
    Me.Label6.TabIndex = 191
    Me.Label6.Text = "ADRRESS 3"
    '
    'Label4
    '
    Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label4.ForeColor = System.Drawing.Color.Black
    Me.Label4.Location = New System.Drawing.Point(37, 256)
    Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label4.Name = "Label4"
    Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label4.Size = New System.Drawing.Size(92, 21)
    Me.Label4.TabIndex = 192
    Me.Label4.Text = "ADRRESS 4"
    '
    'Label5
    '
    Me.Label5.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label5.ForeColor = System.Drawing.Color.Black
    Me.Label5.Location = New System.Drawing.Point(37, 294)
    Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label5.Name = "Label5"
    Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label5.Size = New System.Drawing.Size(92, 21)
    Me.Label5.TabIndex = 193
    Me.Label5.Text = "PHONE"
    '
    'txtPhone
    '
    Me.txtPhone.BackColor = System.Drawing.SystemColors.Window
    Me.txtPhone.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtPhone.Location = New System.Drawing.Point(150, 291)
    Me.txtPhone.Name = "txtPhone"
    Me.txtPhone.Size = New System.Drawing.Size(188, 23)
    Me.txtPhone.TabIndex = 9
    Me.txtPhone.Tag = "CM"
    '
    'txtZip
    '
    Me.txtZip.BackColor = System.Drawing.SystemColors.Window
    Me.txtZip.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtZip.Location = New System.Drawing.Point(150, 328)
    Me.txtZip.Name = "txtZip"
    Me.txtZip.Size = New System.Drawing.Size(146, 23)
    Me.txtZip.TabIndex = 10
    Me.txtZip.Tag = "CM"
    '
    'Label7
    '
    Me.Label7.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label7.ForeColor = System.Drawing.Color.Black
    Me.Label7.Location = New System.Drawing.Point(37, 331)
    Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label7.Name = "Label7"
    Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label7.Size = New System.Drawing.Size(107, 21)
    Me.Label7.TabIndex = 195
    Me.Label7.Text = "POSTAL CODE"
    '
    'Label8
    '
    Me.Label8.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label8.ForeColor = System.Drawing.Color.Black
    Me.Label8.Location = New System.Drawing.Point(37, 368)
    Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label8.Name = "Label8"
    Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label8.Size = New System.Drawing.Size(92, 21)
    Me.Label8.TabIndex = 198
    Me.Label8.Text = "EMAIL"
    '
    'txtEmail
    '
    Me.txtEmail.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtEmail.Location = New System.Drawing.Point(150, 365)
    Me.txtEmail.Name = "txtEmail"
    Me.txtEmail.Size = New System.Drawing.Size(447, 23)
    Me.txtEmail.TabIndex = 11
    Me.txtEmail.Tag = "C*"
    '
    'Label9
    '
    Me.Label9.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label9.ForeColor = System.Drawing.Color.Black
    Me.Label9.Location = New System.Drawing.Point(37, 406)
    Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label9.Name = "Label9"
    Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label9.Size = New System.Drawing.Size(92, 21)
    Me.Label9.TabIndex = 199
    Me.Label9.Text = "EMAIL TYPE"
    '
    'rdoMobile
    '
    Me.rdoMobile.AutoSize = True
    Me.rdoMobile.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.rdoMobile.ForeColor = System.Drawing.Color.Black
    Me.rdoMobile.Location = New System.Drawing.Point(243, 404)
    Me.rdoMobile.Name = "rdoMobile"
    Me.rdoMobile.Size = New System.Drawing.Size(77, 20)
    Me.rdoMobile.TabIndex = 13
    Me.rdoMobile.Text = "MOBILE"
    Me.rdoMobile.UseVisualStyleBackColor = True
    '
    'rdoPC
    '
    Me.rdoPC.AutoSize = True
    Me.rdoPC.Checked = True
    Me.rdoPC.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.rdoPC.ForeColor = System.Drawing.Color.Black
    Me.rdoPC.Location = New System.Drawing.Point(150, 404)
    Me.rdoPC.Name = "rdoPC"
    Me.rdoPC.Size = New System.Drawing.Size(45, 20)
    Me.rdoPC.TabIndex = 12
    Me.rdoPC.TabStop = True
    Me.rdoPC.Text = "PC"
    Me.rdoPC.UseVisualStyleBackColor = True
    '
    'btnSave
    '
    Me.btnSave.BackColor = System.Drawing.Color.LightSlateGray
    Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.btnSave.ForeColor = System.Drawing.Color.White
    Me.btnSave.Location = New System.Drawing.Point(661, 303)
    Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnSave.Size = New System.Drawing.Size(118, 35)
    Me.btnSave.TabIndex = 14
    Me.btnSave.Text = "SAVE"
    Me.btnSave.UseVisualStyleBackColor = False
    '
    'TextBox9
    '
    Me.TextBox9.BackColor = System.Drawing.Color.WhiteSmoke
    Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TextBox9.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.TextBox9.ForeColor = System.Drawing.Color.Black
    Me.TextBox9.Location = New System.Drawing.Point(641, 400)
    Me.TextBox9.Multiline = True
    Me.TextBox9.Name = "TextBox9"
    Me.TextBox9.Size = New System.Drawing.Size(163, 38)
    Me.TextBox9.TabIndex = 203
    Me.TextBox9.Text = "If you press ""BACK"" before saving, data will be lost."
    '
    'cmbCountry
    '
    Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbCountry.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.cmbCountry.FormattingEnabled = True
    Me.cmbCountry.Location = New System.Drawing.Point(150, 59)
    Me.cmbCountry.Name = "cmbCountry"
    Me.cmbCountry.Size = New System.Drawing.Size(130, 24)
    Me.cmbCountry.TabIndex = 2
    Me.cmbCountry.Tag = ""
    '
    'Label11
    '
    Me.Label11.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.Label11.ForeColor = System.Drawing.Color.Black
    Me.Label11.Location = New System.Drawing.Point(37, 103)
    Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.Label11.Name = "Label11"
    Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label11.Size = New System.Drawing.Size(92, 21)
    Me.Label11.TabIndex = 206
    Me.Label11.Text = "LANGUAGE"
    '
    'cmbLanguage
    '
    Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbLanguage.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.cmbLanguage.FormattingEnabled = True
    Me.cmbLanguage.Items.AddRange(New Object() {"JAPAN"})
    Me.cmbLanguage.Location = New System.Drawing.Point(150, 99)
    Me.cmbLanguage.Name = "cmbLanguage"
    Me.cmbLanguage.Size = New System.Drawing.Size(95, 24)
    Me.cmbLanguage.TabIndex = 3
    '
    'lblKatakana
    '
    Me.lblKatakana.BackColor = System.Drawing.Color.WhiteSmoke
    Me.lblKatakana.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblKatakana.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.lblKatakana.ForeColor = System.Drawing.Color.Black
    Me.lblKatakana.Location = New System.Drawing.Point(269, 103)
    Me.lblKatakana.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.lblKatakana.Name = "lblKatakana"
    Me.lblKatakana.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblKatakana.Size = New System.Drawing.Size(87, 21)
    Me.lblKatakana.TabIndex = 209
    Me.lblKatakana.Text = "KATAKANA"
    '
    'txtKatakana
    '
    Me.txtKatakana.BackColor = System.Drawing.SystemColors.Window
    Me.txtKatakana.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.txtKatakana.Location = New System.Drawing.Point(361, 99)
    Me.txtKatakana.Name = "txtKatakana"
    Me.txtKatakana.Size = New System.Drawing.Size(347, 23)
    Me.txtKatakana.TabIndex = 4
    Me.txtKatakana.Tag = "JM"
    '
    'frmConsigneeMasterEdit
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ClientSize = New System.Drawing.Size(819, 447)
    Me.Controls.Add(Me.txtKatakana)
    Me.Controls.Add(Me.lblKatakana)
    Me.Controls.Add(Me.cmbLanguage)
    Me.Controls.Add(Me.cmbCountry)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.TextBox9)
    Me.Controls.Add(Me.btnSave)
    Me.Controls.Add(Me.rdoMobile)
    Me.Controls.Add(Me.rdoPC)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.txtEmail)
    Me.Controls.Add(Me.txtZip)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.txtPhone)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.txtAddress4)
    Me.Controls.Add(Me.txtAddress3)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.txtAddress2)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.txtAddress1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label15)
    Me.Controls.Add(Me.txtName)
    Me.Controls.Add(Me.btnBack)
    Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = False
    Me.Name = "frmConsigneeMasterEdit"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "CONSIGNEE MASTER EDIT"
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Public WithEvents btnBack As System.Windows.Forms.Button
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress4 As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rdoMobile As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPC As System.Windows.Forms.RadioButton
    Public WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Public WithEvents lblKatakana As System.Windows.Forms.Label
    Friend WithEvents txtKatakana As System.Windows.Forms.TextBox
End Class
