<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupReload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackupReload))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ShipperIDLabel = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.BackupLogListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ReloadButton = New System.Windows.Forms.Button()
        Me.BackupButton = New System.Windows.Forms.Button()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.OpenBankupFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.GbProgress = New System.Windows.Forms.GroupBox()
        Me.lblImporting = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GbProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Green
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1582, 13)
        Me.Label1.TabIndex = 109
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 47)
        Me.PictureBox1.TabIndex = 153
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(1264, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(86, 50)
        Me.PictureBox3.TabIndex = 152
        Me.PictureBox3.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(113, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 22)
        Me.Label10.TabIndex = 155
        Me.Label10.Text = "Shipper"
        Me.Label10.Visible = False
        '
        'ShipperIDLabel
        '
        Me.ShipperIDLabel.AutoSize = True
        Me.ShipperIDLabel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShipperIDLabel.ForeColor = System.Drawing.Color.Black
        Me.ShipperIDLabel.Location = New System.Drawing.Point(114, 34)
        Me.ShipperIDLabel.Name = "ShipperIDLabel"
        Me.ShipperIDLabel.Size = New System.Drawing.Size(230, 17)
        Me.ShipperIDLabel.TabIndex = 156
        Me.ShipperIDLabel.Text = "LAXBB-SAMPLE_P1_LAX B2B P1"
        Me.ShipperIDLabel.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox6.Controls.Add(Me.GbProgress)
        Me.GroupBox6.Controls.Add(Me.BackupLogListView)
        Me.GroupBox6.Controls.Add(Me.ReloadButton)
        Me.GroupBox6.Controls.Add(Me.BackupButton)
        Me.GroupBox6.Controls.Add(Me.BackButton)
        Me.GroupBox6.Controls.Add(Me.DeleteButton)
        Me.GroupBox6.Location = New System.Drawing.Point(-4, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(1359, 676)
        Me.GroupBox6.TabIndex = 157
        Me.GroupBox6.TabStop = False
        '
        'BackupLogListView
        '
        Me.BackupLogListView.BackColor = System.Drawing.SystemColors.Window
        Me.BackupLogListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.BackupLogListView.ForeColor = System.Drawing.Color.Black
        Me.BackupLogListView.FullRowSelect = True
        Me.BackupLogListView.Location = New System.Drawing.Point(84, 57)
        Me.BackupLogListView.Name = "BackupLogListView"
        Me.BackupLogListView.Size = New System.Drawing.Size(943, 510)
        Me.BackupLogListView.TabIndex = 176
        Me.BackupLogListView.UseCompatibleStateImageBehavior = False
        Me.BackupLogListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "BACKUP DATE"
        Me.ColumnHeader1.Width = 160
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "FILE NAME"
        Me.ColumnHeader2.Width = 230
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "FILE SIZE"
        Me.ColumnHeader3.Width = 160
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "FILE PATH"
        Me.ColumnHeader4.Width = 389
        '
        'ReloadButton
        '
        Me.ReloadButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.ReloadButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ReloadButton.ForeColor = System.Drawing.Color.White
        Me.ReloadButton.Location = New System.Drawing.Point(1100, 429)
        Me.ReloadButton.Name = "ReloadButton"
        Me.ReloadButton.Size = New System.Drawing.Size(140, 33)
        Me.ReloadButton.TabIndex = 174
        Me.ReloadButton.Text = "RELOAD"
        Me.ReloadButton.UseVisualStyleBackColor = False
        '
        'BackupButton
        '
        Me.BackupButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.BackupButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.BackupButton.ForeColor = System.Drawing.Color.White
        Me.BackupButton.Location = New System.Drawing.Point(1100, 374)
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(140, 33)
        Me.BackupButton.TabIndex = 173
        Me.BackupButton.Text = "BACKUP"
        Me.BackupButton.UseVisualStyleBackColor = False
        '
        'BackButton
        '
        Me.BackButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.BackButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.BackButton.ForeColor = System.Drawing.Color.White
        Me.BackButton.Location = New System.Drawing.Point(1100, 536)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(140, 33)
        Me.BackButton.TabIndex = 172
        Me.BackButton.Text = "BACK"
        Me.BackButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.DeleteButton.ForeColor = System.Drawing.Color.White
        Me.DeleteButton.Location = New System.Drawing.Point(1100, 483)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(140, 33)
        Me.DeleteButton.TabIndex = 171
        Me.DeleteButton.Text = "DELETE"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.LinkLabel1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.LinkLabel1.LinkColor = System.Drawing.Color.SeaGreen
        Me.LinkLabel1.Location = New System.Drawing.Point(1217, 31)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(49, 19)
        Me.LinkLabel1.TabIndex = 172
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Menu"
        '
        'OpenBankupFileDialog
        '
        Me.OpenBankupFileDialog.FileName = "OpenBankupFile"
        '
        'GbProgress
        '
        Me.GbProgress.Controls.Add(Me.lblImporting)
        Me.GbProgress.Location = New System.Drawing.Point(445, 288)
        Me.GbProgress.Name = "GbProgress"
        Me.GbProgress.Size = New System.Drawing.Size(468, 100)
        Me.GbProgress.TabIndex = 177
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
        'frmBackupReload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.ShipperIDLabel)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmBackupReload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DATA BACKUP/RELOAD"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GbProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ShipperIDLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ReloadButton As System.Windows.Forms.Button
    Friend WithEvents BackupButton As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents BackupLogListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenBankupFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GbProgress As System.Windows.Forms.GroupBox
    Public WithEvents lblImporting As System.Windows.Forms.Label
End Class
