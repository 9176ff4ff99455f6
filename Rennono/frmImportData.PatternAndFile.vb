' Drives the import screen's pattern selection and file loading. Choosing a pattern sets the file
' type and start line, picking a file reads it into the input grid, and changing the start line
' rereads that file and reapplies the mapping. Built-in patterns sit at list positions 0 to 3, and
' user-defined ones follow them. Each user-defined pattern is backed by the strArray row at its
' position minus four, holding name, type and start line. The handlers keep blnUserDefinedPattern,
' the WSIDCH temp tables and the "mapping" config keys in step with the shown pattern.
Imports System.IO
Imports System.Linq
Imports System.Math
Imports log4net
Imports clsSystemYSHIP
Imports clsQueryYSHIP
Imports clsCommon

Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are declared WithEvents so the Handles clauses in this class can bind to their
    ''' events.
    ''' </summary>
    Public WithEvents btnSelect As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnBack As System.Windows.Forms.Button
    Public WithEvents btnImport As System.Windows.Forms.Button
    Public WithEvents btnFix As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents btnConnect As System.Windows.Forms.Button
    Public WithEvents btnClearAll As System.Windows.Forms.Button
    Public WithEvents lblImporting As System.Windows.Forms.Label
    Public WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Public WithEvents btnDeletePattern As System.Windows.Forms.Button

    Private Sub frmImportData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = frmMenu.Icon
        lblShipper.Text = ShipperInfo
        ' A single space as the custom format makes the shipping date picker display nothing.
        dtpShippingDate.CustomFormat = " "

        'Get ComboBox Pattern, Type
        Call GetCMBInitialSetting()
        ' Restores the pattern, type and start line last saved to config; the start line text is
        ' converted implicitly to the NumericUpDown's Decimal.
        cmbPattern.Text = comFun.GetConfigValue("mapping", "input_pattern", "value")
        cmbType.Text = comFun.GetConfigValue("mapping", "input_type", "value")
        nudStartLine.Value = comFun.GetConfigValue("mapping", "start_line", "value")

        'Add Column and Set Format
        Dim dt As New DataTable
        dt.Columns.Add("INPUT DATA                                 ", GetType(String))
        dgvInputData.DataSource = dt
        dgvInputData.Columns(0).Width = 375
        dgvInputData.Columns(0).Resizable = DataGridViewTriState.True
        dgvInputData.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        Dim style As DataGridViewCellStyle = New DataGridViewCellStyle

        style.Font = New Font("Arial", 10, FontStyle.Bold)

        Me.dgvInputData.ColumnHeadersDefaultCellStyle = style

        'Set layout items
        Call SetLayoutItems()

        'Clear tmp tables
        Call DeleteTmpTable("tmpImportDataT", WSIDCH, "", "")
        ' Each import temp table is cleared for WSIDCH before any file is loaded, so no rows from
        ' an earlier session remain.
        Call DeleteTmpTable("tmpImportErrorT", WSIDCH, "", "")
        Call DeleteTmpTable("tmpMappingBodyT", WSIDCH, "", "")
        Call DeleteTmpTable("tmpShipmentT", WSIDCH, "", "")
        Call DeleteTmpTable("tmpPackageT", WSIDCH, "", "")
        Call DeleteTmpTable("tmpDetailT", WSIDCH, "", "")

        ' Set data grid view for favorite pattern
        If cmbPattern.SelectedIndex > 3 Then
            blnUserDefinedPattern = True
            ' Set default value
            Call SetTmpMappingBodyT()
        End If

    End Sub

    Private Sub cmbPattern_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPattern.SelectedIndexChanged
        ' Mono raises this event with no selection when the selected pattern is removed; Windows does not.
        If cmbPattern.SelectedIndex < 0 Then Exit Sub
        ' Every selection starts by resetting buttons, flags, the index list and the stored
        ' mapping, so nothing from the previous pattern carries over.
        btnDeletePattern.Enabled = False
        cmbType.Enabled = True
        ' The file path is cleared before the start line is set, so the start line's ValueChanged
        ' handler finds no file and does not reread anything during the switch.
        txtFile.Clear()
        nudStartLine.Value = 2
        btnConnect.Enabled = False
        btnAdd.Enabled = False
        btnFix.Enabled = False
        btnDelete.Enabled = False
        btnClearAll.Enabled = False
        blnUserDefinedPattern = False
        intIndexList.Clear()

        'Clear TMP
        Call DeleteTmpTable("tmpMappingBodyT", WSIDCH, "", "")

        ' Column 2 of the layout grid holds the mapped value for each item and is blanked for
        ' every row.
        For Each row As DataGridViewRow In dgvLayout.Rows
            row.Cells(2).Value = String.Empty
        Next

        ' Detaching and rebuilding the data source empties the input grid while keeping its single
        ' fixed-width, unsortable column.
        dgvInputData.DataSource = Nothing

        Dim dt As New DataTable
        dt.Columns.Add("INPUT DATA                                 ", GetType(String))
        dgvInputData.DataSource = dt
        dgvInputData.Columns(0).Width = 375
        dgvInputData.Columns(0).Resizable = DataGridViewTriState.True
        dgvInputData.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        Dim style As DataGridViewCellStyle = New DataGridViewCellStyle

        style.Font = New Font("Arial", 10, FontStyle.Bold)
        Me.dgvInputData.ColumnHeadersDefaultCellStyle = style

        Select Case cmbPattern.SelectedIndex
            Case 0
                cmbType.Text = "CSV"
                nudStartLine.Value = 1
            Case 1
                cmbType.Text = "CSV"
                cmbType.Enabled = False
            Case 2
                cmbType.Text = "TSV"
                cmbType.Enabled = False
            Case 3
                cmbType.Text = "EXCEL"
                cmbType.Enabled = False
            Case Else
                btnDeletePattern.Enabled = True
                blnUserDefinedPattern = True
                ' For example, position 5 reads strArray row 1, whose columns 0, 1 and 2 give the
                ' name, type and start line.
                Dim i As Integer = cmbPattern.SelectedIndex - 4
                cmbPattern.Text = strArray(i, 0)
                cmbType.Text = strArray(i, 1)
                nudStartLine.Value = strArray(i, 2)
                Call SetTmpMappingBodyT()
        End Select


        ' Only user-defined patterns can be output.
        If cmbPattern.SelectedIndex > 3 Then
            btnOutPutPattern.Enabled = True
        Else
            btnOutPutPattern.Enabled = False
        End If
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.InitialDirectory = comFun.GetConfigValue("folder", "importfile_folder", "value")
        dlgOpen.FilterIndex = 1
        dlgOpen.RestoreDirectory = True
        dlgOpen.Multiselect = False

        ' The dialog filter follows the selected type; anything other than CSV or TSV is treated
        ' as Excel.
        If cmbType.Text = "CSV" Then
            dlgOpen.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
        ElseIf cmbType.Text = "TSV" Then
            dlgOpen.Filter = "TSV Files (*.tsv)|*.tsv|All Files (*.*)|*.*"
        Else
            dlgOpen.Filter = "EXCEL Files (*.xls,*.xlsx)|*.xls;*xlsx|All Files (*.*)|*.*"
        End If

        If dlgOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                txtFile.Text = dlgOpen.FileName

                ' If the file cannot be read, the handler stops before mapping, and Import is not
                ' enabled.
                If Not GetImportFile(dlgOpen.FileName, cmbType.Text, CInt(nudStartLine.Value)) Then : Exit Sub : End If

                ' Built-in patterns 1 to 3 get their fixed mapping, and user-defined patterns get
                ' their saved one; position 0 gets no mapping at this point.
                If cmbPattern.SelectedIndex > 0 And cmbPattern.SelectedIndex < 4 Then
                    GetMappingResultBasePattern()
                End If

                If blnUserDefinedPattern Then
                    GetMappingResult()
                End If

                btnImport.Enabled = True

                'Change Path
                comFun.SetConfigValue("folder", "importfile_folder", "value", System.IO.Path.GetDirectoryName(dlgOpen.FileName))

            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
                Me.Refresh()
            End Try

        End If


    End Sub

    Private Sub nudStartLine_ValueChanged(sender As Object, e As EventArgs) Handles nudStartLine.ValueChanged
        ' Start lines of 100 or more only show an error; the entered value stays and no reread
        ' happens.
        If nudStartLine.Value >= 100 Then
            MessageBox.Show("Unable to load data. Please check the selected file.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' A reread happens only once a file has been chosen, and it uses the new start line for
        ' both reading and mapping.
        If txtFile.Text <> "" Then
            If Not GetImportFile(txtFile.Text, cmbType.Text, CInt(nudStartLine.Value)) Then : Exit Sub : End If

            If cmbPattern.SelectedIndex = 0 Then
                GetMappingResultNewPattern(CInt(nudStartLine.Value))
            End If

            If cmbPattern.SelectedIndex > 0 And cmbPattern.SelectedIndex < 4 Then
                GetMappingResultBasePattern()
            End If

            If blnUserDefinedPattern Then
                GetMappingResult()
                ' Marks the user-defined pattern as changed by the new start line.
                blnPtnChanged = True
            End If

        End If
    End Sub

    Private Sub dgvLayout_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLayout.SelectionChanged
        ' Fixing a mapping is allowed only for a new or user-defined pattern with loaded input
        ' data.
        If cmbPattern.SelectedIndex = 0 Or blnUserDefinedPattern Then
            If dgvInputData.RowCount > 0 Then
                btnFix.Enabled = True
            End If
        End If

        ' The four key items (reference, package ID, tracking and item code) can never be fixed by
        ' hand, whatever the pattern.
        If dgvLayout.CurrentRow.Cells(1).Value = "REFERENCE NO." Or dgvLayout.CurrentRow.Cells(1).Value = "PACKAGE ID" _
            Or dgvLayout.CurrentRow.Cells(1).Value = "TRACKING NO." Or dgvLayout.CurrentRow.Cells(1).Value = "ITEM CODE" Then
            btnFix.Enabled = False
        End If

    End Sub

    Private Sub btnDeletePattern_Click(sender As Object, e As EventArgs) Handles btnDeletePattern.Click
        Dim rslMsg As MsgBoxResult
        rslMsg = MsgBox("Are you sure you want to remove the selected pattern?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "")

        If rslMsg = MsgBoxResult.Ok Then

            ' The pattern is removed from storage first, then from the list and from strArray.
            Call DeletePattern(cmbPattern.Text)

            Dim curIndex As Integer = cmbPattern.SelectedIndex
            Dim maxIndex As Integer = cmbPattern.Items.Count
            'When cmbMapping list is only have 5 items (Default values)
            If maxIndex = 5 Then
                cmbPattern.Items.Remove(cmbPattern.SelectedItem)
                cmbPattern.Text = "NEW PATTERN"
                cmbType.Text = "CSV"
                cmbType.Enabled = False
                nudStartLine.Value = 1
                strArray = Nothing
                comFun.SetConfigValue("mapping", "input_pattern", "value", "NEW PATTERN")
                comFun.SetConfigValue("mapping", "input_type", "value", "CSV")
                comFun.SetConfigValue("mapping", "start_line", "value", "1")
            Else
                ' Deleting a pattern that is not last shows the next one, which is row curIndex -
                ' 3. For example, with 7 items, deleting position 5 (row 1) shows row 2, and the
                ' copy keeps row 0 and moves row 2 into row 1.
                If (curIndex + 1) < maxIndex Then
                    cmbPattern.Items.Remove(cmbPattern.SelectedItem)
                    cmbPattern.Text = strArray(curIndex - 3, 0)
                    cmbType.Text = strArray(curIndex - 3, 1)
                    nudStartLine.Value = strArray(curIndex - 3, 2)
                    Dim strArrayTmp(maxIndex - 6, 2) As String
                    For i = 0 To maxIndex - 6
                        If i >= curIndex - 4 Then
                            strArrayTmp(i, 0) = strArray(i + 1, 0)
                            strArrayTmp(i, 1) = strArray(i + 1, 1)
                            strArrayTmp(i, 2) = strArray(i + 1, 2)
                        Else
                            strArrayTmp(i, 0) = strArray(i, 0)
                            strArrayTmp(i, 1) = strArray(i, 1)
                            strArrayTmp(i, 2) = strArray(i, 2)
                        End If
                    Next
                    ReDim strArray(maxIndex - 6, 2)
                    strArray = strArrayTmp
                ElseIf (curIndex + 1) = maxIndex Then
                    cmbPattern.Items.Remove(cmbPattern.SelectedItem)
                    cmbPattern.Text = strArray(curIndex - 5, 0)
                    cmbType.Text = strArray(curIndex - 5, 1)
                    nudStartLine.Value = strArray(curIndex - 5, 2)
                    Dim strArrayTmp(maxIndex - 6, 2) As String
                    For i = 0 To maxIndex - 6
                        strArrayTmp(i, 0) = strArray(i, 0)
                        strArrayTmp(i, 1) = strArray(i, 1)
                        strArrayTmp(i, 2) = strArray(i, 2)
                    Next
                    ReDim strArray(maxIndex - 6, 2)
                    strArray = strArrayTmp
                End If

                ' The newly shown pattern is saved so it is restored the next time the form loads.
                comFun.SetConfigValue("mapping", "input_pattern", "value", cmbPattern.Text)
                comFun.SetConfigValue("mapping", "input_type", "value", cmbType.Text)
                comFun.SetConfigValue("mapping", "start_line", "value", nudStartLine.Value.ToString)
            End If

        End If

    End Sub

End Class
