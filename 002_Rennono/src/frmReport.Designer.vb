<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.btnOutput = New System.Windows.Forms.Button()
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
        Me.lblShipper.TabIndex = 0
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(20, 63)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.TabIndex = 1
        Me.lblFrom.Text = "FROM"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(80, 60)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(150, 23)
        Me.dtpFrom.TabIndex = 2
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(250, 63)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "TO"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(290, 60)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(150, 23)
        Me.dtpTo.TabIndex = 4
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(460, 55)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(118, 35)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "SEARCH"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(20, 110)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.TabIndex = 6
        '
        'btnOutput
        '
        Me.btnOutput.Location = New System.Drawing.Point(330, 150)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(118, 35)
        Me.btnOutput.TabIndex = 7
        Me.btnOutput.Text = "OUTPUT"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(460, 150)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(118, 35)
        Me.btnBack.TabIndex = 8
        Me.btnBack.Text = "BACK"
        '
        'llbMenuLink
        '
        Me.llbMenuLink.AutoSize = True
        Me.llbMenuLink.Location = New System.Drawing.Point(530, 15)
        Me.llbMenuLink.Name = "llbMenuLink"
        Me.llbMenuLink.TabIndex = 9
        Me.llbMenuLink.TabStop = True
        Me.llbMenuLink.Text = "MENU"
        '
        'frmReport
        '
        Me.ClientSize = New System.Drawing.Size(600, 200)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.btnOutput)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.llbMenuLink)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SHIPPING REPORT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
End Class
