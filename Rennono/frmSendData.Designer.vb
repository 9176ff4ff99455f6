<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendData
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
        Me.grpUpper = New System.Windows.Forms.GroupBox()
        Me.lblImportedPkgNum = New System.Windows.Forms.Label()
        Me.lblImportedOrdNum = New System.Windows.Forms.Label()
        Me.lblImportedPkg = New System.Windows.Forms.Label()
        Me.lblImportedOrd = New System.Windows.Forms.Label()
        Me.lblImported = New System.Windows.Forms.Label()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.grpLower = New System.Windows.Forms.GroupBox()
        Me.lblRemark2 = New System.Windows.Forms.Label()
        Me.lblSendPkgNum = New System.Windows.Forms.Label()
        Me.lblReadyToSend = New System.Windows.Forms.Label()
        Me.lblSendOrdNum = New System.Windows.Forms.Label()
        Me.lblSendPkg = New System.Windows.Forms.Label()
        Me.lblSendOrd = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.lblRemark3 = New System.Windows.Forms.Label()
        Me.lblRemark4 = New System.Windows.Forms.Label()
        Me.grpUpper.SuspendLayout()
        Me.grpLower.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpUpper
        '
        Me.grpUpper.Controls.Add(Me.lblImportedPkgNum)
        Me.grpUpper.Controls.Add(Me.lblImportedOrdNum)
        Me.grpUpper.Controls.Add(Me.lblImportedPkg)
        Me.grpUpper.Controls.Add(Me.lblImportedOrd)
        Me.grpUpper.Controls.Add(Me.lblImported)
        Me.grpUpper.Controls.Add(Me.lblRemark1)
        Me.grpUpper.Location = New System.Drawing.Point(33, 25)
        Me.grpUpper.Name = "grpUpper"
        Me.grpUpper.Size = New System.Drawing.Size(518, 73)
        Me.grpUpper.TabIndex = 190
        Me.grpUpper.TabStop = False
        '
        'lblImportedPkgNum
        '
        Me.lblImportedPkgNum.AutoSize = True
        Me.lblImportedPkgNum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImportedPkgNum.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportedPkgNum.ForeColor = System.Drawing.Color.Gray
        Me.lblImportedPkgNum.Location = New System.Drawing.Point(428, 10)
        Me.lblImportedPkgNum.Name = "lblImportedPkgNum"
        Me.lblImportedPkgNum.Size = New System.Drawing.Size(16, 16)
        Me.lblImportedPkgNum.TabIndex = 191
        Me.lblImportedPkgNum.Text = "0"
        '
        'lblImportedOrdNum
        '
        Me.lblImportedOrdNum.AutoSize = True
        Me.lblImportedOrdNum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImportedOrdNum.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportedOrdNum.ForeColor = System.Drawing.Color.Gray
        Me.lblImportedOrdNum.Location = New System.Drawing.Point(277, 10)
        Me.lblImportedOrdNum.Name = "lblImportedOrdNum"
        Me.lblImportedOrdNum.Size = New System.Drawing.Size(16, 16)
        Me.lblImportedOrdNum.TabIndex = 190
        Me.lblImportedOrdNum.Text = "0"
        '
        'lblImportedPkg
        '
        Me.lblImportedPkg.AutoSize = True
        Me.lblImportedPkg.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImportedPkg.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportedPkg.ForeColor = System.Drawing.Color.Gray
        Me.lblImportedPkg.Location = New System.Drawing.Point(332, 10)
        Me.lblImportedPkg.Name = "lblImportedPkg"
        Me.lblImportedPkg.Size = New System.Drawing.Size(74, 16)
        Me.lblImportedPkg.TabIndex = 183
        Me.lblImportedPkg.Text = "PACKAGE"
        '
        'lblImportedOrd
        '
        Me.lblImportedOrd.AutoSize = True
        Me.lblImportedOrd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImportedOrd.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportedOrd.ForeColor = System.Drawing.Color.Gray
        Me.lblImportedOrd.Location = New System.Drawing.Point(189, 10)
        Me.lblImportedOrd.Name = "lblImportedOrd"
        Me.lblImportedOrd.Size = New System.Drawing.Size(58, 16)
        Me.lblImportedOrd.TabIndex = 182
        Me.lblImportedOrd.Text = "ORDER"
        '
        'lblImported
        '
        Me.lblImported.AutoSize = True
        Me.lblImported.BackColor = System.Drawing.Color.DarkGreen
        Me.lblImported.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImported.ForeColor = System.Drawing.Color.White
        Me.lblImported.Location = New System.Drawing.Point(5, 10)
        Me.lblImported.Name = "lblImported"
        Me.lblImported.Size = New System.Drawing.Size(82, 16)
        Me.lblImported.TabIndex = 181
        Me.lblImported.Text = "IMPORTED"
        '
        'lblRemark1
        '
        Me.lblRemark1.AutoSize = True
        Me.lblRemark1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRemark1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.ForeColor = System.Drawing.Color.Gray
        Me.lblRemark1.Location = New System.Drawing.Point(5, 37)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Size = New System.Drawing.Size(208, 16)
        Me.lblRemark1.TabIndex = 184
        Me.lblRemark1.Text = "＊Including reprint requests"
        '
        'grpLower
        '
        Me.grpLower.Controls.Add(Me.lblRemark2)
        Me.grpLower.Controls.Add(Me.lblSendPkgNum)
        Me.grpLower.Controls.Add(Me.lblReadyToSend)
        Me.grpLower.Controls.Add(Me.lblSendOrdNum)
        Me.grpLower.Controls.Add(Me.lblSendPkg)
        Me.grpLower.Controls.Add(Me.lblSendOrd)
        Me.grpLower.Location = New System.Drawing.Point(34, 111)
        Me.grpLower.Name = "grpLower"
        Me.grpLower.Size = New System.Drawing.Size(518, 78)
        Me.grpLower.TabIndex = 194
        Me.grpLower.TabStop = False
        '
        'lblRemark2
        '
        Me.lblRemark2.AutoSize = True
        Me.lblRemark2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRemark2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark2.ForeColor = System.Drawing.Color.Gray
        Me.lblRemark2.Location = New System.Drawing.Point(6, 43)
        Me.lblRemark2.Name = "lblRemark2"
        Me.lblRemark2.Size = New System.Drawing.Size(265, 16)
        Me.lblRemark2.TabIndex = 188
        Me.lblRemark2.Text = "＊Including retransmission requests"
        '
        'lblSendPkgNum
        '
        Me.lblSendPkgNum.AutoSize = True
        Me.lblSendPkgNum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSendPkgNum.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendPkgNum.ForeColor = System.Drawing.Color.Gray
        Me.lblSendPkgNum.Location = New System.Drawing.Point(428, 16)
        Me.lblSendPkgNum.Name = "lblSendPkgNum"
        Me.lblSendPkgNum.Size = New System.Drawing.Size(16, 16)
        Me.lblSendPkgNum.TabIndex = 192
        Me.lblSendPkgNum.Text = "0"
        '
        'lblReadyToSend
        '
        Me.lblReadyToSend.AutoSize = True
        Me.lblReadyToSend.BackColor = System.Drawing.Color.DarkGreen
        Me.lblReadyToSend.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadyToSend.ForeColor = System.Drawing.Color.White
        Me.lblReadyToSend.Location = New System.Drawing.Point(6, 16)
        Me.lblReadyToSend.Name = "lblReadyToSend"
        Me.lblReadyToSend.Size = New System.Drawing.Size(121, 16)
        Me.lblReadyToSend.TabIndex = 185
        Me.lblReadyToSend.Text = "READY TO SEND"
        '
        'lblSendOrdNum
        '
        Me.lblSendOrdNum.AutoSize = True
        Me.lblSendOrdNum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSendOrdNum.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendOrdNum.ForeColor = System.Drawing.Color.Gray
        Me.lblSendOrdNum.Location = New System.Drawing.Point(277, 16)
        Me.lblSendOrdNum.Name = "lblSendOrdNum"
        Me.lblSendOrdNum.Size = New System.Drawing.Size(16, 16)
        Me.lblSendOrdNum.TabIndex = 191
        Me.lblSendOrdNum.Text = "0"
        '
        'lblSendPkg
        '
        Me.lblSendPkg.AutoSize = True
        Me.lblSendPkg.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSendPkg.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendPkg.ForeColor = System.Drawing.Color.Gray
        Me.lblSendPkg.Location = New System.Drawing.Point(332, 16)
        Me.lblSendPkg.Name = "lblSendPkg"
        Me.lblSendPkg.Size = New System.Drawing.Size(74, 16)
        Me.lblSendPkg.TabIndex = 187
        Me.lblSendPkg.Text = "PACKAGE"
        '
        'lblSendOrd
        '
        Me.lblSendOrd.AutoSize = True
        Me.lblSendOrd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSendOrd.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendOrd.ForeColor = System.Drawing.Color.Gray
        Me.lblSendOrd.Location = New System.Drawing.Point(189, 16)
        Me.lblSendOrd.Name = "lblSendOrd"
        Me.lblSendOrd.Size = New System.Drawing.Size(58, 16)
        Me.lblSendOrd.TabIndex = 186
        Me.lblSendOrd.Text = "ORDER"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(451, 219)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(101, 29)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSend.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSend.ForeColor = System.Drawing.Color.White
        Me.btnSend.Location = New System.Drawing.Point(295, 219)
        Me.btnSend.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSend.Size = New System.Drawing.Size(101, 29)
        Me.btnSend.TabIndex = 1
        Me.btnSend.Text = "SEND"
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'lblRemark3
        '
        Me.lblRemark3.AutoSize = True
        Me.lblRemark3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRemark3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark3.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRemark3.Location = New System.Drawing.Point(97, 208)
        Me.lblRemark3.Name = "lblRemark3"
        Me.lblRemark3.Size = New System.Drawing.Size(103, 18)
        Me.lblRemark3.TabIndex = 195
        Me.lblRemark3.Text = "Sending Data"
        Me.lblRemark3.Visible = False
        '
        'lblRemark4
        '
        Me.lblRemark4.AutoSize = True
        Me.lblRemark4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRemark4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark4.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRemark4.Location = New System.Drawing.Point(201, 205)
        Me.lblRemark4.Name = "lblRemark4"
        Me.lblRemark4.Size = New System.Drawing.Size(20, 18)
        Me.lblRemark4.TabIndex = 8
        Me.lblRemark4.Text = "..."
        Me.lblRemark4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRemark4.Visible = False
        '
        'frmSendData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(584, 287)
        Me.Controls.Add(Me.lblRemark4)
        Me.Controls.Add(Me.lblRemark3)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.grpLower)
        Me.Controls.Add(Me.grpUpper)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSendData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SEND DATA"
        Me.grpUpper.ResumeLayout(False)
        Me.grpUpper.PerformLayout()
        Me.grpLower.ResumeLayout(False)
        Me.grpLower.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpUpper As System.Windows.Forms.GroupBox
    Friend WithEvents lblImportedPkgNum As System.Windows.Forms.Label
    Friend WithEvents lblImportedOrdNum As System.Windows.Forms.Label
    Friend WithEvents lblImportedPkg As System.Windows.Forms.Label
    Friend WithEvents lblImportedOrd As System.Windows.Forms.Label
    Friend WithEvents lblImported As System.Windows.Forms.Label
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents grpLower As System.Windows.Forms.GroupBox
    Friend WithEvents lblRemark2 As System.Windows.Forms.Label
    Friend WithEvents lblSendPkgNum As System.Windows.Forms.Label
    Friend WithEvents lblReadyToSend As System.Windows.Forms.Label
    Friend WithEvents lblSendOrdNum As System.Windows.Forms.Label
    Friend WithEvents lblSendPkg As System.Windows.Forms.Label
    Friend WithEvents lblSendOrd As System.Windows.Forms.Label
    Public WithEvents btnBack As System.Windows.Forms.Button
    Public WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents lblRemark3 As System.Windows.Forms.Label
    Friend WithEvents lblRemark4 As System.Windows.Forms.Label

End Class
