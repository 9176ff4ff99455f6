<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasterMaintenance
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.btnConsigneeMaster = New System.Windows.Forms.Button()
        Me.btnItemMaster = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.llbMenuLink = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipper.ForeColor = System.Drawing.Color.Black
        Me.lblShipper.Location = New System.Drawing.Point(114, 31)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(0, 17)
        Me.lblShipper.TabIndex = 0
        '
        'btnConsigneeMaster
        '
        Me.btnConsigneeMaster.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnConsigneeMaster.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnConsigneeMaster.ForeColor = System.Drawing.Color.White
        Me.btnConsigneeMaster.Location = New System.Drawing.Point(565, 250)
        Me.btnConsigneeMaster.Name = "btnConsigneeMaster"
        Me.btnConsigneeMaster.Size = New System.Drawing.Size(220, 45)
        Me.btnConsigneeMaster.TabIndex = 1
        Me.btnConsigneeMaster.Text = "CONSIGNEE MASTER"
        Me.btnConsigneeMaster.UseVisualStyleBackColor = False
        '
        'btnItemMaster
        '
        Me.btnItemMaster.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnItemMaster.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnItemMaster.ForeColor = System.Drawing.Color.White
        Me.btnItemMaster.Location = New System.Drawing.Point(565, 320)
        Me.btnItemMaster.Name = "btnItemMaster"
        Me.btnItemMaster.Size = New System.Drawing.Size(220, 45)
        Me.btnItemMaster.TabIndex = 2
        Me.btnItemMaster.Text = "ITEM MASTER"
        Me.btnItemMaster.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(1108, 562)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(159, 41)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Font = New System.Drawing.Font("Arial", 12.75!)
        Me.llbMenuLink.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.llbMenuLink.LinkColor = System.Drawing.Color.SeaGreen
        Me.llbMenuLink.Location = New System.Drawing.Point(1217, 31)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(49, 19)
        Me.llbMenuLink.TabIndex = 4
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "Menu"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Green
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1582, 13)
        Me.Label1.TabIndex = 5
        '
        'frmMasterMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 692)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.btnConsigneeMaster)
        Me.Controls.Add(Me.btnItemMaster)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.llbMenuLink)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMasterMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MASTER MAINTENANCE"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents btnConsigneeMaster As System.Windows.Forms.Button
    Friend WithEvents btnItemMaster As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
