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
        Me.lblShipper.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.lblShipper.Location = New System.Drawing.Point(20, 15)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(24, 17)
        Me.lblShipper.TabIndex = 0
        '
        'btnConsigneeMaster
        '
        Me.btnConsigneeMaster.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnConsigneeMaster.Location = New System.Drawing.Point(40, 60)
        Me.btnConsigneeMaster.Name = "btnConsigneeMaster"
        Me.btnConsigneeMaster.Size = New System.Drawing.Size(220, 40)
        Me.btnConsigneeMaster.TabIndex = 1
        Me.btnConsigneeMaster.Text = "CONSIGNEE MASTER"
        '
        'btnItemMaster
        '
        Me.btnItemMaster.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnItemMaster.Location = New System.Drawing.Point(40, 115)
        Me.btnItemMaster.Name = "btnItemMaster"
        Me.btnItemMaster.Size = New System.Drawing.Size(220, 40)
        Me.btnItemMaster.TabIndex = 2
        Me.btnItemMaster.Text = "ITEM MASTER"
        '
        'btnBack
        '
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.Location = New System.Drawing.Point(180, 180)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(118, 35)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "BACK"
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Location = New System.Drawing.Point(250, 15)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.Size = New System.Drawing.Size(40, 17)
        Me.llbMenuLink.TabIndex = 4
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "MENU"
        '
        'frmMasterMaintenance
        '
        Me.ClientSize = New System.Drawing.Size(320, 230)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.btnConsigneeMaster)
        Me.Controls.Add(Me.btnItemMaster)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.llbMenuLink)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMasterMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MASTER MAINTENANCE"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents btnConsigneeMaster As System.Windows.Forms.Button
    Friend WithEvents btnItemMaster As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
End Class
