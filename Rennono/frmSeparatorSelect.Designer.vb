<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeparatorSelect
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNone = New System.Windows.Forms.Button()
        Me.btnSpace = New System.Windows.Forms.Button()
        Me.btnSlash = New System.Windows.Forms.Button()
        Me.btnComma = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(277, 32)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "PLEASE SELECT SEPARATOR."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNone
        '
        Me.btnNone.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNone.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnNone.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnNone.ForeColor = System.Drawing.Color.White
        Me.btnNone.Location = New System.Drawing.Point(70, 59)
        Me.btnNone.Margin = New System.Windows.Forms.Padding(2)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNone.Size = New System.Drawing.Size(140, 32)
        Me.btnNone.TabIndex = 1
        Me.btnNone.Text = "NONE"
        Me.btnNone.UseVisualStyleBackColor = False
        '
        'btnSpace
        '
        Me.btnSpace.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSpace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSpace.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnSpace.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSpace.ForeColor = System.Drawing.Color.White
        Me.btnSpace.Location = New System.Drawing.Point(70, 107)
        Me.btnSpace.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSpace.Name = "btnSpace"
        Me.btnSpace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSpace.Size = New System.Drawing.Size(140, 32)
        Me.btnSpace.TabIndex = 2
        Me.btnSpace.Text = "SPACE"
        Me.btnSpace.UseVisualStyleBackColor = False
        '
        'btnSlash
        '
        Me.btnSlash.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnSlash.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSlash.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnSlash.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnSlash.ForeColor = System.Drawing.Color.White
        Me.btnSlash.Location = New System.Drawing.Point(70, 157)
        Me.btnSlash.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSlash.Name = "btnSlash"
        Me.btnSlash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSlash.Size = New System.Drawing.Size(140, 32)
        Me.btnSlash.TabIndex = 3
        Me.btnSlash.Text = "SLASH"
        Me.btnSlash.UseVisualStyleBackColor = False
        '
        'btnComma
        '
        Me.btnComma.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnComma.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnComma.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnComma.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnComma.ForeColor = System.Drawing.Color.White
        Me.btnComma.Location = New System.Drawing.Point(70, 202)
        Me.btnComma.Margin = New System.Windows.Forms.Padding(2)
        Me.btnComma.Name = "btnComma"
        Me.btnComma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnComma.Size = New System.Drawing.Size(140, 32)
        Me.btnComma.TabIndex = 4
        Me.btnComma.Text = "COMMA"
        Me.btnComma.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(168, 263)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(94, 30)
        Me.btnBack.TabIndex = 5
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'frmSeparatorSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(284, 317)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnComma)
        Me.Controls.Add(Me.btnSlash)
        Me.Controls.Add(Me.btnSpace)
        Me.Controls.Add(Me.btnNone)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSeparatorSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SEPARATOR SELECT"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btnNone As System.Windows.Forms.Button
    Public WithEvents btnSpace As System.Windows.Forms.Button
    Public WithEvents btnSlash As System.Windows.Forms.Button
    Public WithEvents btnComma As System.Windows.Forms.Button
    Public WithEvents btnBack As System.Windows.Forms.Button
End Class
