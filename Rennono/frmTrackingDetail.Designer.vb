<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrackingDetail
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
        Me.TrackingNumberLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TrackingListView = New System.Windows.Forms.ListView()
        Me.GreenArrowDeliveredImage = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.WhiteArrowDeliveredImage = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.WhiteArrowTransitImage = New System.Windows.Forms.PictureBox()
        Me.TransitLabel = New System.Windows.Forms.Label()
        Me.WhiteArrowArrivedImage = New System.Windows.Forms.PictureBox()
        Me.ArrivedLabel = New System.Windows.Forms.Label()
        Me.WhiteArrowShippedImage = New System.Windows.Forms.PictureBox()
        Me.ShippedLabel = New System.Windows.Forms.Label()
        Me.DeliveredLabel = New System.Windows.Forms.Label()
        Me.DeliverDoneImage = New System.Windows.Forms.PictureBox()
        CType(Me.GreenArrowDeliveredImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WhiteArrowDeliveredImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WhiteArrowTransitImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WhiteArrowArrivedImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WhiteArrowShippedImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeliverDoneImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TrackingNumberLabel
        '
        Me.TrackingNumberLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrackingNumberLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TrackingNumberLabel.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TrackingNumberLabel.ForeColor = System.Drawing.Color.Black
        Me.TrackingNumberLabel.Location = New System.Drawing.Point(192, 24)
        Me.TrackingNumberLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TrackingNumberLabel.Name = "TrackingNumberLabel"
        Me.TrackingNumberLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TrackingNumberLabel.Size = New System.Drawing.Size(172, 19)
        Me.TrackingNumberLabel.TabIndex = 207
        Me.TrackingNumberLabel.Text = "123456789"
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Black
        Me.StatusLabel.Location = New System.Drawing.Point(31, 137)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusLabel.Size = New System.Drawing.Size(733, 19)
        Me.StatusLabel.TabIndex = 209
        Me.StatusLabel.Text = "IN TRANSIT"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.Color.LightSlateGray
        Me.ExitButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExitButton.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.ExitButton.ForeColor = System.Drawing.Color.White
        Me.ExitButton.Location = New System.Drawing.Point(646, 437)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExitButton.Size = New System.Drawing.Size(118, 33)
        Me.ExitButton.TabIndex = 213
        Me.ExitButton.Text = "EXIT"
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(31, 24)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(157, 19)
        Me.Label3.TabIndex = 214
        Me.Label3.Text = "TRACKING NUMBER"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "OFFICE"
        Me.ColumnHeader1.Width = 300
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "DATE"
        Me.ColumnHeader2.Width = 175
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "STATUS"
        Me.ColumnHeader3.Width = 260
        '
        'TrackingListView
        '
        Me.TrackingListView.BackColor = System.Drawing.SystemColors.Window
        Me.TrackingListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.TrackingListView.Location = New System.Drawing.Point(34, 170)
        Me.TrackingListView.Name = "TrackingListView"
        Me.TrackingListView.Size = New System.Drawing.Size(733, 250)
        Me.TrackingListView.TabIndex = 212
        Me.TrackingListView.UseCompatibleStateImageBehavior = False
        Me.TrackingListView.View = System.Windows.Forms.View.Details
        '
        'GreenArrowDeliveredImage
        '
        Me.GreenArrowDeliveredImage.Image = Global.Rennono.My.Resources.Resources.TRAILING2
        Me.GreenArrowDeliveredImage.Location = New System.Drawing.Point(574, 65)
        Me.GreenArrowDeliveredImage.Name = "GreenArrowDeliveredImage"
        Me.GreenArrowDeliveredImage.Size = New System.Drawing.Size(178, 48)
        Me.GreenArrowDeliveredImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GreenArrowDeliveredImage.TabIndex = 232
        Me.GreenArrowDeliveredImage.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.Rennono.My.Resources.Resources.TRAILING2
        Me.PictureBox2.Location = New System.Drawing.Point(214, 65)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(178, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 229
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.Rennono.My.Resources.Resources.TRAILING2
        Me.PictureBox3.Location = New System.Drawing.Point(394, 65)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(178, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 230
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Rennono.My.Resources.Resources.TRAILING2
        Me.PictureBox1.Location = New System.Drawing.Point(35, 65)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(178, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 228
        Me.PictureBox1.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.PictureBox5.Location = New System.Drawing.Point(34, 65)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(178, 48)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 231
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.PictureBox6.Location = New System.Drawing.Point(210, 65)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(178, 48)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 233
        Me.PictureBox6.TabStop = False
        '
        'WhiteArrowDeliveredImage
        '
        Me.WhiteArrowDeliveredImage.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.WhiteArrowDeliveredImage.Location = New System.Drawing.Point(574, 65)
        Me.WhiteArrowDeliveredImage.Name = "WhiteArrowDeliveredImage"
        Me.WhiteArrowDeliveredImage.Size = New System.Drawing.Size(178, 48)
        Me.WhiteArrowDeliveredImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WhiteArrowDeliveredImage.TabIndex = 234
        Me.WhiteArrowDeliveredImage.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.PictureBox8.Location = New System.Drawing.Point(394, 65)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(178, 48)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 235
        Me.PictureBox8.TabStop = False
        '
        'WhiteArrowTransitImage
        '
        Me.WhiteArrowTransitImage.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.WhiteArrowTransitImage.Location = New System.Drawing.Point(394, 65)
        Me.WhiteArrowTransitImage.Name = "WhiteArrowTransitImage"
        Me.WhiteArrowTransitImage.Size = New System.Drawing.Size(178, 48)
        Me.WhiteArrowTransitImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WhiteArrowTransitImage.TabIndex = 237
        Me.WhiteArrowTransitImage.TabStop = False
        '
        'TransitLabel
        '
        Me.TransitLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.TransitLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TransitLabel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TransitLabel.ForeColor = System.Drawing.Color.White
        Me.TransitLabel.Location = New System.Drawing.Point(439, 77)
        Me.TransitLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TransitLabel.Name = "TransitLabel"
        Me.TransitLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TransitLabel.Size = New System.Drawing.Size(101, 25)
        Me.TransitLabel.TabIndex = 238
        Me.TransitLabel.Text = "In transit"
        Me.TransitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WhiteArrowArrivedImage
        '
        Me.WhiteArrowArrivedImage.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.WhiteArrowArrivedImage.Location = New System.Drawing.Point(214, 65)
        Me.WhiteArrowArrivedImage.Name = "WhiteArrowArrivedImage"
        Me.WhiteArrowArrivedImage.Size = New System.Drawing.Size(178, 48)
        Me.WhiteArrowArrivedImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WhiteArrowArrivedImage.TabIndex = 239
        Me.WhiteArrowArrivedImage.TabStop = False
        '
        'ArrivedLabel
        '
        Me.ArrivedLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.ArrivedLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArrivedLabel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ArrivedLabel.ForeColor = System.Drawing.Color.White
        Me.ArrivedLabel.Location = New System.Drawing.Point(254, 70)
        Me.ArrivedLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ArrivedLabel.Name = "ArrivedLabel"
        Me.ArrivedLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ArrivedLabel.Size = New System.Drawing.Size(120, 36)
        Me.ArrivedLabel.TabIndex = 240
        Me.ArrivedLabel.Text = "Arrived at destination port"
        Me.ArrivedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WhiteArrowShippedImage
        '
        Me.WhiteArrowShippedImage.Image = Global.Rennono.My.Resources.Resources.TRAILING3
        Me.WhiteArrowShippedImage.Location = New System.Drawing.Point(34, 65)
        Me.WhiteArrowShippedImage.Name = "WhiteArrowShippedImage"
        Me.WhiteArrowShippedImage.Size = New System.Drawing.Size(178, 48)
        Me.WhiteArrowShippedImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WhiteArrowShippedImage.TabIndex = 241
        Me.WhiteArrowShippedImage.TabStop = False
        '
        'ShippedLabel
        '
        Me.ShippedLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.ShippedLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShippedLabel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ShippedLabel.ForeColor = System.Drawing.Color.White
        Me.ShippedLabel.Location = New System.Drawing.Point(72, 77)
        Me.ShippedLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ShippedLabel.Name = "ShippedLabel"
        Me.ShippedLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShippedLabel.Size = New System.Drawing.Size(116, 25)
        Me.ShippedLabel.TabIndex = 242
        Me.ShippedLabel.Text = "Shipped"
        Me.ShippedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DeliveredLabel
        '
        Me.DeliveredLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.DeliveredLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeliveredLabel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.DeliveredLabel.ForeColor = System.Drawing.Color.White
        Me.DeliveredLabel.Location = New System.Drawing.Point(610, 77)
        Me.DeliveredLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DeliveredLabel.Name = "DeliveredLabel"
        Me.DeliveredLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeliveredLabel.Size = New System.Drawing.Size(116, 25)
        Me.DeliveredLabel.TabIndex = 243
        Me.DeliveredLabel.Text = "Delivered"
        Me.DeliveredLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DeliverDoneImage
        '
        Me.DeliverDoneImage.Image = Global.Rennono.My.Resources.Resources.TRAILING1
        Me.DeliverDoneImage.Location = New System.Drawing.Point(714, 65)
        Me.DeliverDoneImage.Name = "DeliverDoneImage"
        Me.DeliverDoneImage.Size = New System.Drawing.Size(38, 24)
        Me.DeliverDoneImage.TabIndex = 244
        Me.DeliverDoneImage.TabStop = False
        Me.DeliverDoneImage.Visible = False
        '
        'frmTrackingDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(799, 492)
        Me.Controls.Add(Me.DeliverDoneImage)
        Me.Controls.Add(Me.DeliveredLabel)
        Me.Controls.Add(Me.ShippedLabel)
        Me.Controls.Add(Me.WhiteArrowShippedImage)
        Me.Controls.Add(Me.ArrivedLabel)
        Me.Controls.Add(Me.WhiteArrowArrivedImage)
        Me.Controls.Add(Me.TransitLabel)
        Me.Controls.Add(Me.WhiteArrowTransitImage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.TrackingListView)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.TrackingNumberLabel)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.WhiteArrowDeliveredImage)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.GreenArrowDeliveredImage)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTrackingDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRACKING DETAIL"
        CType(Me.GreenArrowDeliveredImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WhiteArrowDeliveredImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WhiteArrowTransitImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WhiteArrowArrivedImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WhiteArrowShippedImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeliverDoneImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TrackingNumberLabel As System.Windows.Forms.Label
    Public WithEvents StatusLabel As System.Windows.Forms.Label
    Public WithEvents ExitButton As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TrackingListView As System.Windows.Forms.ListView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents GreenArrowDeliveredImage As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents WhiteArrowDeliveredImage As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents WhiteArrowTransitImage As System.Windows.Forms.PictureBox
    Public WithEvents TransitLabel As System.Windows.Forms.Label
    Friend WithEvents WhiteArrowArrivedImage As System.Windows.Forms.PictureBox
    Public WithEvents ArrivedLabel As System.Windows.Forms.Label
    Friend WithEvents WhiteArrowShippedImage As System.Windows.Forms.PictureBox
    Public WithEvents ShippedLabel As System.Windows.Forms.Label
    Public WithEvents DeliveredLabel As System.Windows.Forms.Label
    Friend WithEvents DeliverDoneImage As System.Windows.Forms.PictureBox
End Class
