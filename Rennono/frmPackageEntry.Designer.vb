<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackageEntry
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblTransmit = New System.Windows.Forms.Label()
        Me.lblPrint = New System.Windows.Forms.Label()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.lblPkgVWT = New System.Windows.Forms.Label()
        Me.txtPkgVWT = New System.Windows.Forms.TextBox()
        Me.lblPkgGWT = New System.Windows.Forms.Label()
        Me.txtPkgGWT = New System.Windows.Forms.TextBox()
        Me.lblTrackingNo = New System.Windows.Forms.Label()
        Me.txtTrackingNo = New System.Windows.Forms.TextBox()
        Me.lblPkgID = New System.Windows.Forms.Label()
        Me.txtPkgID = New System.Windows.Forms.TextBox()
        Me.txtTransmit = New System.Windows.Forms.TextBox()
        Me.lblHC = New System.Windows.Forms.Label()
        Me.txtHC = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBack.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(490, 337)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(114, 29)
        Me.btnBack.TabIndex = 9
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(490, 295)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(114, 29)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblTransmit
        '
        Me.lblTransmit.AutoSize = True
        Me.lblTransmit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTransmit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransmit.ForeColor = System.Drawing.Color.Black
        Me.lblTransmit.Location = New System.Drawing.Point(52, 257)
        Me.lblTransmit.Name = "lblTransmit"
        Me.lblTransmit.Size = New System.Drawing.Size(133, 16)
        Me.lblTransmit.TabIndex = 149
        Me.lblTransmit.Text = "TRANSMIT STATUS"
        '
        'lblPrint
        '
        Me.lblPrint.AutoSize = True
        Me.lblPrint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrint.ForeColor = System.Drawing.Color.Black
        Me.lblPrint.Location = New System.Drawing.Point(52, 211)
        Me.lblPrint.Name = "lblPrint"
        Me.lblPrint.Size = New System.Drawing.Size(104, 16)
        Me.lblPrint.TabIndex = 147
        Me.lblPrint.Text = "PRINT STATUS"
        '
        'txtPrint
        '
        Me.txtPrint.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.Location = New System.Drawing.Point(213, 211)
        Me.txtPrint.MaxLength = 30
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(198, 21)
        Me.txtPrint.TabIndex = 5
        '
        'lblPkgVWT
        '
        Me.lblPkgVWT.AutoSize = True
        Me.lblPkgVWT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPkgVWT.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPkgVWT.ForeColor = System.Drawing.Color.Black
        Me.lblPkgVWT.Location = New System.Drawing.Point(52, 164)
        Me.lblPkgVWT.Name = "lblPkgVWT"
        Me.lblPkgVWT.Size = New System.Drawing.Size(108, 16)
        Me.lblPkgVWT.TabIndex = 144
        Me.lblPkgVWT.Text = "PACKAGE VWT"
        '
        'txtPkgVWT
        '
        Me.txtPkgVWT.BackColor = System.Drawing.Color.White
        Me.txtPkgVWT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPkgVWT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPkgVWT.Location = New System.Drawing.Point(213, 164)
        Me.txtPkgVWT.MaxLength = 12
        Me.txtPkgVWT.Name = "txtPkgVWT"
        Me.txtPkgVWT.Size = New System.Drawing.Size(198, 21)
        Me.txtPkgVWT.TabIndex = 4
        Me.txtPkgVWT.Tag = "1"
        Me.txtPkgVWT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPkgGWT
        '
        Me.lblPkgGWT.AutoSize = True
        Me.lblPkgGWT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPkgGWT.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPkgGWT.ForeColor = System.Drawing.Color.Black
        Me.lblPkgGWT.Location = New System.Drawing.Point(52, 118)
        Me.lblPkgGWT.Name = "lblPkgGWT"
        Me.lblPkgGWT.Size = New System.Drawing.Size(110, 16)
        Me.lblPkgGWT.TabIndex = 142
        Me.lblPkgGWT.Text = "PACKAGE GWT"
        '
        'txtPkgGWT
        '
        Me.txtPkgGWT.BackColor = System.Drawing.Color.White
        Me.txtPkgGWT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPkgGWT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPkgGWT.Location = New System.Drawing.Point(213, 118)
        Me.txtPkgGWT.MaxLength = 12
        Me.txtPkgGWT.Name = "txtPkgGWT"
        Me.txtPkgGWT.Size = New System.Drawing.Size(198, 22)
        Me.txtPkgGWT.TabIndex = 3
        Me.txtPkgGWT.Tag = "1"
        Me.txtPkgGWT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTrackingNo
        '
        Me.lblTrackingNo.AutoSize = True
        Me.lblTrackingNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTrackingNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackingNo.ForeColor = System.Drawing.Color.Black
        Me.lblTrackingNo.Location = New System.Drawing.Point(52, 72)
        Me.lblTrackingNo.Name = "lblTrackingNo"
        Me.lblTrackingNo.Size = New System.Drawing.Size(106, 16)
        Me.lblTrackingNo.TabIndex = 140
        Me.lblTrackingNo.Text = "TRACKING NO."
        '
        'txtTrackingNo
        '
        Me.txtTrackingNo.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTrackingNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrackingNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackingNo.Location = New System.Drawing.Point(212, 72)
        Me.txtTrackingNo.MaxLength = 12
        Me.txtTrackingNo.Name = "txtTrackingNo"
        Me.txtTrackingNo.ReadOnly = True
        Me.txtTrackingNo.Size = New System.Drawing.Size(199, 21)
        Me.txtTrackingNo.TabIndex = 2
        Me.txtTrackingNo.Tag = ""
        '
        'lblPkgID
        '
        Me.lblPkgID.AutoSize = True
        Me.lblPkgID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPkgID.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPkgID.ForeColor = System.Drawing.Color.Black
        Me.lblPkgID.Location = New System.Drawing.Point(52, 33)
        Me.lblPkgID.Name = "lblPkgID"
        Me.lblPkgID.Size = New System.Drawing.Size(90, 16)
        Me.lblPkgID.TabIndex = 138
        Me.lblPkgID.Text = "PACKAGE ID"
        '
        'txtPkgID
        '
        Me.txtPkgID.BackColor = System.Drawing.Color.White
        Me.txtPkgID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPkgID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPkgID.Location = New System.Drawing.Point(212, 33)
        Me.txtPkgID.MaxLength = 20
        Me.txtPkgID.Name = "txtPkgID"
        Me.txtPkgID.Size = New System.Drawing.Size(199, 21)
        Me.txtPkgID.TabIndex = 1
        Me.txtPkgID.Tag = "CM"
        '
        'txtTransmit
        '
        Me.txtTransmit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTransmit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTransmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransmit.Location = New System.Drawing.Point(212, 257)
        Me.txtTransmit.MaxLength = 30
        Me.txtTransmit.Name = "txtTransmit"
        Me.txtTransmit.ReadOnly = True
        Me.txtTransmit.Size = New System.Drawing.Size(198, 21)
        Me.txtTransmit.TabIndex = 6
        '
        'lblHC
        '
        Me.lblHC.AutoSize = True
        Me.lblHC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblHC.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHC.ForeColor = System.Drawing.Color.Black
        Me.lblHC.Location = New System.Drawing.Point(54, 301)
        Me.lblHC.Name = "lblHC"
        Me.lblHC.Size = New System.Drawing.Size(31, 16)
        Me.lblHC.TabIndex = 157
        Me.lblHC.Text = "H/C"
        '
        'txtHC
        '
        Me.txtHC.BackColor = System.Drawing.Color.White
        Me.txtHC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHC.Location = New System.Drawing.Point(212, 299)
        Me.txtHC.Name = "txtHC"
        Me.txtHC.Size = New System.Drawing.Size(198, 21)
        Me.txtHC.TabIndex = 7
        Me.txtHC.Tag = "2"
        Me.txtHC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmPackageEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(644, 382)
        Me.Controls.Add(Me.txtHC)
        Me.Controls.Add(Me.lblHC)
        Me.Controls.Add(Me.txtTransmit)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTransmit)
        Me.Controls.Add(Me.lblPrint)
        Me.Controls.Add(Me.txtPrint)
        Me.Controls.Add(Me.lblPkgVWT)
        Me.Controls.Add(Me.txtPkgVWT)
        Me.Controls.Add(Me.lblPkgGWT)
        Me.Controls.Add(Me.txtPkgGWT)
        Me.Controls.Add(Me.lblTrackingNo)
        Me.Controls.Add(Me.txtTrackingNo)
        Me.Controls.Add(Me.lblPkgID)
        Me.Controls.Add(Me.txtPkgID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmPackageEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PACKAGE ENTRY"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTransmit As System.Windows.Forms.Label
    Friend WithEvents lblPrint As System.Windows.Forms.Label
    Friend WithEvents txtPrint As System.Windows.Forms.TextBox
    Friend WithEvents lblPkgVWT As System.Windows.Forms.Label
    Friend WithEvents txtPkgVWT As System.Windows.Forms.TextBox
    Friend WithEvents lblPkgGWT As System.Windows.Forms.Label
    Friend WithEvents txtPkgGWT As System.Windows.Forms.TextBox
    Friend WithEvents lblTrackingNo As System.Windows.Forms.Label
    Friend WithEvents txtTrackingNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPkgID As System.Windows.Forms.Label
    Friend WithEvents txtPkgID As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmit As System.Windows.Forms.TextBox
    Friend WithEvents lblHC As System.Windows.Forms.Label
    Friend WithEvents txtHC As System.Windows.Forms.TextBox
End Class
