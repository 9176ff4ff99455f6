' Button handlers that map the imported data's columns, listed in dgvInputData, onto layout items
' in dgvLayout, keeping the grid text and this workstation's tmpMappingBodyT rows (LogNameCH =
' clsSystemYSHIP.WSIDCH) in step. Each layout row holds its display name in cell 1, the mapped
' text in cell 2 and its StructureKE1ID in cell 3. A mapped input row's index is stored as
' DetailColLineIN, and 9999 marks a fixed value. The shared intIndexList holds the input indexes
' already in use, so handlers that add or drop mapping rows also add or remove indexes there and
' set blnPtnChanged. btnConnect or btnFix starts an item at ImportOrder 1, btnAdd appends columns
' at the next order, btnDelete takes back the highest order, and btnClearAll wipes everything,
' each handler opening its own YSHIPDB and disconnecting it in Finally.
Imports YSHIPDB_Common

Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

#Region "Private Declaration"
#End Region

#Region "Button"

    ''' <summary>
    ''' Maps the selected input column onto the selected layout item, replacing any mapping the item
    ''' already had: it writes the grid cell, moves both selections forward, then swaps the item's
    ''' database rows for a single new row.
    ''' </summary>
    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        Dim objFunc As New clsCommonFuntions
        Dim intRowSelectedInputData As Integer = dgvInputData.CurrentRow.Index
        Dim strSelectedKey As String = objFunc.MidB(DBCONN.gCheckNull(dgvInputData.CurrentCell.Value.ToString), 1, 255)
        ' The index is claimed before any database work and released again if a later step
        ' fails.
        If intIndexList.Contains(intRowSelectedInputData) Then
            MessageBox.Show("This item has already been selected.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Else
            'Add index to List
            intIndexList.Add(intRowSelectedInputData)
        End If

        ' The layout index and old cell text are captured because both selections move forward
        ' before any database work, and the failure paths must restore the original row, not
        ' whatever row is current by then.
        Dim intRowLayout As Integer = dgvLayout.CurrentRow.Index
        Dim intStructureKE1ID As Integer = dgvLayout.CurrentRow.Cells(3).Value
        Dim strOldKey As String = Convert.ToString(dgvLayout.CurrentRow.Cells(2).Value)

        dgvLayout.CurrentRow.Cells(2).Value = strSelectedKey
        blnPtnChanged = True

        ' Moving to the next input row and the next layout item lets the user connect pairs one
        ' after another; on the last row the selection stays where it is.
        If intRowSelectedInputData + 1 < dgvInputData.RowCount Then
            dgvInputData.Rows(intRowSelectedInputData + 1).Selected = True
            dgvInputData.CurrentCell = dgvInputData.Rows(intRowSelectedInputData + 1).Cells(0)
        End If
        If intRowLayout + 1 < dgvLayout.RowCount Then
            dgvLayout.Rows(intRowLayout + 1).Selected = True
            dgvLayout.CurrentCell = dgvLayout.Rows(intRowLayout + 1).Cells(0)
            ' These four key items cannot take a fixed value, so btnFix is disabled whenever one
            ' of them becomes the current layout item.
            If (dgvLayout.CurrentRow.Cells(1).Value = "REFERENCE NO.") Or (dgvLayout.CurrentRow.Cells(1).Value = "PACKAGE ID") Or (dgvLayout.CurrentRow.Cells(1).Value = "TRACKING NO.") Or (dgvLayout.CurrentRow.Cells(1).Value = "ITEM CODE") Then
                btnFix.Enabled = False
            Else
                btnFix.Enabled = True
            End If
        End If

        Dim blnResult As Boolean = False
        Dim strSQL As String = ""
        Dim strMsg As String = ""
        Dim strErrorMsg As String = ""
        Dim strArrResult(,) As String = New String(-1, -1) {}
        Dim cntResult As Integer = 0
        Dim intTotalRecord As Integer = 0
        Dim YSHIPDB As New YSHIPDB(True)
        Dim I As Integer
        Try
            YSHIPDB.ConnectLocalDB()
            strSQL = "SELECT * FROM tmpMappingBodyT WHERE StructureKE1ID = ^^" & intStructureKE1ID & "^^ "
            strSQL = DBCONN.gCheckSQL(strSQL)
            strArrResult = YSHIPDB.DbSelect(strSQL, cntResult, intTotalRecord, strMsg)
            If strMsg <> "" Then
                MsgBox("Select SQL had failed : " & strMsg)
                WriteErrorLog("frmImportData", "btnFix_Click", 1, DBCONN.gCheckNull(strMsg), "ADODB", clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
                intIndexList.Remove(intRowSelectedInputData)
                dgvLayout.Rows(intRowLayout).Cells(2).Value = strOldKey
                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Return
            End If

            ' Any existing rows mean the item was mapped before; each old row's input index, read
            ' from the second column of the result, is released from intIndexList so that column
            ' can be picked again.
            If cntResult > 0 Then

                For I = 0 To cntResult - 1
                    intIndexList.Remove(CType(strArrResult(I, 1), Integer))
                Next

                strSQL = "DELETE FROM tmpMappingBodyT WHERE StructureKE1ID =^^" & intStructureKE1ID & "^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                strSQL = DBCONN.gCheckSQL(strSQL)
                YSHIPDB.cDB.Execute(strSQL)
                ' The old rows are gone once the DELETE runs, so a failure in the INSERT now
                ' blanks the cell instead of restoring text for a mapping that no longer exists.
                strOldKey = String.Empty
            End If
            ' A connected item always starts with one row at ImportOrder 1 and no separator;
            ' btnAdd appends further columns after it.
            strSQL = "INSERT INTO tmpMappingBodyT (DetailColLineIN,StructureKE1ID,ImportOrder,LogNameCH) "
            strSQL = strSQL & "VALUES(^^" & intRowSelectedInputData & "^^,^^" & intStructureKE1ID & "^^,^^" & "1" & "^^,^^" & clsSystemYSHIP.WSIDCH & "^^)"
            strSQL = DBCONN.gCheckSQL(strSQL)
            YSHIPDB.cDB.Execute(strSQL)
        Catch ex As Exception
            ' Undoes the claim and the cell text through the saved layout index, because the
            ' current row has already moved on, then logs and rethrows.
            intIndexList.Remove(intRowSelectedInputData)
            dgvLayout.Rows(intRowLayout).Cells(2).Value = strOldKey
            WriteErrorLog("frmImportData", "btnConnect_Click", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
            Throw New Exception(ex.Message)
        Finally
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Appends the selected input column to a layout item that is already mapped, joining the texts
    ''' with a separator picked by the user and storing the new piece at the next ImportOrder.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim blnResult As Boolean = False
        Dim strSQL As String = ""
        Dim strArrResult(,) As String = New String(-1, -1) {}
        Dim cntResult As Integer = 0
        Dim intTotalRecord As Integer = 0
        Dim strMsg As String = ""
        Dim strErrorMsg As String = ""
        Dim YSHIPDB As New YSHIPDB(True)
        Dim intStructureKE1ID As Integer
        Dim intRowSelectedInputData As Integer
        Dim headerList() As String
        Dim isHeaderName As Boolean = False
        Dim layoutName As String
        Try
            blnResult = YSHIPDB.ConnectLocalDB

            intStructureKE1ID = dgvLayout.CurrentRow.Cells(3).Value
            strSQL = "SELECT Max(ImportOrder) FROM tmpMappingBodyT WHERE StructureKE1ID = ^^" & intStructureKE1ID & "^^ "
            strSQL = DBCONN.gCheckSQL(strSQL)

            If blnResult = False Then
                'DB connection Error
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            strArrResult = YSHIPDB.DbSelect(strSQL, cntResult, intTotalRecord, strMsg)
            If strMsg <> "" Then
                MsgBox("Select SQL had failed : " & strMsg)
                WriteErrorLog("frmImportData", "btnAdd_Click", 1, DBCONN.gCheckNull(strMsg), "ADODB", clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Return
            End If

            ' An empty maximum means the item has no mapping row yet; appending only works on top
            ' of a mapping made by btnConnect or btnFix.
            If strArrResult(0, 0) = String.Empty Then
                MessageBox.Show("You can not add items that are not mapped.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            intRowSelectedInputData = dgvInputData.CurrentRow.Index
            If intIndexList.Contains(intRowSelectedInputData) Then
                MessageBox.Show("This item has already been selected.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            headerList = {"SHIP TO NAME", "SHIP TO ADDRESS1", "SHIP TO ADDRESS2", "SHIP TO ADDRESS3",
                          "SHIP TO ADDRESS4", "SHIP TO PHONE", "SHIP TO POSTAL CODE", "SHIP TO E-MAIL",
                          "REMARK1", "REMARK2", "ITEM NAME", "UNIT MEASURE", "KATAKANA"}
            layoutName = dgvLayout.CurrentRow.Cells(1).Value
            For Each header As String In headerList
                ' Contains is a substring test, so a layout name that is only part of a header,
                ' such as "REMARK", also counts as a text item.
                If header.Contains(layoutName) Then
                    isHeaderName = True
                    Exit For
                End If
            Next
            If isHeaderName = False Then
                MessageBox.Show("Not be added to the layout of non-text items.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' An item holds at most ten pieces: once the highest ImportOrder reaches 10, nothing
            ' more can be appended.
            If strArrResult(0, 0) = "10" Then
                MessageBox.Show("Can be mapped to he number is 10.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim strSelectedKey = dgvInputData.CurrentCell.Value.ToString()
            Dim strAreSelectedKey = dgvLayout.CurrentRow.Cells(2).Value.ToString()
            Dim strTotal As String = strSelectedKey & strAreSelectedKey
            ' The limit counts the two texts without the separator: a 200-character cell plus a
            ' 60-character input value gives 260 and is refused.
            If strTotal.Length >= 255 Then
                MessageBox.Show("Over maximum digits. (Maximum digits: 255)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim frm As New frmSeparatorSelect()
            Dim resultType As String = ""
            Dim result As DialogResult = frm.ShowDialog(Me)
            ' The separator code is read only when the dialog returns Yes; any other result leaves
            ' resultType empty, and the handler returns without changing anything.
            If result = DialogResult.Yes Then
                resultType = frm.Separator
            End If

            ' Codes "1" to "4" mean no separator, space, slash and comma; btnDelete relies on the
            ' same codes to know whether one extra character must be stripped.
            If resultType = "" Then
                Return
            ElseIf resultType = "1" Then
                'Non separator
                dgvLayout.CurrentRow.Cells(2).Value = strAreSelectedKey & strSelectedKey
            ElseIf resultType = "2" Then
                'Space
                dgvLayout.CurrentRow.Cells(2).Value = strAreSelectedKey & " " & strSelectedKey
            ElseIf resultType = "3" Then
                'Slash
                dgvLayout.CurrentRow.Cells(2).Value = strAreSelectedKey & "/" & strSelectedKey
            ElseIf resultType = "4" Then
                'Comma
                dgvLayout.CurrentRow.Cells(2).Value = strAreSelectedKey & "," & strSelectedKey
            End If
            blnPtnChanged = True

            strSQL = "INSERT INTO tmpMappingBodyT (DetailColLineIN,StructureKE1ID,ImportOrder,SeparatorCH, LogNameCH) "
            ' The new row takes the order one above the current maximum, for example "2" gives 3,
            ' and records the separator code so btnDelete can undo this step exactly.
            strSQL = strSQL & "VALUES(^^" & intRowSelectedInputData & "^^,^^" & intStructureKE1ID & "^^,^^" & (CInt(strArrResult(0, 0)) + 1) & "^^,^^" & resultType & "^^,^^" & clsSystemYSHIP.WSIDCH & "^^)"
            strSQL = DBCONN.gCheckSQL(strSQL)
            blnResult = YSHIPDB.DbExecute(strSQL, strMsg)
            If blnResult = False Then
                WriteErrorLog("frmImportData", "btnAdd_Click", 1, DBCONN.gCheckNull(strMsg), "ADODB", clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Return
            End If
        Catch ex As Exception
            WriteErrorLog("frmImportData", "btnAdd_Click", 2, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
            Throw New Exception(ex.Message)
        Finally
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try
        ' Reached only when the Try block ran to its end; each Return inside it leaves the method
        ' after Finally, so the input index is claimed only after the insert succeeded.
        intIndexList.Add(intRowSelectedInputData)
        If intRowSelectedInputData + 1 < dgvInputData.RowCount Then
            dgvInputData.Rows(intRowSelectedInputData + 1).Selected = True
            dgvInputData.CurrentCell = dgvInputData.Rows(intRowSelectedInputData + 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Gives the current layout item a fixed value instead of an input column: the value is asked
    ''' for first, then the item's old rows are replaced by one fixed-value row inside a
    ''' transaction.
    ''' </summary>
    Private Sub btnFix_Click(sender As Object, e As EventArgs) Handles btnFix.Click
        Dim objFixDisplay As New clsFixInputValue
        Dim blnResult As Boolean = False

        Dim strSQL As String = ""
        Dim strArrResult(,) As String = New String(-1, -1) {}
        Dim cntResult As Integer = 0
        Dim intTotalRecord As Integer = 0
        Dim strMsg As String = ""
        Dim strErrorMsg As String = ""
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim I As Integer
        Dim intStructureKE1ID As Integer

        Dim rs As ADODB.Recordset = Nothing
        Dim SQL As String = ""

        Dim intCurrentRow As Integer = dgvLayout.CurrentRow.Index
        Dim strReceiveDTVC As String = dgvLayout.CurrentRow.Cells(3).Value

        ' FixValue receives the StructureKE1ID cell text and this form, and its result is written
        ' into the cell before the cancel check.
        dgvLayout.CurrentRow.Cells(2).Value = objFixDisplay.FixValue(strReceiveDTVC, Me)

        If objFixDisplay.Cancelled() Then
            Return
        End If

        blnPtnChanged = True


        Try
            blnResult = objYSHIPDB.ConnectLocalDB
            intStructureKE1ID = dgvLayout.CurrentRow.Cells(3).Value

            ' This first connection only reads which input indexes the item uses for this
            ' workstation, so they can be released once the old rows are deleted.
            strSQL = "SELECT DetailColLineIN FROM tmpMappingBodyT WHERE StructureKE1ID = ^^" & intStructureKE1ID & "^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
            strSQL = DBCONN.gCheckSQL(strSQL)

            If blnResult = False Then
                'DB connection Error
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            strArrResult = objYSHIPDB.DbSelect(strSQL, cntResult, intTotalRecord, strMsg)

            If strMsg <> "" Then
                MsgBox("Select SQL had failed : " & strMsg)
                WriteErrorLog("frmImportData", "btnFix_Click", 1, DBCONN.gCheckNull(strMsg), "ADODB", clsSystemYSHIP.WSIDCH, strErrorMsg, objYSHIPDB)
                objYSHIPDB.Disconnect()
                objYSHIPDB = Nothing
                Return
            End If

        Catch ex As Exception
            WriteErrorLog("frmImportData", "btnFix_Click", 2, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorMsg, objYSHIPDB)
            Throw New Exception(ex.Message)
        Finally
            If objYSHIPDB IsNot Nothing Then
                objYSHIPDB.Disconnect()
            End If
            objYSHIPDB = Nothing
        End Try

        Dim objTrani As System.Data.SqlClient.SqlTransaction = Nothing
        ' A second connection is used because the delete and insert run through con and cmd inside
        ' one RepeatableRead transaction, so a failure rolls both back together.
        Dim YSHIPDB As New YSHIPDB(False)
        Try
            YSHIPDB.ConnectLocalDB()
            objTrani = YSHIPDB.con.BeginTransaction(IsolationLevel.RepeatableRead)

            If cntResult >= 1 Then
                ' Every pass issues the same DELETE, so all the item's rows go on the first pass;
                ' the loop's real work is releasing each returned input index, skipping empty
                ' values.
                For I = 0 To cntResult - 1

                    strSQL = "DELETE FROM tmpMappingBodyT WHERE StructureKE1ID = ^^" & intStructureKE1ID & "^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                    strSQL = DBCONN.gCheckSQL(strSQL)
                    YSHIPDB.cmd.CommandText = strSQL
                    YSHIPDB.cmd.Transaction = objTrani
                    YSHIPDB.cmd.ExecuteNonQuery()

                    If strArrResult(I, 0) <> String.Empty Then
                        intIndexList.Remove(CType(strArrResult(I, 0), Integer))
                    End If
                Next
            End If
            ' DetailColLineIN 9999 marks a fixed-value row that points at no input column;
            ' btnDelete checks for it to clear the cell instead of trimming it.
            strSQL = "INSERT INTO tmpMappingBodyT (DetailColLineIN, StructureKE1ID, ImportOrder, FixedValueVC, LogNameCH) "
            strSQL = strSQL & "VALUES(^^9999^^,^^" & intStructureKE1ID & "^^, ^^1^^, @FixedValueVC,^^" & clsSystemYSHIP.WSIDCH & "^^)"
            strSQL = DBCONN.gCheckSQL(strSQL)
            YSHIPDB.cmd.CommandText = strSQL
            ' Parameters are cleared before binding so only @FixedValueVC goes with this
            ' statement; the value is passed as a parameter, not spliced into the SQL text.
            YSHIPDB.cmd.Parameters.Clear()
            YSHIPDB.cmd.Parameters.AddWithValue("@FixedValueVC", Convert.ToString(dgvLayout.CurrentRow.Cells(2).Value))
            YSHIPDB.cmd.Transaction = objTrani
            YSHIPDB.cmd.ExecuteNonQuery()

            objTrani.Commit()
        Catch ex As Exception
            ' Rolling back restores the deleted rows along with undoing the insert, so the
            ' database keeps the item's previous mapping.
            If objTrani IsNot Nothing Then objTrani.Rollback()
            WriteErrorLog("frmImportData", "btnFix_Click", 3, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
            Throw New Exception(ex.Message)
        Finally
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try

        ' After a successful fix the layout selection moves to the next item, with the same rule
        ' for disabling btnFix.
        If intCurrentRow + 1 < dgvLayout.RowCount Then
            dgvLayout.Rows(intCurrentRow + 1).Selected = True
            dgvLayout.CurrentCell = dgvLayout.Rows(intCurrentRow + 1).Cells(0)
            If (dgvLayout.CurrentRow.Cells(1).Value = "REFERENCE NO.") Or (dgvLayout.CurrentRow.Cells(1).Value = "PACKAGE ID") Or (dgvLayout.CurrentRow.Cells(1).Value = "TRACKING NO.") Or (dgvLayout.CurrentRow.Cells(1).Value = "ITEM CODE") Then
                btnFix.Enabled = False
            Else
                btnFix.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes back the most recently added piece of the current item's mapping, both from the
    ''' database and from the end of the cell text.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' An empty cell means the item has nothing mapped, so there is nothing to remove.
        If dgvLayout.CurrentRow.Cells(2).Value = "" Then
            Return
        End If

        Dim strSQL As String = ""
        Dim rs As ADODB.Recordset = Nothing
        Dim YSHIPDB As New YSHIPDB(True)
        Dim strResult As String = ""
        Dim strMsg As String = ""
        Dim strDetailColLine As String = ""
        Dim strTranType As String = ""
        Dim lngID As Integer = 0
        Dim strSeparatorCH As String = ""
        Dim strValueVC As String = ""

        Try
            YSHIPDB.ConnectLocalDB()
            Dim intStructureKE1ID As Integer = dgvLayout.CurrentRow.Cells(3).Value
            ' The highest ImportOrder is the last piece added; the subquery looks at every
            ' workstation's rows for the item, while the outer query keeps only this
            ' workstation's.
            strSQL = "SELECT ID, DetailColLineIN, SeparatorCH FROM tmpMappingBodyT WHERE StructureKE1ID = ^^" & intStructureKE1ID & "^^ "
            strSQL &= "AND ImportOrder = (SELECT MAX(ImportOrder) FROM tmpMappingBodyT WHERE StructureKE1ID = ^^" & intStructureKE1ID & "^^) "
            strSQL &= "AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
            strSQL = DBCONN.gCheckSQL(strSQL)

            If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If .BOF And .EOF Then

                    Else
                        .MoveFirst()
                        ' If several rows match, the loop keeps the values of the last one read;
                        ' with no rows lngID stays 0 and strDetailColLine stays empty.
                        Do Until .EOF = True
                            lngID = DBCONN.gCheckNullNumeric(.Fields("ID"))
                            strDetailColLine = DBCONN.gCheckNullNumeric(.Fields("DetailColLineIN"))
                            strSeparatorCH = DBCONN.gCheckNull(.Fields("SeparatorCH"))
                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With

            End If

            strSQL = "DELETE FROM tmpMappingBodyT WHERE ID = ^^" & lngID & "^^"
            strSQL = DBCONN.gCheckSQL(strSQL)
            YSHIPDB.cDB.Execute(strSQL)

            If strDetailColLine = "9999" Then
                dgvLayout.CurrentRow.Cells(2).Value = String.Empty
            Else
                ' DetailColLineIN serves as the row index into dgvInputData, to recover the text
                ' that was appended, and that many characters are cut from the end of the cell.
                strValueVC = dgvInputData.Rows(strDetailColLine).Cells(0).Value

                strResult = dgvLayout.CurrentRow.Cells(2).Value
                strResult = strResult.Substring(0, strResult.Length - strValueVC.Length)

                'Separator
                Select Case strSeparatorCH
                    Case "2"
                        strResult = strResult.Substring(0, strResult.Length - 1)
                    Case "3"
                        strResult = strResult.Substring(0, strResult.Length - 1)
                    Case "4"
                        strResult = strResult.Substring(0, strResult.Length - 1)
                End Select

                dgvLayout.CurrentRow.Cells(2).Value = strResult
            End If

            blnPtnChanged = True

            ' For an input-column piece, the freed input row is reselected and released from
            ' intIndexList so it can be mapped again.
            If DBCONN.gCheckNullNumeric(strDetailColLine) <> 9999 Then
                dgvInputData.Rows(strDetailColLine).Selected = True
                dgvInputData.CurrentCell = dgvInputData.Rows(strDetailColLine).Cells(0)
                intIndexList.Remove(strDetailColLine)
            End If
        Catch ex As Exception
            WriteErrorLog("frmImportData", "btnDelete_Click", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strTranType, YSHIPDB)
            Throw New Exception(ex.Message)
        Finally
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes every mapping this workstation made: the ITEM column is blanked in each layout row,
    ''' then all of its tmpMappingBodyT rows are deleted.
    ''' </summary>
    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        'update display
        blnPtnChanged = True
        For Each dr As DataGridViewRow In dgvLayout.Rows
            ' The column is looked up by name, so this string, trailing spaces included, must
            ' match the grid column's name exactly.
            dr.Cells("ITEM                                 ").Value = String.Empty
        Next

        'Update database
        Dim blnResult As Boolean = False
        Dim strErrorMsg As String = ""
        Dim strSQL As String = ""
        Dim strMsg As String = ""
        Dim YSHIPDB As New YSHIPDB(True)
        Try
            'Connect the database
            blnResult = YSHIPDB.ConnectLocalDB

            If blnResult = True Then
                ' The delete is limited by workstation only, so every layout item's rows go in a
                ' single statement.
                strSQL = "DELETE FROM tmpMappingBodyT WHERE LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                strSQL = DBCONN.gCheckSQL(strSQL)

                blnResult = YSHIPDB.DbExecute(strSQL, strMsg)

                If blnResult = False Then
                    MsgBox("Delete SQL had failed : " & strMsg)
                    WriteErrorLog("frmImportData", "btnClearAll_Click", 1, DBCONN.gCheckNull(strMsg), "ADODB", clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
                    YSHIPDB.Disconnect()
                    YSHIPDB = Nothing
                    Return
                End If
            Else
                MsgBox("DB Connection Failed")
                Return
            End If
        Catch ex As Exception
            WriteErrorLog("frmImportData", "btnClearAll_Click", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorMsg, YSHIPDB)
            Throw New Exception(ex.Message)
        Finally
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try

        ' Reached only when the delete succeeded, because each Return inside the Try block skips
        ' it; resetting to the first rows needs at least one row in each grid.
        intIndexList.Clear()
        dgvInputData.Rows(0).Selected = True
        dgvInputData.CurrentCell = dgvInputData.Rows(0).Cells(0)
        dgvLayout.Rows(0).Selected = True
        dgvLayout.CurrentCell = dgvLayout.Rows(0).Cells(0)
        btnFix.Enabled = False
    End Sub
#End Region
End Class
