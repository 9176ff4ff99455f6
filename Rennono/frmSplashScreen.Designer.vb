<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashScreen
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
        Me.lblImporting = New System.Windows.Forms.Label()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lblImporting
        '
        Me.lblImporting.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblImporting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImporting.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblImporting.ForeColor = System.Drawing.Color.Black
        Me.lblImporting.Location = New System.Drawing.Point(20, 9)
        Me.lblImporting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblImporting.Name = "lblImporting"
        Me.lblImporting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImporting.Size = New System.Drawing.Size(241, 19)
        Me.lblImporting.TabIndex = 215
        Me.lblImporting.Text = "Importing Shipping Data"
        '
        'pbProgress
        '
        Me.pbProgress.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.pbProgress.Location = New System.Drawing.Point(23, 37)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(391, 10)
        Me.pbProgress.Step = 1
        Me.pbProgress.TabIndex = 216
        '
        'frmSplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 47)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.lblImporting)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblImporting As System.Windows.Forms.Label
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
End Class
