<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutputTypeSelect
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CSVRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LocationTextBox = New System.Windows.Forms.TextBox()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.ExcelRadioButton = New System.Windows.Forms.RadioButton()
        Me.TSVRadioButton = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(51, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 16)
        Me.Label2.TabIndex = 114
        Me.Label2.Text = "FILE TYPE"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(31, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "SHIPPING DATA"
        '
        'CSVRadioButton
        '
        Me.CSVRadioButton.AutoSize = True
        Me.CSVRadioButton.Checked = True
        Me.CSVRadioButton.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CSVRadioButton.ForeColor = System.Drawing.Color.Black
        Me.CSVRadioButton.Location = New System.Drawing.Point(197, 79)
        Me.CSVRadioButton.Name = "CSVRadioButton"
        Me.CSVRadioButton.Size = New System.Drawing.Size(54, 20)
        Me.CSVRadioButton.TabIndex = 1
        Me.CSVRadioButton.TabStop = True
        Me.CSVRadioButton.Text = "CSV"
        Me.CSVRadioButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(51, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 16)
        Me.Label3.TabIndex = 127
        Me.Label3.Text = "OUTPUT LOCATION"
        '
        'LocationTextBox
        '
        Me.LocationTextBox.Location = New System.Drawing.Point(54, 165)
        Me.LocationTextBox.Name = "LocationTextBox"
        Me.LocationTextBox.Size = New System.Drawing.Size(346, 23)
        Me.LocationTextBox.TabIndex = 4
        '
        'SelectButton
        '
        Me.SelectButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.SelectButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.SelectButton.ForeColor = System.Drawing.Color.White
        Me.SelectButton.Location = New System.Drawing.Point(453, 160)
        Me.SelectButton.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelectButton.Size = New System.Drawing.Size(138, 32)
        Me.SelectButton.TabIndex = 5
        Me.SelectButton.Text = "SELECT"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'BackButton
        '
        Me.BackButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.BackButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.BackButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.BackButton.ForeColor = System.Drawing.Color.White
        Me.BackButton.Location = New System.Drawing.Point(453, 255)
        Me.BackButton.Margin = New System.Windows.Forms.Padding(2)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BackButton.Size = New System.Drawing.Size(138, 32)
        Me.BackButton.TabIndex = 7
        Me.BackButton.Text = "BACK"
        Me.BackButton.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.OKButton.ForeColor = System.Drawing.Color.White
        Me.OKButton.Location = New System.Drawing.Point(262, 255)
        Me.OKButton.Margin = New System.Windows.Forms.Padding(2)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(138, 32)
        Me.OKButton.TabIndex = 6
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'ExcelRadioButton
        '
        Me.ExcelRadioButton.AutoSize = True
        Me.ExcelRadioButton.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExcelRadioButton.ForeColor = System.Drawing.Color.Black
        Me.ExcelRadioButton.Location = New System.Drawing.Point(392, 79)
        Me.ExcelRadioButton.Name = "ExcelRadioButton"
        Me.ExcelRadioButton.Size = New System.Drawing.Size(70, 20)
        Me.ExcelRadioButton.TabIndex = 3
        Me.ExcelRadioButton.Text = "EXCEL"
        Me.ExcelRadioButton.UseVisualStyleBackColor = True
        '
        'TSVRadioButton
        '
        Me.TSVRadioButton.AutoSize = True
        Me.TSVRadioButton.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSVRadioButton.ForeColor = System.Drawing.Color.Black
        Me.TSVRadioButton.Location = New System.Drawing.Point(293, 79)
        Me.TSVRadioButton.Name = "TSVRadioButton"
        Me.TSVRadioButton.Size = New System.Drawing.Size(53, 20)
        Me.TSVRadioButton.TabIndex = 2
        Me.TSVRadioButton.Text = "TSV"
        Me.TSVRadioButton.UseVisualStyleBackColor = True
        '
        'frmOutputTypeSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(644, 322)
        Me.Controls.Add(Me.TSVRadioButton)
        Me.Controls.Add(Me.ExcelRadioButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.LocationTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CSVRadioButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmOutputTypeSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OUTPUT TYPE SELECT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CSVRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LocationTextBox As System.Windows.Forms.TextBox
    Public WithEvents SelectButton As System.Windows.Forms.Button
    Public WithEvents BackButton As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents ExcelRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TSVRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
