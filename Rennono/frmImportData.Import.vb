' Drives the import screen: it loads saved mapping patterns and layout items from the local
' database, reads the chosen CSV, TSV or Excel file into the shared DataTable mdt, and previews
' one line of it. GetImportFile must fill mdt before GetMappingResult or GetImportFileIndexValue
' run, because both read values from mdt by line and column. GetMappingResult walks
' intLeftRowCount layout rows, set by SetLayoutItems, and fills each one's ITEM cell from the
' column mappings held in tmpMappingBodyT. It also records the used column indexes in
' intIndexList. On import, btnImport_Click may save or update the pattern, writes the selection to
' config, builds the temporary import and shipping data, then closes. FormClosing clears
' tmpMappingBodyT and opens either the menu or the result form, depending on blnGotoMemu.
Imports YSHIPDB_Common
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.Data.SqlClient
Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

    'User defined or not

#Region " Button Click "

    ''' <summary>
    ''' The form stays disabled for the whole import so it cannot be started twice, and every early
    ''' exit re-enables it. The outcome of each frmImportEntry dialog is read from the DialogResult
    ''' properties of its btnBack and btnSave buttons, not from the value ShowDialog returns.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Me.Enabled = False
        If CheckMustImportItems() = False Then
            Me.Enabled = True
            Exit Sub
        End If
        ' Index 0 is the new-pattern entry. When btnSave reports Yes, any pattern already stored
        ' under the typed name is deleted first, so the following SaveNewPattern works as an
        ' overwrite.
        If cmbPattern.SelectedIndex = 0 Then
            Dim strPtnName As String = ""
            Dim frmEntry As New frmImportEntry
            Dim result As DialogResult = frmEntry.ShowDialog(Me)
            strPtnName = frmEntry.txtPatternName.Text

            If frmEntry.btnBack.DialogResult = Windows.Forms.DialogResult.Yes Then
                Me.Enabled = True
                Exit Sub
            Else
                If frmEntry.btnSave.DialogResult = Windows.Forms.DialogResult.Yes Then
                    DeletePattern(strPtnName)
                End If
                SaveNewPattern(strPtnName)

                comFun.SetConfigValue("mapping", "input_pattern", "value", strPtnName)
                comFun.SetConfigValue("mapping", "input_type", "value", Me.cmbType.Text)
                comFun.SetConfigValue("mapping", "start_line", "value", Me.nudStartLine.Value)
            End If


        End If

        ' Indexes 1 through 3 are fixed patterns, so only the selection is written to config and
        ' no pattern rows are saved.
        If cmbPattern.SelectedIndex > 0 And cmbPattern.SelectedIndex < 4 Then
            comFun.SetConfigValue("mapping", "input_pattern", "value", cmbPattern.Text)
            comFun.SetConfigValue("mapping", "input_type", "value", Me.cmbType.Text)
            comFun.SetConfigValue("mapping", "start_line", "value", Me.nudStartLine.Value)
        End If

        ' For a user-defined pattern that was edited, the name dialog opens prefilled with the
        ' current name. btnSave reporting Yes updates the existing pattern; otherwise the mapping
        ' is stored as a new pattern under the typed name. An unedited pattern only has its name
        ' recorded.
        If blnUserDefinedPattern = True Then
            Dim strPtnName As String = ""
            If blnPtnChanged = True Then 'Changed
                Dim frmEntry As New frmImportEntry
                frmEntry.txtPatternName.Text = cmbPattern.Text
                frmEntry.txtPatternName.Focus()
                Dim result As DialogResult = frmEntry.ShowDialog(Me)
                strPtnName = frmEntry.txtPatternName.Text
                If frmEntry.btnBack.DialogResult = Windows.Forms.DialogResult.Yes Then
                    Me.Enabled = True
                    Exit Sub
                Else
                    If frmEntry.btnSave.DialogResult = Windows.Forms.DialogResult.Yes Then
                        UpdatePattern(strPtnName)
                    Else
                        SaveNewPattern(strPtnName)
                    End If

                    comFun.SetConfigValue("mapping", "input_pattern", "value", strPtnName)
                End If
            Else
                comFun.SetConfigValue("mapping", "input_pattern", "value", cmbPattern.Text)
            End If

            comFun.SetConfigValue("mapping", "input_type", "value", Me.cmbType.Text)
            comFun.SetConfigValue("mapping", "start_line", "value", Me.nudStartLine.Value)
            ' The WSIDCH rows in tmpMappingBodyT are cleared once the user-defined mapping has
            ' been handled.
            DeleteTmpTable("tmpMappingBodyT", WSIDCH, "", "")
        End If
        ' The progress group is visible only while the two temporary-data builders below run, and
        ' the bar starts at zero.
        GbProgress.Visible = True
        pbProgress.Maximum = 11000
        pbProgress.Minimum = 0
        pbProgress.Value = 0

        ' The start line is passed on so the temporary import data begins at the same file line
        ' shown in the preview grid.
        SetTmpImportData(Me.nudStartLine.Value)

        SetTmpShippingData()
        GbProgress.Visible = False

        ' Clearing blnGotoMemu makes FormClosing open the import result form instead of the menu.
        blnGotoMemu = False
        Me.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' Setting the flag before Close makes FormClosing route back to the menu.
        blnGotoMemu = True
        Me.Close()
    End Sub


    Private Sub llbMenuLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        ' Close raises FormClosing, which routes on whatever blnGotoMemu currently holds; the menu
        ' is then shown here as well.
        Me.Close()
        frmMenu.Show()
    End Sub

#End Region


    Private Sub frmImportData_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Every close path runs this handler, so the temporary mapping rows for WSIDCH are deleted
        ' no matter how the form is left.
        DeleteTmpTable("tmpMappingBodyT", WSIDCH, "", "")

        If blnGotoMemu = True Then
            frmMenu.Show()
        Else
            ' FormerPage is reset to 0 before the result form opens.
            FormerPage = 0
            frmImportResult.Show()
        End If


    End Sub

    ''' <summary>
    ''' Appends every MappingHeaderT pattern name to cmbPattern and caches name, file type and start
    ''' line in the form-level Me.strArray, which the local strArray here shadows. FileTypeCH "0"
    ''' becomes CSV, "1" becomes TSV and any other value becomes EXCEL, so the row ("Pattern A ",
    ''' "1", "3") is cached as ("Pattern A", "TSV", "3").
    ''' </summary>
    Private Sub GetCMBInitialSetting()
        Dim strMessage As String = ""
        Dim strArray(,) As String = New String(-1, -1) {}
        Dim blnConnect As Boolean = False
        Dim strSQL As String = ""
        Dim strErr As String = ""
        Dim strEM As String = ""
        Dim lngRet As Integer = 0
        Dim lngRecordCount As Integer = 0
        Dim db As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)

        Try
            blnConnect = db.ConnectLocalDB()


            If blnConnect = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            strSQL = "SELECT MappingHeaderNameCH, FileTypeCH, DataStartLineIN FROM MappingHeaderT"

            ' DbSelect reports the number of returned rows through lngRet, which bounds the loop
            ' below.
            strArray = db.DbSelect(strSQL, lngRet, lngRecordCount, strErr)
            ' Executing the select statement
            If strErr <> "" Then
                MsgBox("Select SQL had failed : " & strErr)
                WriteErrorLog("frmImportData", "GetCMBInitialSetting", 1, gCheckNull(strErr), "ADODB", WSIDCH, strEM, db)
                db.Disconnect()
                db = Nothing
                Exit Sub
            End If

            ' The field array is resized only when rows exist; with no patterns both Me.strArray
            ' and the combo items are left unchanged.
            If lngRet >= 1 Then
                ReDim Me.strArray(lngRet - 1, 2)
                For i As Integer = 0 To lngRet - 1
                    cmbPattern.Items.Add(Trim(strArray(i, 0)))
                    Me.strArray(i, 0) = Trim(strArray(i, 0))
                    Me.strArray(i, 1) = Trim(strArray(i, 1))
                    If Me.strArray(i, 1) = "0" Then
                        Me.strArray(i, 1) = "CSV"
                    ElseIf Me.strArray(i, 1) = "1" Then
                        Me.strArray(i, 1) = "TSV"
                    Else
                        Me.strArray(i, 1) = "EXCEL"
                    End If
                    Me.strArray(i, 2) = Trim(strArray(i, 2))
                Next
            End If
        Catch ex As Exception
            WriteErrorLog("frmImportData", "GetCMBInitialSetting", 0, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, strEM, db)
            ' Only the message is carried into the new exception; the stack trace survives only in
            ' the error log written above.
            Throw New Exception(ex.Message)
        Finally
            ' Finally also runs after the Exit Sub paths. The SQL-error branch has already
            ' disconnected and set db to Nothing, so this check stops a second Disconnect.
            If Not db Is Nothing Then
                db.Disconnect()
            End If

            db = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Fills dgvLayout with the StructureKE1T items for English or ShipperLang. Its four columns
    ''' are a mandatory marker, the field description, the mapped value that GetMappingResult fills
    ''' later, and the hidden structure ID used as that method's lookup key.
    ''' </summary>
    Sub SetLayoutItems()
        Dim strMessage As String = ""
        Dim strArray(,) As String = New String(-1, -1) {}
        Dim blnConnect As Boolean = False
        Dim strSQL As String = ""
        Dim strErr As String = ""
        Dim strEM As String = ""
        Dim lngRet As Integer = 0
        Dim lngRecordCount As Integer = 0
        Dim db As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Try
            blnConnect = db.ConnectLocalDB()

            If blnConnect = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            strSQL = "SELECT FieldDescriptionCH, StructureKE1ID, MandantoryFLGCH " & _
                     "FROM StructureKE1T WHERE LanguageCH=^^ENG^^ OR LanguageCH = ^^" & ShipperLang & "^^ "
            ' Converting FieldOrderCH to int sorts the items numerically, so "10" comes after "9"
            ' rather than after "1".
            strSQL = strSQL & "Order By Convert(int,FieldOrderCH)"

            strSQL = gCheckSQL(strSQL)


            strArray = db.DbSelect(strSQL, lngRet, lngRecordCount, strErr)
            ' Executing the select statement
            If strErr <> "" Then
                MsgBox("Select SQL had failed : " & strErr)
                WriteErrorLog("frmImportData", "SetLayoutItems", 1, gCheckNull(strErr), "ADODB", WSIDCH, strEM, db)
                db.Disconnect()
                db = Nothing
                Exit Sub
            End If

            'Populate datagrid with range values with itemname
            dgvLayout.ColumnCount = 4
            'Set Column Style
            Dim CS As New DataGridViewCellStyle()
            CS.Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)

            dgvLayout.ColumnHeadersDefaultCellStyle = CS
            dgvLayout.Columns(0).Name = " "
            dgvLayout.Columns(0).Width = 20
            dgvLayout.Columns(0).Resizable = DataGridViewTriState.True
            dgvLayout.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

            dgvLayout.Columns(1).Name = "LAYOUT ITEM                 "
            dgvLayout.Columns(1).Width = 180
            dgvLayout.Columns(1).Resizable = DataGridViewTriState.True
            dgvLayout.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

            dgvLayout.Columns(2).Name = "ITEM                                 "
            dgvLayout.Columns(2).Width = 185
            dgvLayout.Columns(2).Resizable = DataGridViewTriState.True
            dgvLayout.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable

            dgvLayout.Columns(3).Name = "STRUCTURE ID"
            dgvLayout.Columns(3).Width = 10
            dgvLayout.Columns(3).Visible = False
            dgvLayout.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

            dgvLayout.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvLayout.ScrollBars = ScrollBars.Both

            Dim itemArray() As String
            For i As Integer = 0 To lngRet - 1

                ' A MandantoryFLGCH of "1" shows as "*" in the marker column; any other value
                ' leaves it blank.
                If strArray(i, 2) = "1" Then
                    strArray(i, 2) = "*"
                Else
                    strArray(i, 2) = ""
                End If

                itemArray = New String() {strArray(i, 2), Trim(strArray(i, 0)), "", Trim(strArray(i, 1))}
                dgvLayout.Rows.Add(itemArray)
            Next

            ' When the query returns no rows, Rows(0) raises, and the Catch block logs the error
            ' and rethrows it.
            dgvLayout.Rows(0).Selected = True

        Catch ex As Exception
            WriteErrorLog("frmImportData", "SetLayoutItems", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, strEM, db)
            Throw New Exception(ex.Message)
        Finally
            If Not db Is Nothing Then
                db.Disconnect()
            End If

            db = Nothing

        End Try

        ' GetMappingResult loops over this many layout rows. The assignment sits after Try, so it
        ' also runs after the early Exit Sub paths.
        intLeftRowCount = dgvLayout.RowCount

    End Sub

    ''' <summary>
    ''' Copies the saved body rows of the pattern named in cmbPattern into tmpMappingBodyT, passing
    ''' the name as an ADODB parameter. If no header has that name, the subquery yields NULL and
    ''' nothing is inserted.
    ''' </summary>
    Sub SetTmpMappingBodyT()

        Dim db As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim strSQL As String = ""

        Try
            db.ConnectLocalDB()

            strSQL = "INSERT INTO tmpMappingBodyT "
            strSQL = strSQL & "(DetailColLineIN ,StructureKE1ID ,ImportOrder ,SeparatorCH ,FixedValueVC ,LogNameCH) "
            strSQL = strSQL & "SELECT DetailColLineIN,StructureKE1ID ,ImportOrder ,SeparatorCH ,FixedValueVC ,LogNameCH "
            strSQL = strSQL & "FROM MappingBodyT"
            strSQL = strSQL & " WHERE MappingHeaderID = (SELECT MappingHeaderID FROM MappingHeaderT WHERE MappingHeaderNameCH = ?)"
            strSQL = gCheckSQL(strSQL)

            Dim strPatternName As String = cmbPattern.Text
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = db.cDB
            cmd.CommandText = strSQL
            ' The declared parameter size is kept at least 1 so an empty pattern name still gives
            ' a valid variable-length parameter.
            cmd.Parameters.Append(cmd.CreateParameter("PatternName", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, strPatternName.Length), strPatternName))
            cmd.Execute()

        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            If Not db Is Nothing Then db.Disconnect()
            db = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Loads the whole file into mdt, then previews line intStrartLine in dgvInputData. Text files
    ''' are parsed with Shift-JIS encoding and quoted fields. Returns False after a message when the
    ''' file is too long, empty, or shorter than the start line.
    ''' </summary>
    Function GetImportFile(strPath As String, strType As String, intStrartLine As Integer) As Boolean
        Try

            If Not strType = "EXCEL" Then
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(strPath, System.Text.Encoding.GetEncoding("SJIS"))
                If strType = "CSV" Then
                    MyReader.Delimiters = New String() {","}
                ElseIf strType = "TSV" Then
                    MyReader.Delimiters = New String() {vbTab}
                End If

                MyReader.HasFieldsEnclosedInQuotes = True
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                Dim i As Integer = 0
                Dim j As Integer = 0
                Dim x As Integer = 0
                Dim y As Integer = 0
                Dim c As String = ""

                Dim CurrentRow As String() = Nothing


                mdt.Rows.Clear()
                mdt.Columns.Clear()
                While Not MyReader.EndOfData

                    CurrentRow = MyReader.ReadFields()

                    Dim newRow As DataRow = mdt.NewRow()    'Create a new row each time you read a line.
                    ' Columns grow to fit the widest row so far, and x counts the columns already
                    ' added so the new ones get sequential names. For example, a 3-field row adds
                    ' columns 0 to 2 with x=3; a later 5-field row gives y=2, adds columns 3 and
                    ' 4, and sets x=5. Shorter rows leave their trailing cells DBNull.
                    If mdt.Columns.Count < CurrentRow.Count Then
                        y = CurrentRow.Count - mdt.Columns.Count
                        For i = 0 To y - 1
                            mdt.Columns.Add(i + x)
                        Next
                        x = x + i
                    End If
                    For i = 0 To CurrentRow.Count - 1
                        newRow(i) = CurrentRow(i)
                    Next
                    mdt.Rows.Add(newRow)
                End While
                End Using
            End If

            If strType = "EXCEL" Then
                ' For Excel, mdt is replaced outright by the table comFun.ReadExcel returns.
                mdt = comFun.ReadExcel(strPath, 1)
            End If
            intInputFileLineCount = mdt.Rows.Count

            ' The line limit comes from the max_count/import config value, not from a constant.
            If intInputFileLineCount > comFun.GetConfigValue("max_count", "import", "value") Then
                MessageBox.Show("Unable to load data. There are over 10000 records in your file.(Max line is 10000)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If intInputFileLineCount = 0 Then
                MessageBox.Show("Unable to load data. Please check the selected file.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' With an empty file the start line is reset to 1.
                nudStartLine.Value = 1
                Return False
            End If

            If intStrartLine > intInputFileLineCount Then
                MessageBox.Show("Unable to load data. Please check the selected file.(Over lines)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A start line beyond the file is clamped to its last line, so a retry can
                ' succeed.
                nudStartLine.Value = intInputFileLineCount
                Return False
            End If


            ' Turns the start line into a one-column table with one grid row per field, so a line
            ' with fields "A", "B", "C" gives three rows. Grid row i therefore matches mdt column
            ' i, the same index the mappings store.
            Dim dt As DataTable = New DataTable()
            dt.Columns.Add("INPUT DATA                                 ", GetType(String))

            For i = 0 To mdt.Rows(intStrartLine - 1).Table.Columns.Count - 1
                Dim dr As DataRow
                dr = dt.NewRow
                dr("INPUT DATA                                 ") = mdt.Rows(intStrartLine - 1).Item(i).ToString
                dt.Rows.Add(dr)
            Next
            Me.dgvInputData.DataSource = dt

            dgvInputData.Columns(0).Width = 375
            dgvInputData.Columns(0).Resizable = DataGridViewTriState.True
            dgvInputData.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

            'Set Column Style
            Dim CS As New DataGridViewCellStyle()
            CS.Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
            dgvInputData.ColumnHeadersDefaultCellStyle = CS
            dgvInputData.Rows(0).Selected = True

            intRightRowCount = dgvInputData.RowCount

            ' The mapping edit buttons are enabled only for the new-pattern entry (index 0) or
            ' user-defined patterns (index above 3); fixed patterns 1 to 3 keep their current
            ' button state.
            If cmbPattern.SelectedIndex = 0 Or cmbPattern.SelectedIndex > 3 Then
                btnConnect.Enabled = True
                btnAdd.Enabled = True
                btnFix.Enabled = True
                btnDelete.Enabled = True
                btnClearAll.Enabled = True
                btnImport.Enabled = True
            End If

            ' dgvLayout must already have a current row, which SetLayoutItems provides. When that
            ' row is one of these four items, the Fix button is turned off.
            If dgvLayout.CurrentRow.Cells(1).Value = "REFERENCE NO." Or dgvLayout.CurrentRow.Cells(1).Value = "PACKAGE ID" Or dgvLayout.CurrentRow.Cells(1).Value = "TRACKING NO." Or dgvLayout.CurrentRow.Cells(1).Value = "ITEM CODE" Then
                btnFix.Enabled = False
            End If

        Catch ex As Exception
            WriteErrorLog("frmImportData", "GetImportFile", 0, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
            Throw New Exception(ex.Message)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns the value of mdt at 1-based line intLine and 0-based column intColumn, or an empty
    ''' string when the column lies beyond mdt's width. Any "^" characters are removed before the
    ''' value is cut with MidB from position 1 to 255.
    ''' </summary>
    Function GetImportFileIndexValue(strPath As String, strType As String, intLine As Integer, intColumn As Integer) As String

        Dim objComFun As clsCommonFuntions
        Dim lsValue As New List(Of String)

        Try

            If intColumn < mdt.Columns.Count Then
                lsValue.Add(gCheckNull(mdt.Rows(intLine - 1).Item(intColumn)))
            End If


        Catch ex As Exception
            WriteErrorLog("frmImportData", "GetImportFileIndexValue", 0, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
            Throw New Exception(ex.Message)
        End Try

        objComFun = New clsCommonFuntions
        If lsValue.Count > 0 Then
            Return objComFun.MidB(gCheckNull(lsValue.Item(0).Replace("^", "")), 1, 255)
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' For each layout row, reads that structure ID's mappings from tmpMappingBodyT in ImportOrder
    ''' order and writes the combined value into the ITEM cell. No mapping gives a blank cell. A
    ''' single mapping whose column is "9999" shows its FixedValueVC; otherwise the cell shows the
    ''' file value at the start line.
    ''' </summary>
    Sub GetMappingResult()
        Dim blnConnect As Boolean = False
        Dim strMessage As String = ""
        Dim strSQL As String = ""
        Dim strErr As String = ""
        Dim strEM As String = ""
        Dim strArray(,) As String = New String(-1, -1) {}
        Dim lngRet As Integer = 0
        Dim lngRecordCount As Integer = 0
        Dim db As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)

        Try
            blnConnect = db.ConnectLocalDB()

            If blnConnect = False Then
                MsgBox("DB Connection Failed")
                Exit Sub
            End If

            ' intIndexList is rebuilt from scratch on each call and collects every mapped column
            ' except "9999". A column mapped to two items appears twice.
            intIndexList.Clear()


            For j = 0 To intLeftRowCount - 1
                strSQL = "SELECT DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH, FixedValueVC FROM tmpMappingBodyT " & _
                "WHERE StructureKE1ID = ^^" & dgvLayout.Rows(j).Cells(3).Value.ToString & "^^ "
                strSQL = strSQL & "ORDER BY ImportOrder ASC"  '20140525 CHANGE TO ASCENDING

                strSQL = gCheckSQL(strSQL)

                ' Executing the select statement
                strArray = db.DbSelect(strSQL, lngRet, lngRecordCount, strErr)
                If lngRet = 0 Then
                    dgvLayout.Rows(j).Cells(2).Value = ""
                ElseIf lngRet = 1 Then
                    If strArray(0, 0) = "9999" Then
                        dgvLayout.Rows(j).Cells(2).Value = strArray(0, 4)
                    Else
                        dgvLayout.Rows(j).Cells(2).Value = GetImportFileIndexValue(txtFile.Text, cmbType.Text, Me.nudStartLine.Value, strArray(0, 0))
                        intIndexList.Add(CInt(strArray(0, 0)))
                    End If
                ElseIf lngRet > 1 Then
                    ' The first of several mappings is looked up even when its column is "9999";
                    ' unless mdt has that many columns, GetImportFileIndexValue returns an empty
                    ' string for it.
                    Dim strRow As String = GetImportFileIndexValue(txtFile.Text, cmbType.Text, Me.nudStartLine.Value, strArray(0, 0))
                    If strArray(0, 0) <> "9999" Then
                        intIndexList.Add(CInt(strArray(0, 0)))
                    End If
                    For p = 1 To lngRet - 1
                        Dim strRowValue As String = GetImportFileIndexValue(txtFile.Text, cmbType.Text, Me.nudStartLine.Value, strArray(p, 0))
                        ' SeparatorCH decides how each later value is appended: "1" joins
                        ' directly, "2" adds a space, "3" a slash and "4" a comma, so "AB" and
                        ' "12" with "3" become "AB/12". Any other code drops that value.
                        Select Case strArray(p, 3)
                            Case "1"
                                strRow = strRow & strRowValue
                            Case "2"
                                strRow = strRow & " " & strRowValue
                            Case "3"
                                strRow = strRow & "/" & strRowValue
                            Case "4"
                                strRow = strRow & "," & strRowValue
                        End Select

                        '20140910 add start 
                        If strArray(p, 0) <> "9999" Then
                            intIndexList.Add(CInt(strArray(p, 0)))
                        End If
                        '20140910 add end
                    Next
                    dgvLayout.Rows(j).Cells(2).Value = strRow
                End If
            Next

            ' strErr is checked once, after the loop, so it holds whatever DbSelect left in it
            ' after the final query.
            If strErr <> "" Then
                MsgBox("Select SQL had failed : " & strErr)
                WriteErrorLog("frmImportData", "GetMappingResult", 1, gCheckNull(strErr), "ADODB", WSIDCH, strEM, db)
                If Not db Is Nothing Then db.Disconnect()
                db = Nothing
                Exit Sub
            End If

        Catch ex As Exception
            WriteErrorLog("frmImportData", "GetMappingResult", 0, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, strEM, db)
            Throw New Exception(ex.Message)
        Finally
            If Not db Is Nothing Then
                db.Disconnect()
            End If

            db = Nothing
        End Try

    End Sub

End Class
