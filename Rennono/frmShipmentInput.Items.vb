' Edits and deletes rows of the shipment's item grid, then recomputes the item total and the
' invoice total. The edit handler copies the current dgvItem row into a frmItemEntry dialog and
' offers every package ID in dgvPackage as a choice. Depending on clsSystemYSHIP.FormerPage, it
' either marks fields whose cells are red or passes the used package-and-code keys for duplicate
' checks. Both handlers rebuild the sum from column 6 of every row and add txtTotalHC, so
' txtTotalHC must hold a number.
Imports GrapeCity.ActiveReports
Imports YSHIPDB_Common
Imports TRKAPI_Common
Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

    Private Sub btnEditItem_Click(sender As Object, e As EventArgs) Handles btnEditItem.Click
        Try
            Dim sum As New Double
            Using itemEntry As New frmItemEntry
            Dim dial As DialogResult
            'Fill all fields:
            itemEntry.txtItemCode.Text = dgvItem.CurrentRow.Cells(1).Value.ToString
            itemEntry.txtItemName.Text = dgvItem.CurrentRow.Cells(2).Value.ToString
            itemEntry.txtItemValue.Text = dgvItem.CurrentRow.Cells(3).Value.ToString
            itemEntry.txtUtMeasure.Text = dgvItem.CurrentRow.Cells(4).Value.ToString
            itemEntry.txtPcs.Text = dgvItem.CurrentRow.Cells(5).Value.ToString
            itemEntry.txtTotalValue.Text = dgvItem.CurrentRow.Cells(6).Value.ToString
            itemEntry.txtOrigin.Text = dgvItem.CurrentRow.Cells(7).Value.ToString

            'Fill all possible value for ItemCHID
            For Each row As DataGridViewRow In dgvPackage.Rows
                ' Every package row adds one choice, so the dialog can only pick package IDs shown
                ' in dgvPackage.
                itemEntry.cmbProductID.Items.Add(row.Cells(1).Value.ToString)
            Next
            itemEntry.cmbProductID.SelectedItem = dgvItem.CurrentRow.Cells(9).Value.ToString

            ' On page 1, cells already painted red are passed to the dialog as flags, so the
            ' dialog can show the same fields as errors.
            If clsSystemYSHIP.FormerPage = 1 Then
                'Error checking red text
                If dgvItem.CurrentRow.Cells(2).Style.BackColor = Color.Red Then
                    itemEntry.ItemNameIsRed = True
                End If
                If dgvItem.CurrentRow.Cells(3).Style.BackColor = Color.Red Then
                    itemEntry.ItemValueIsRed = True
                End If
                If dgvItem.CurrentRow.Cells(4).Style.BackColor = Color.Red Then
                    itemEntry.UMIsRed = True
                End If
                If dgvItem.CurrentRow.Cells(5).Style.BackColor = Color.Red Then
                    itemEntry.PcsIsRed = True
                End If
                If dgvItem.CurrentRow.Cells(7).Style.BackColor = Color.Red Then
                    itemEntry.OriginIsRed = True
                End If
            End If

            If clsSystemYSHIP.FormerPage = 2 Or clsSystemYSHIP.FormerPage = 3 Then
                Dim ItemSames As New List(Of String)
                'Fill all possibles used commodity code
                For Each row As DataGridViewRow In dgvItem.Rows
                    ' Each key is the package ID joined to the item code, so package "P1" with
                    ' code "A100" gives "P1A100".
                    ItemSames.Add(row.Cells("PackageID").Value & row.Cells("dgvItemCol02").Value)
                Next
                'Don't check on itself
                ItemSames.Remove(itemEntry.cmbProductID.Text & itemEntry.txtItemCode.Text)
                ' List.Remove drops only the first matching key, which is the row being edited. A
                ' second row with the same key stays in the list.
                itemEntry.ItemCD = ItemSames
            End If

            ' The dialog is modal with this form as owner. Its fields can still be read afterwards
            ' because the Using block disposes it only at End Using.
            dial = itemEntry.ShowDialog(Me)

            If itemEntry.btnOK.DialogResult = DialogResult.OK Then
                dgvItem.CurrentRow.Cells(1).Value = itemEntry.txtItemCode.Text.ToString
                dgvItem.CurrentRow.Cells(2).Value = itemEntry.txtItemName.Text.ToString
                'Error checking red text
                dgvItem.CurrentRow.Cells(2).Style.BackColor = Color.White
                dgvItem.CurrentRow.Cells(3).Value = itemEntry.txtItemValue.Text.ToString
                'Error checking red text
                dgvItem.CurrentRow.Cells(3).Style.BackColor = Color.White
                dgvItem.CurrentRow.Cells(4).Value = itemEntry.txtUtMeasure.Text.ToString
                'Error checking red text
                dgvItem.CurrentRow.Cells(4).Style.BackColor = Color.White
                dgvItem.CurrentRow.Cells(5).Value = itemEntry.txtPcs.Text.ToString
                'Error checking red text
                dgvItem.CurrentRow.Cells(5).Style.BackColor = Color.White
                dgvItem.CurrentRow.Cells(6).Value = itemEntry.txtTotalValue.Text.ToString
                dgvItem.CurrentRow.Cells(7).Value = itemEntry.txtOrigin.Text.ToString
                'Error checking red text
                dgvItem.CurrentRow.Cells(7).Style.BackColor = Color.White
                dgvItem.CurrentRow.Cells(9).Value = itemEntry.cmbProductID.Text.ToString
                'Error checking red text
                dgvItem.CurrentRow.Cells(9).Style.BackColor = Color.White
                'Update the HC Cost & Total Price
                For Each Row As DataGridViewRow In dgvItem.Rows
                    ' Each cell value is converted to Double during the addition. For example,
                    ' 12.5 and 7.5 give 20, shown as "20.00". With txtTotalHC "5", the invoice
                    ' total becomes "25.00".
                    sum = sum + Row.Cells(6).Value.ToString
                Next
                txtTotalValue.Text = sum.ToString("0.00")
                txtTotalInvoice.Text = (CDbl(txtTotalHC.Text) + sum).ToString("0.00")
            End If
            End Using
        Catch ex As Exception
            ' Any exception in the handler lands here, not only database ones, and is shown with
            ' this message and logged with its stack trace.
            MessageBox.Show("Database Error")
            WriteErrorLog("frmShipjmentInput", "btnEditItem_Click", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
        End Try

    End Sub

    Private Sub btnDeleteItem_Click(sender As Object, e As EventArgs) Handles btnDeleteItem.Click
        Dim ans As MsgBoxResult
        ans = MsgBox("Are you sure you want to delete the selected line?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "")
        ' 1 is the value of MsgBoxResult.Ok, so only OK deletes the row; Cancel leaves the grid as
        ' it is.
        If ans = 1 Then
            Me.dgvItem.Rows.Remove(dgvItem.CurrentRow)
            Dim sum As Double = 0
            For Each Row As DataGridViewRow In dgvItem.Rows
                sum = sum + Row.Cells(6).Value.ToString
            Next
            txtTotalValue.Text = sum.ToString("0.00")
            txtTotalInvoice.Text = (CDbl(txtTotalHC.Text) + sum).ToString("0.00")

            ' With no rows left, CurrentRow is Nothing, and both handlers read it, so the buttons
            ' are turned off.
            If dgvItem.RowCount = 0 Then
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
            End If

        End If
    End Sub

End Class
