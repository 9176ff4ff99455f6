''' <summary>
''' Master maintenance hub opened from the menu. The consignee and item lists open as maintenance
''' screens (FormerPage outside 1 to 3) and show this form again when they close.
''' </summary>
Public Class frmMasterMaintenance

    ''' <summary>
    ''' 0 returns to the menu, 1 opens the consignee master, 2 the item master.
    ''' </summary>
    Private intNextPage As Integer = 0

    Private Sub frmMasterMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMenu.Icon
        lblShipper.Text = clsSystemYSHIP.ShipperInfo
        intNextPage = 0
    End Sub

    Private Sub btnConsigneeMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsigneeMaster.Click
        intNextPage = 1
        Me.Close()
    End Sub

    Private Sub btnItemMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemMaster.Click
        intNextPage = 2
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        intNextPage = 0
        Me.Close()
    End Sub

    Private Sub llbMenuLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        intNextPage = 0
        Me.Close()
    End Sub

    Private Sub frmMasterMaintenance_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case intNextPage
            Case 1
                clsSystemYSHIP.FormerPage = 7
                frmConsigneeMasterSelect.Show()
            Case 2
                clsSystemYSHIP.FormerPage = 7
                frmItemMasterSelect.Show()
            Case Else
                frmMenu.Show()
        End Select
    End Sub

End Class
