<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScanPrint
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
        Me.lblTitleShippingDate = New System.Windows.Forms.Label()
        Me.lblShipingDate = New System.Windows.Forms.Label()
        Me.lblScanID = New System.Windows.Forms.Label()
        Me.lblReprint = New System.Windows.Forms.Label()
        Me.txtScanID = New System.Windows.Forms.TextBox()
        Me.lblTitleTrackingNO = New System.Windows.Forms.Label()
        Me.lblTrackingNO = New System.Windows.Forms.Label()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.lblOrderNo = New System.Windows.Forms.Label()
        Me.lblPcs = New System.Windows.Forms.Label()
        Me.lblPcsNo = New System.Windows.Forms.Label()
        Me.lblScanNo = New System.Windows.Forms.Label()
        Me.lblScan = New System.Windows.Forms.Label()
        Me.chkReprint = New System.Windows.Forms.CheckBox()
        Me.dgvScanData = New System.Windows.Forms.DataGridView()
        Me.dgvSacnData_C01 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvSacnData_C02 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvSacnData_C03 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvSacnData_C04 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnBack = New System.Windows.Forms.Button()
        CType(Me.dgvScanData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitleShippingDate
        '
        Me.lblTitleShippingDate.AutoSize = True
        Me.lblTitleShippingDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitleShippingDate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTitleShippingDate.ForeColor = System.Drawing.Color.Black
        Me.lblTitleShippingDate.Location = New System.Drawing.Point(22, 23)
        Me.lblTitleShippingDate.Name = "lblTitleShippingDate"
        Me.lblTitleShippingDate.Size = New System.Drawing.Size(114, 16)
        Me.lblTitleShippingDate.TabIndex = 162
        Me.lblTitleShippingDate.Text = "SHIPPING DATE:"
        '
        'lblShipingDate
        '
        Me.lblShipingDate.AutoSize = True
        Me.lblShipingDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipingDate.ForeColor = System.Drawing.Color.Black
        Me.lblShipingDate.Location = New System.Drawing.Point(157, 23)
        Me.lblShipingDate.Name = "lblShipingDate"
        Me.lblShipingDate.Size = New System.Drawing.Size(80, 16)
        Me.lblShipingDate.TabIndex = 164
        Me.lblShipingDate.Text = "XX/XX/2016"
        '
        'lblScanID
        '
        Me.lblScanID.AutoSize = True
        Me.lblScanID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblScanID.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblScanID.ForeColor = System.Drawing.Color.Black
        Me.lblScanID.Location = New System.Drawing.Point(22, 95)
        Me.lblScanID.Name = "lblScanID"
        Me.lblScanID.Size = New System.Drawing.Size(94, 16)
        Me.lblScanID.TabIndex = 165
        Me.lblScanID.Text = "PACKAGE ID:"
        '
        'lblReprint
        '
        Me.lblReprint.AutoSize = True
        Me.lblReprint.BackColor = System.Drawing.Color.Red
        Me.lblReprint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReprint.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblReprint.ForeColor = System.Drawing.Color.White
        Me.lblReprint.Location = New System.Drawing.Point(47, 53)
        Me.lblReprint.Name = "lblReprint"
        Me.lblReprint.Size = New System.Drawing.Size(164, 26)
        Me.lblReprint.TabIndex = 166
        Me.lblReprint.Text = "REPRINT MODE"
        '
        'txtScanID
        '
        Me.txtScanID.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtScanID.Location = New System.Drawing.Point(51, 123)
        Me.txtScanID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtScanID.Name = "txtScanID"
        Me.txtScanID.Size = New System.Drawing.Size(172, 23)
        Me.txtScanID.TabIndex = 1
        '
        'lblTitleTrackingNO
        '
        Me.lblTitleTrackingNO.AutoSize = True
        Me.lblTitleTrackingNO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitleTrackingNO.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblTitleTrackingNO.ForeColor = System.Drawing.Color.Black
        Me.lblTitleTrackingNO.Location = New System.Drawing.Point(22, 167)
        Me.lblTitleTrackingNO.Name = "lblTitleTrackingNO"
        Me.lblTitleTrackingNO.Size = New System.Drawing.Size(106, 16)
        Me.lblTitleTrackingNO.TabIndex = 168
        Me.lblTitleTrackingNO.Text = "TRACKING NO:"
        '
        'lblTrackingNO
        '
        Me.lblTrackingNO.AutoSize = True
        Me.lblTrackingNO.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackingNO.ForeColor = System.Drawing.Color.Black
        Me.lblTrackingNO.Location = New System.Drawing.Point(48, 195)
        Me.lblTrackingNO.Name = "lblTrackingNO"
        Me.lblTrackingNO.Size = New System.Drawing.Size(82, 16)
        Me.lblTrackingNO.TabIndex = 169
        Me.lblTrackingNO.Text = "tracking no."
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblOrder.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblOrder.ForeColor = System.Drawing.Color.Black
        Me.lblOrder.Location = New System.Drawing.Point(22, 237)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(66, 16)
        Me.lblOrder.TabIndex = 170
        Me.lblOrder.Text = "ORDER :"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.AutoSize = True
        Me.lblOrderNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderNo.ForeColor = System.Drawing.Color.Black
        Me.lblOrderNo.Location = New System.Drawing.Point(128, 237)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(16, 16)
        Me.lblOrderNo.TabIndex = 171
        Me.lblOrderNo.Text = "2"
        '
        'lblPcs
        '
        Me.lblPcs.AutoSize = True
        Me.lblPcs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPcs.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblPcs.ForeColor = System.Drawing.Color.Black
        Me.lblPcs.Location = New System.Drawing.Point(22, 265)
        Me.lblPcs.Name = "lblPcs"
        Me.lblPcs.Size = New System.Drawing.Size(44, 16)
        Me.lblPcs.TabIndex = 172
        Me.lblPcs.Text = "PCS :"
        '
        'lblPcsNo
        '
        Me.lblPcsNo.AutoSize = True
        Me.lblPcsNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcsNo.ForeColor = System.Drawing.Color.Black
        Me.lblPcsNo.Location = New System.Drawing.Point(128, 265)
        Me.lblPcsNo.Name = "lblPcsNo"
        Me.lblPcsNo.Size = New System.Drawing.Size(16, 16)
        Me.lblPcsNo.TabIndex = 173
        Me.lblPcsNo.Text = "2"
        '
        'lblScanNo
        '
        Me.lblScanNo.AutoSize = True
        Me.lblScanNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanNo.ForeColor = System.Drawing.Color.Black
        Me.lblScanNo.Location = New System.Drawing.Point(128, 295)
        Me.lblScanNo.Name = "lblScanNo"
        Me.lblScanNo.Size = New System.Drawing.Size(16, 16)
        Me.lblScanNo.TabIndex = 174
        Me.lblScanNo.Text = "1"
        '
        'lblScan
        '
        Me.lblScan.AutoSize = True
        Me.lblScan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblScan.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblScan.ForeColor = System.Drawing.Color.Black
        Me.lblScan.Location = New System.Drawing.Point(22, 295)
        Me.lblScan.Name = "lblScan"
        Me.lblScan.Size = New System.Drawing.Size(53, 16)
        Me.lblScan.TabIndex = 175
        Me.lblScan.Text = "SCAN :"
        '
        'chkReprint
        '
        Me.chkReprint.AutoSize = True
        Me.chkReprint.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.chkReprint.ForeColor = System.Drawing.Color.Black
        Me.chkReprint.Location = New System.Drawing.Point(25, 337)
        Me.chkReprint.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkReprint.Name = "chkReprint"
        Me.chkReprint.Size = New System.Drawing.Size(133, 20)
        Me.chkReprint.TabIndex = 2
        Me.chkReprint.Text = "REPRINT LABEL"
        Me.chkReprint.UseVisualStyleBackColor = True
        '
        'dgvScanData
        '
        Me.dgvScanData.AllowUserToAddRows = False
        Me.dgvScanData.AllowUserToDeleteRows = False
        Me.dgvScanData.AllowUserToResizeRows = False
        Me.dgvScanData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvScanData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvSacnData_C01, Me.dgvSacnData_C02, Me.dgvSacnData_C03, Me.dgvSacnData_C04})
        Me.dgvScanData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvScanData.Location = New System.Drawing.Point(260, 84)
        Me.dgvScanData.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvScanData.MultiSelect = False
        Me.dgvScanData.Name = "dgvScanData"
        Me.dgvScanData.Size = New System.Drawing.Size(563, 223)
        Me.dgvScanData.TabIndex = 177
        '
        'dgvSacnData_C01
        '
        Me.dgvSacnData_C01.HeaderText = "NO"
        Me.dgvSacnData_C01.Name = "dgvSacnData_C01"
        Me.dgvSacnData_C01.Width = 53
        '
        'dgvSacnData_C02
        '
        Me.dgvSacnData_C02.HeaderText = "PACKAGE ID     "
        Me.dgvSacnData_C02.Name = "dgvSacnData_C02"
        Me.dgvSacnData_C02.Width = 135
        '
        'dgvSacnData_C03
        '
        Me.dgvSacnData_C03.HeaderText = "REFERENCE NO.      "
        Me.dgvSacnData_C03.Name = "dgvSacnData_C03"
        Me.dgvSacnData_C03.Width = 169
        '
        'dgvSacnData_C04
        '
        Me.dgvSacnData_C04.HeaderText = "SHIPMENT ID     "
        Me.dgvSacnData_C04.Name = "dgvSacnData_C04"
        Me.dgvSacnData_C04.Width = 138
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(705, 337)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(118, 36)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'frmScanPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(864, 402)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.dgvScanData)
        Me.Controls.Add(Me.chkReprint)
        Me.Controls.Add(Me.lblScan)
        Me.Controls.Add(Me.lblScanNo)
        Me.Controls.Add(Me.lblPcsNo)
        Me.Controls.Add(Me.lblPcs)
        Me.Controls.Add(Me.lblOrderNo)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.lblTrackingNO)
        Me.Controls.Add(Me.lblTitleTrackingNO)
        Me.Controls.Add(Me.txtScanID)
        Me.Controls.Add(Me.lblReprint)
        Me.Controls.Add(Me.lblScanID)
        Me.Controls.Add(Me.lblShipingDate)
        Me.Controls.Add(Me.lblTitleShippingDate)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmScanPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SCAN PRINT"
        CType(Me.dgvScanData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitleShippingDate As System.Windows.Forms.Label
    Friend WithEvents lblShipingDate As System.Windows.Forms.Label
    Friend WithEvents lblScanID As System.Windows.Forms.Label
    Friend WithEvents lblReprint As System.Windows.Forms.Label
    Friend WithEvents txtScanID As System.Windows.Forms.TextBox
    Friend WithEvents lblTitleTrackingNO As System.Windows.Forms.Label
    Friend WithEvents lblTrackingNO As System.Windows.Forms.Label
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblPcs As System.Windows.Forms.Label
    Friend WithEvents lblPcsNo As System.Windows.Forms.Label
    Friend WithEvents lblScanNo As System.Windows.Forms.Label
    Friend WithEvents lblScan As System.Windows.Forms.Label
    Friend WithEvents chkReprint As System.Windows.Forms.CheckBox
    Friend WithEvents dgvScanData As System.Windows.Forms.DataGridView
    Public WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents dgvSacnData_C01 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvSacnData_C02 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvSacnData_C03 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvSacnData_C04 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
