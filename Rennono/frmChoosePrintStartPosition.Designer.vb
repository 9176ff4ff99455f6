<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChoosePrintStartPosition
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
        Me.btnPosition1 = New System.Windows.Forms.Button()
        Me.btnPosition2 = New System.Windows.Forms.Button()
        Me.btnPosition3 = New System.Windows.Forms.Button()
        Me.btnPosition4 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnPosition1
        '
        Me.btnPosition1.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPosition1.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPosition1.Font = New System.Drawing.Font("Arial", 60.0!, System.Drawing.FontStyle.Bold)
        Me.btnPosition1.ForeColor = System.Drawing.Color.White
        Me.btnPosition1.Location = New System.Drawing.Point(36, 22)
        Me.btnPosition1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPosition1.Name = "btnPosition1"
        Me.btnPosition1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPosition1.Size = New System.Drawing.Size(116, 116)
        Me.btnPosition1.TabIndex = 1
        Me.btnPosition1.Text = "1"
        Me.btnPosition1.UseVisualStyleBackColor = False
        '
        'btnPosition2
        '
        Me.btnPosition2.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPosition2.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPosition2.Font = New System.Drawing.Font("Arial", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPosition2.ForeColor = System.Drawing.Color.White
        Me.btnPosition2.Location = New System.Drawing.Point(192, 22)
        Me.btnPosition2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPosition2.Name = "btnPosition2"
        Me.btnPosition2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPosition2.Size = New System.Drawing.Size(116, 116)
        Me.btnPosition2.TabIndex = 164
        Me.btnPosition2.Text = "2"
        Me.btnPosition2.UseVisualStyleBackColor = False
        '
        'btnPosition3
        '
        Me.btnPosition3.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPosition3.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPosition3.Font = New System.Drawing.Font("Arial", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPosition3.ForeColor = System.Drawing.Color.White
        Me.btnPosition3.Location = New System.Drawing.Point(36, 162)
        Me.btnPosition3.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPosition3.Name = "btnPosition3"
        Me.btnPosition3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPosition3.Size = New System.Drawing.Size(116, 116)
        Me.btnPosition3.TabIndex = 165
        Me.btnPosition3.Text = "3"
        Me.btnPosition3.UseVisualStyleBackColor = False
        '
        'btnPosition4
        '
        Me.btnPosition4.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnPosition4.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPosition4.Font = New System.Drawing.Font("Arial", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPosition4.ForeColor = System.Drawing.Color.White
        Me.btnPosition4.Location = New System.Drawing.Point(192, 162)
        Me.btnPosition4.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPosition4.Name = "btnPosition4"
        Me.btnPosition4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPosition4.Size = New System.Drawing.Size(116, 116)
        Me.btnPosition4.TabIndex = 166
        Me.btnPosition4.Text = "4"
        Me.btnPosition4.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(118, 304)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(100, 33)
        Me.btnOK.TabIndex = 167
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.LightSlateGray
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBack.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(239, 304)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBack.Size = New System.Drawing.Size(100, 33)
        Me.btnBack.TabIndex = 168
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'frmChoosePrintStartPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(350, 352)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnPosition4)
        Me.Controls.Add(Me.btnPosition3)
        Me.Controls.Add(Me.btnPosition2)
        Me.Controls.Add(Me.btnPosition1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.Name = "frmChoosePrintStartPosition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CHOOSE PRINT START POSITION"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnPosition1 As System.Windows.Forms.Button
    Public WithEvents btnPosition2 As System.Windows.Forms.Button
    Public WithEvents btnPosition3 As System.Windows.Forms.Button
    Public WithEvents btnPosition4 As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnBack As System.Windows.Forms.Button
End Class
