<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.txtPW = New System.Windows.Forms.TextBox()
        Me.chkLogin = New System.Windows.Forms.CheckBox()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblPW = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.lblLogo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPW
        '
        Me.txtPW.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPW.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtPW.Location = New System.Drawing.Point(177, 269)
        Me.txtPW.MaxLength = 8
        Me.txtPW.Name = "txtPW"
        Me.txtPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPW.Size = New System.Drawing.Size(300, 23)
        Me.txtPW.TabIndex = 1
        '
        'chkLogin
        '
        Me.chkLogin.AccessibleName = ""
        Me.chkLogin.AutoSize = True
        Me.chkLogin.BackColor = System.Drawing.Color.White
        Me.chkLogin.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkLogin.ForeColor = System.Drawing.Color.Black
        Me.chkLogin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLogin.Location = New System.Drawing.Point(57, 333)
        Me.chkLogin.Name = "chkLogin"
        Me.chkLogin.Size = New System.Drawing.Size(227, 20)
        Me.chkLogin.TabIndex = 2
        Me.chkLogin.Text = "Always login without this window"
        Me.chkLogin.UseVisualStyleBackColor = False
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtID.Location = New System.Drawing.Point(177, 205)
        Me.txtID.MaxLength = 7
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(300, 23)
        Me.txtID.TabIndex = 0
        Me.txtID.Tag = ""
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.BackColor = System.Drawing.Color.White
        Me.lblID.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblID.ForeColor = System.Drawing.Color.Black
        Me.lblID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblID.Location = New System.Drawing.Point(54, 206)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(47, 16)
        Me.lblID.TabIndex = 106
        Me.lblID.Text = "WSID:"
        '
        'lblPW
        '
        Me.lblPW.AutoSize = True
        Me.lblPW.BackColor = System.Drawing.Color.White
        Me.lblPW.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPW.ForeColor = System.Drawing.Color.Black
        Me.lblPW.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPW.Location = New System.Drawing.Point(54, 271)
        Me.lblPW.Name = "lblPW"
        Me.lblPW.Size = New System.Drawing.Size(91, 16)
        Me.lblPW.TabIndex = 107
        Me.lblPW.Text = "PASSWORD:"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExit.Location = New System.Drawing.Point(436, 416)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(118, 35)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "EXIT"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLogin.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnLogin.ForeColor = System.Drawing.Color.White
        Me.btnLogin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLogin.Location = New System.Drawing.Point(288, 416)
        Me.btnLogin.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLogin.Size = New System.Drawing.Size(118, 35)
        Me.btnLogin.TabIndex = 3
        Me.btnLogin.Text = "LOGIN"
        Me.btnLogin.UseVisualStyleBackColor = False
        '
        'lblLogo
        '
        Me.lblLogo.AutoSize = True
        Me.lblLogo.BackColor = System.Drawing.Color.White
        Me.lblLogo.Font = New System.Drawing.Font("Arial", 32.0!, System.Drawing.FontStyle.Bold)
        Me.lblLogo.ForeColor = System.Drawing.Color.Black
        Me.lblLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLogo.Location = New System.Drawing.Point(159, 84)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(276, 51)
        Me.lblLogo.TabIndex = 108
        Me.lblLogo.Text = "Galdenex-ship"
        '
        'frmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 562)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtPW)
        Me.Controls.Add(Me.chkLogin)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblPW)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOGIN"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPW As System.Windows.Forms.TextBox
    Friend WithEvents chkLogin As System.Windows.Forms.CheckBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblPW As System.Windows.Forms.Label
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents lblLogo As System.Windows.Forms.Label
End Class
