Imports System.IO
Imports ADODB
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports GrapeCity.ActiveReports
Imports YSHIPDB_Common

Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

#Region "Process For New Pattern"

    ''' <summary>
    ''' Get import file data
    ''' </summary>
    ''' <param name="intStrartLine">Import file start line number from user input form</param>
    Public Sub GetMappingResultNewPattern(ByVal intStrartLine As Integer)

        ' Fills column 2 of each layout row with a preview value built from the import file. It
        ' uses the mapping rows saved in tmpMappingBodyT for this workstation and reads the file
        ' at the line set in nudStartLine.
        Dim sysDB As YSHIPDB
        Dim strSQL As String = ""
        Dim strError As String = ""
        Dim strErrMsgID As String = ""
        Dim strResults(,) As String = {}
        Dim lngRecordCount As Integer = 0
        Dim lngColumnCount As Integer = 0
        Dim strValue As String = ""
        Dim blnConnResult As Boolean = False
        Dim i, j, k As Integer
        Dim strMoveValue As String, strDataValue As String


        sysDB = New YSHIPDB

        Try

            blnConnResult = sysDB.ConnectLocalDB()

            If blnConnResult = False Then

                MsgBox("DB Connection Failed")

                ' If the local database cannot be reached, the user is told and no cell is filled.
                ' The Finally block still runs after Exit Sub and disconnects.
                Exit Sub
            End If

            ' Each layout row gets one query, so intLeftRowCount must not exceed the number of
            ' rows in dgvLayout. Cell 3 of a row holds the StructureKE1ID that the row maps to.
            For i = 0 To intLeftRowCount - 1

                strSQL = "SELECT DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH, FixedValueVC FROM tmpMappingBodyT"

                ' Values are wrapped in ^^ marks, and the finished text is passed through
                ' DBCONN.gCheckSQL before it runs. Every ^^ statement in this file follows that
                ' order.
                strSQL += " WHERE StructureKE1ID = ^^" & dgvLayout.Rows(i).Cells(3).Value.ToString &
                          "^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ ORDER BY ImportOrder ASC"

                strSQL = DBCONN.gCheckSQL(strSQL)

                ' Result columns follow the SELECT list: 0 DetailColLineIN, 1 StructureKE1ID, 2
                ' ImportOrder, 3 SeparatorCH, 4 FixedValueVC. Rows come back sorted by
                ' ImportOrder, so the first row starts the combined value.
                strResults = sysDB.DbSelect(strSQL, lngRecordCount, lngColumnCount, strError)

                If lngRecordCount = 0 Then

                    ' With no mapping rows, the field is shown empty.
                    dgvLayout.Rows(i).Cells(2).Value = ""

                ElseIf lngRecordCount = 1 Then

                    ' When the single row's column is 9999, its text comes from FixedValueVC and
                    ' the file is not read. Any other column number is passed to
                    ' GetImportFileIndexValue.
                    If Not strResults(0, 0) = "9999" Then
                        strValue = GetImportFileIndexValue(txtFile.Text, cmbType.Text, Convert.ToInt32(nudStartLine.Value), strResults(0, 0))
                    Else
                        strValue = strResults(0, 4)
                    End If


                    dgvLayout.Rows(i).Cells(2).Value = strValue

                ElseIf lngRecordCount > 1 Then

                    ' When there are several rows, they are joined. The first row's value is taken
                    ' as it is, and its separator code is not used.
                    strValue = GetImportFileIndexValue(txtFile.Text, cmbType.Text,
                        Convert.ToInt32(nudStartLine.Value), strResults(0, 0))

                    For j = 1 To lngRecordCount - 1

                        strMoveValue = GetImportFileIndexValue(txtFile.Text, cmbType.Text,
                                        Convert.ToInt32(nudStartLine.Value), strResults(j, 0))
                        ' Each later row's SeparatorCH decides what goes in front of its value: 1
                        ' nothing, 2 a space, 3 a slash, 4 a comma. Any other code leaves that
                        ' row's value out. For example, SMITH followed by JOHN with code 3 gives
                        ' SMITH/JOHN.
                        strDataValue = strResults(j, 3)

                        If strDataValue = "1" Then

                            strValue &= strMoveValue

                        ElseIf strDataValue = "2" Then

                            strValue &= " " & strMoveValue

                        ElseIf strDataValue = "3" Then

                            strValue &= "/" & strMoveValue

                        ElseIf strDataValue = "4" Then

                            strValue &= "," & strMoveValue

                        End If

                    Next

                    dgvLayout.Rows(i).Cells(2).Value = strValue

                End If

            Next

            'エラー発生時
            If Not strError = "" Then

                ' A select error is reported only after the loop has filled the grid as far as it
                ' got. It is shown to the user, then logged with code 1 and the ADODB source
                ' label.
                MsgBox("Select SQL had failed : " & strError)
                WriteErrorLog("frmImportData", "GetMappingResultNewPattern", 1, DBCONN.gCheckNull(strError), "ADODB", clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)
                ' The connection is closed and sysDB is cleared here. The Finally block still runs
                ' after Exit Sub, and because sysDB is Nothing it does not disconnect a second
                ' time.
                sysDB.Disconnect()
                sysDB = Nothing

                Exit Sub
            End If

        Catch excp As Exception

            ' The exception is logged with its stack trace. The caller then receives a new
            ' exception that carries only the message.
            WriteErrorLog("frmImportData", "GetMappingResultNewPattern", 0, DBCONN.gCheckNull(excp.Message), DBCONN.gCheckNull(excp.StackTrace), clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)

            Throw New Exception(excp.Message)

        Finally
            If Not sysDB Is Nothing Then
                sysDB.Disconnect()
            End If
            sysDB = Nothing
        End Try

    End Sub

#End Region

#Region "Process For Exist Pattern"

    ''' <summary>
    ''' Get Mapping Result Base Pattern and set to Gridview
    ''' </summary>
    Public Sub GetMappingResultBasePattern()

        ' Copies the first cell of each dgvInputData row into column 2 of the matching layout row,
        ' for as many rows as the shorter grid has. For example, 20 layout rows and 15 input rows
        ' copy rows 0 to 14 and leave rows 15 to 19 unchanged.
        Dim strValue As String = ""
        Dim cmnFunc As New clsCommonFuntions
        Dim lngLoop As Integer

        ' The two branches differ only in which count bounds the loop, so neither grid is indexed
        ' past its last row.
        If intLeftRowCount >= intRightRowCount Then

            For lngLoop = 0 To intRightRowCount - 1

                strValue = dgvInputData.Rows(lngLoop).Cells(0).Value.ToString

                ' gCheckNull is applied first, then MidB is given start 1 and length 255, so every
                ' copied value is held to that limit.
                strValue = cmnFunc.MidB(DBCONN.gCheckNull(strValue), 1, 255)

                dgvLayout.Rows(lngLoop).Cells(2).Value = strValue

            Next
        Else

            For lngLoop = 0 To intLeftRowCount - 1

                strValue = dgvInputData.Rows(lngLoop).Cells(0).Value.ToString

                strValue = cmnFunc.MidB(DBCONN.gCheckNull(strValue), 1, 255)

                dgvLayout.Rows(lngLoop).Cells(2).Value = strValue
            Next
        End If

    End Sub

    ''' <summary>
    ''' Check Must Import items
    ''' </summary>
    ''' <returns>True or False</returns>
    Public Function CheckMustImportItems() As Boolean

        ' Collects the label in column 1 of each required layout row whose mapped value in column
        ' 2 is empty, each on its own line, and reports them all in one message. The required rows
        ' sit at fixed positions 0, 4, 5, 6, 9, 10, plus 13 or 14, so the layout must keep this
        ' row order.
        Dim strCheckText As String = ""

        If dgvLayout.Rows(0).Cells(2).Value.ToString = String.Empty Then ' 1 Shipper ID
            strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(0).Cells(1).Value.ToString
        End If

        If dgvLayout.Rows(4).Cells(2).Value.ToString = String.Empty Then ' 5 Business Partners code(Consignor)
            strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(4).Cells(1).Value.ToString
        End If

        If dgvLayout.Rows(5).Cells(2).Value.ToString = String.Empty Then ' 6 Consignor Name
            strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(5).Cells(1).Value.ToString
        End If

        If dgvLayout.Rows(6).Cells(2).Value.ToString = String.Empty Then ' 7 Consignor Zip
            strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(6).Cells(1).Value.ToString
        End If

        If dgvLayout.Rows(9).Cells(2).Value.ToString = String.Empty Then ' 10 Business Partners code(Consignee)
            strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(9).Cells(1).Value.ToString
        End If

        If dgvLayout.Rows(10).Cells(2).Value.ToString = String.Empty Then ' 11 Consignee Name
            strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(10).Cells(1).Value.ToString
        End If

        ' Only one shipper address row is required: row 13 when ShipperUseJPN is False, row 14
        ' when it is True.
        If clsSystemYSHIP.ShipperUseJPN = False Then
            If dgvLayout.Rows(13).Cells(2).Value.ToString = String.Empty Then ' 14 Shipper Address 1
                strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(13).Cells(1).Value.ToString
            End If
        Else
            If clsSystemYSHIP.ShipperUseJPN = True Then
                If dgvLayout.Rows(14).Cells(2).Value.ToString = String.Empty Then ' 15 Shipper Address 1(JPN)
                    strCheckText = strCheckText & vbCrLf & dgvLayout.Rows(14).Cells(1).Value.ToString
                End If
            End If
        End If

        ' If anything is missing, the method returns False after showing the message. When every
        ' required cell is filled, it returns True without showing anything.
        If strCheckText <> "" Then
            MessageBox.Show("There are some items which have not been mapped." & strCheckText, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True

    End Function


    ''' <summary>
    ''' Update Pattern data
    ''' </summary>
    Public Sub UpdatePattern(ByVal strPatternName As String)

        ' Replaces a saved pattern inside one ADO transaction. It finds the header by name,
        ' updates its start line and file type, deletes its body rows, and copies this
        ' workstation's rows from tmpMappingBodyT in their place.
        Dim sysDB As YSHIPDB
        Dim strSQL As String = ""
        Dim strError As String = ""
        Dim strErrMsgID As String = ""
        Dim strResults(,) As String = {}
        Dim lngRecordCount As Integer = 0
        Dim lngColumnCount As Integer = 0
        Dim rsHeader As Recordset = Nothing
        Dim intHeaderID As Integer = 0

        sysDB = New YSHIPDB

        strSQL = ""
        rsHeader = Nothing
        intHeaderID = 0
        Try

            sysDB.ConnectLocalDB()

            ' The update, delete and insert below all share this transaction. If the copy fails,
            ' the rollback keeps the old body rows.
            sysDB.cDB.BeginTrans()

            'ヘッダー行ID取得
            strSQL = "SELECT MappingHeaderID FROM MappingHeaderT WHERE MappingHeaderNameCH = ?"

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' The pattern name is passed as the command's parameter, not built into the SQL text.
            rsHeader = CreatePatternNameCommand(sysDB.cDB, strSQL, strPatternName).Execute()

            If Not rsHeader Is Nothing Then

                With rsHeader
                    ' BOF and EOF together mean no header has this name. In that case intHeaderID
                    ' stays 0, and the update, delete and insert below all run with 0.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        intHeaderID = DBCONN.gCheckNullNumeric(.Fields("MappingHeaderID"))

                    End If

                    .Close()

                End With
            End If

            'ヘッダー情報の上書き
            strSQL = "UPDATE MappingHeaderT Set DataStartLineIN=^^" & nudStartLine.Value & "^^, FileTypeCH=^^" & cmbType.SelectedIndex & "^^ WHERE MappingHeaderID = ^^" & intHeaderID & "^^"

            strSQL = DBCONN.gCheckSQL(strSQL)

            sysDB.cDB.Execute(strSQL)

            'Body情報の削除
            strSQL = "DELETE FROM MappingBodyT WHERE MappingHeaderID = ^^" & intHeaderID & "^^"

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' The delete must run before the insert so that the insert replaces the body rather
            ' than adding to it. Both statements use the same header ID, so swapping them would
            ' delete the rows just copied.
            sysDB.cDB.Execute(strSQL)

            strSQL = " INSERT INTO MappingBodyT (MappingHeaderID,DetailColLineIN,StructureKE1ID,ImportOrder,SeparatorCH,FixedValueVC,CreatorNameCH,CreatedDT,DeletionTimeCH,LogNameCH) "

            ' The header ID is written into each copied row as a constant, and the creator and log
            ' name get this workstation's ID. The tmpMappingBodyT rows are left in place.
            strSQL &= " SELECT ^^" & intHeaderID & "^^, DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH, FixedValueVC, "

            strSQL &= "^^" & clsSystemYSHIP.WSIDCH & _
                      "^^, getDate() ,^^ ^^,^^" & clsSystemYSHIP.WSIDCH & "^^ "

            strSQL &= " FROM tmpMappingBodyT "

            strSQL &= "WHERE LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"

            strSQL = DBCONN.gCheckSQL(strSQL)

            sysDB.cDB.Execute(strSQL)

            sysDB.cDB.CommitTrans()


        Catch excp As Exception

            ' The rollback undoes the header update, the body delete and the copy together.
            sysDB.cDB.RollbackTrans()

            WriteErrorLog("frmImportEntry", "btnSave_Click", 0, DBCONN.gCheckNull(excp.Message), DBCONN.gCheckNull(excp.StackTrace), clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)

            Throw New Exception(excp.Message)

        Finally
            If Not sysDB Is Nothing Then
                sysDB.Disconnect()
            End If
            sysDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Save New Pattern
    ''' </summary>
    ''' <param name="strPatternName">New Pattern Name</param>
    Public Sub SaveNewPattern(ByVal strPatternName As String)

        ' Saves a new pattern in two steps over two connections. First, the ADO connection inserts
        ' the header, reads the new header ID and reads this workstation's tmpMappingBodyT rows.
        ' Then the SqlClient connection inserts those rows as body rows and clears the temp rows,
        ' all in one transaction.
        Dim sysDB As YSHIPDB
        Dim strSQL As String = ""
        Dim strError As String = ""
        Dim strErrMsgID As String = ""
        Dim strResults(,) As String = {}
        Dim lngRecordCount As Integer = 0
        Dim lngColumnCount As Integer = 0
        Dim rsAt071 As Recordset = Nothing
        Dim blnConnResult As Boolean = False
        Dim strFileType As String = cmbType.SelectedIndex
        Dim rs As Recordset = Nothing
        Dim SQL As String = ""
        Dim i As Integer
        Dim intHdID As Integer

        sysDB = New YSHIPDB

        rsAt071 = Nothing

        lngRecordCount = 0

        lngColumnCount = 0

        strError = ""

        strErrMsgID = ""
        ' sysInsDB is used through con and cmd together with a SqlTransaction, while sysDB is used
        ' through its ADO cDB.
        Dim sysInsDB As YSHIPDB = New YSHIPDB(False), tran As SqlTransaction = Nothing


        Try

            sysDB.ConnectLocalDB()

            'Header情報、Body情報の登録

            'Header情報の登録
            strSQL = "INSERT INTO MappingHeaderT(MappingHeaderCH,MappingHeaderNameCH,BranchID,CategoryCH,FileTypeCH,ProvinceCH,"
            strSQL &= "DataStartLineIN,CreatorNameCH,CreatedDT,DeletionTimeCH,LogNameCH) "
            ' Only the name is a parameter (the ?); every other value is a constant or a form
            ' value. This insert runs outside any transaction, so it takes effect at once, and the
            ' second block deletes the header again if the body insert fails.
            strSQL &= "VALUES(^^ ^^,?,^^9999^^,^^0^^,^^" & cmbType.SelectedIndex & "^^,^^0^^,^^" & nudStartLine.Value & "^^,^^" & clsSystemYSHIP.WSIDCH & "^^, getDate() ,^^ ^^,^^" & clsSystemYSHIP.WSIDCH & "^^) "

            strSQL = DBCONN.gCheckSQL(strSQL)

            CreatePatternNameCommand(sysDB.cDB, strSQL, strPatternName).Execute()

            ' @@IDENTITY returns the last identity value created on this connection. It must
            ' therefore be read straight after the header insert, before anything else inserts on
            ' the same connection.
            strSQL = "Select "
            strSQL &= " @@IDENTITY AS LastInsertID "

            If DBCONN.gADOMakeRecordset(sysDB.cDB, rs, strSQL, False) Then
                With rs

                    If Not (.BOF And .EOF) Then


                        ' If no row comes back, intHdID keeps its default of 0.
                        intHdID = DBCONN.gCheckNull(.Fields("LastInsertID"))



                    End If


                End With

            End If

            strSQL = "SELECT DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH, FixedValueVC FROM tmpMappingBodyT"

            strSQL &= " WHERE LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' This query has no ORDER BY. ImportOrder is copied as a column, and the readers of
            ' MappingBodyT sort by it.
            strResults = sysDB.DbSelect(strSQL, lngRecordCount, lngColumnCount, strError)

            If Not strError = "" Then

                MsgBox("Select SQL had failed : " & strError)
                WriteErrorLog("frmImportData", "SaveNewPattern", 3, DBCONN.gCheckNull(strError), "ADODB", clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)
                sysDB.Disconnect()
                sysDB = Nothing
                ' Exit Sub here skips the second block. No body rows are written, and the header
                ' inserted above stays.
                Exit Sub
            End If

        Catch excp As Exception

            WriteErrorLog("frmImportData", "SaveNewPattern", 4, DBCONN.gCheckNull(excp.Message), DBCONN.gCheckNull(excp.StackTrace), clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)

            ' Rethrowing also skips the second block. The Finally block closes the ADO connection
            ' first.
            Throw New Exception(excp.Message)

        Finally

            If Not sysDB Is Nothing Then
                sysDB.Disconnect()
            End If
            sysDB = Nothing
        End Try

        ' This block runs only when the first block completed. intHdID, strResults and
        ' lngRecordCount carry its data across.
        Try

            sysInsDB.ConnectLocalDB()
            tran = sysInsDB.con.BeginTransaction(IsolationLevel.RepeatableRead)

            ' With no temp rows, nothing is inserted and the header stays without a body.
            If lngRecordCount >= 1 Then

                'Body情報の登録
                For i = 0 To lngRecordCount - 1

                    strSQL = "INSERT INTO MappingBodyT (MappingHeaderID,DetailColLineIN,StructureKE1ID,ImportOrder,SeparatorCH,FixedValueVC,CreatorNameCH,CreatedDT,DeletionTimeCH,LogNameCH) "

                    ' One statement is built per row, with each value between ^^ marks. Every
                    ' statement runs on the shared cmd within the transaction.
                    strSQL &= "VALUES(^^" & intHdID & _
                              "^^,^^" & strResults(i, 0) & "^^,^^" & strResults(i, 1) & "^^,^^" & strResults(i, 2) & "^^,^^" & strResults(i, 3) & "^^,^^" & strResults(i, 4) & "^^,^^"

                    strSQL &= clsSystemYSHIP.WSIDCH & _
                              "^^, getDate() ,^^ ^^,^^" & clsSystemYSHIP.WSIDCH & "^^) "

                    strSQL = DBCONN.gCheckSQL(strSQL)

                    sysInsDB.cmd.CommandText = strSQL
                    sysInsDB.cmd.Transaction = tran
                    sysInsDB.cmd.ExecuteNonQuery()
                Next

                ' The temp rows are cleared in the same transaction as the inserts, so they remain
                ' if any insert fails.
                strSQL = "DELETE FROM tmpMappingBodyT WHERE LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"

                strSQL = DBCONN.gCheckSQL(strSQL)

                sysInsDB.cmd.CommandText = strSQL
                sysInsDB.cmd.Transaction = tran
                sysInsDB.cmd.ExecuteNonQuery()

                tran.Commit()

            End If


        Catch excp As Exception
            If Not tran Is Nothing Then
                ' After the rollback, the header that was already written on the other connection
                ' is deleted without a transaction. A failure in this delete is swallowed, so the
                ' original exception is the one that gets logged and rethrown.
                tran.Rollback()
                Try
                    sysInsDB.cmd.CommandText = "DELETE FROM MappingHeaderT WHERE MappingHeaderID = @MappingHeaderID"
                    sysInsDB.cmd.Parameters.AddWithValue("@MappingHeaderID", intHdID)
                    sysInsDB.cmd.Transaction = Nothing
                    sysInsDB.cmd.ExecuteNonQuery()
                Catch
                End Try
            End If
            WriteErrorLog("frmImportData", "SaveNewPattern", 5, DBCONN.gCheckNull(excp.Message), DBCONN.gCheckNull(excp.StackTrace), clsSystemYSHIP.WSIDCH, strErrMsgID, sysInsDB)

            Throw New Exception(excp.Message)

        Finally
            If Not sysInsDB Is Nothing Then
                sysInsDB.Disconnect()
            End If
            sysInsDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Builds an ADO command on cn whose single ? placeholder is bound to the pattern name as an
    ''' adVarWChar input. Nothing becomes an empty string. The size is at least 1, so an empty name
    ''' still has a valid length, while a 7-character name gets size 7.
    ''' </summary>
    Private Function CreatePatternNameCommand(ByVal cn As ADODB.Connection, ByVal strSQL As String, ByVal strPatternName As String) As ADODB.Command
        Dim strName As String = If(strPatternName, String.Empty)
        Dim cmdPattern As New ADODB.Command
        cmdPattern.ActiveConnection = cn
        cmdPattern.CommandText = strSQL
        cmdPattern.CommandType = CommandTypeEnum.adCmdText
        cmdPattern.Parameters.Append(cmdPattern.CreateParameter("PatternName", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, strName.Length), strName))
        Return cmdPattern
    End Function

    ''' <summary>
    ''' Removes a pattern's body rows and then its header, both matched by name, in one SqlClient
    ''' transaction.
    ''' </summary>
    Public Sub DeletePattern(ByVal strPatternName As String)
        Dim sysDB As YSHIPDB = Nothing
        Dim strSQL As String = ""
        Dim strErrMsg As String = ""
        Dim strErrMsgID As String = ""
        Dim tran As SqlTransaction = Nothing


        sysDB = New YSHIPDB(False)

        Try

            sysDB.ConnectLocalDB()

            tran = sysDB.con.BeginTransaction(IsolationLevel.RepeatableRead)

            'ボディー情報の削除
            strSQL = "DELETE FROM MappingBodyT WHERE MappingHeaderID = "
            ' Body rows must be deleted first. The subquery finds the header ID by name and would
            ' find none once the header is gone. If two headers share the name, SQL Server rejects
            ' the = subquery and the catch rolls back.
            strSQL &= "(SELECT MappingHeaderID FROM MappingHeaderT WHERE MappingHeaderNameCH = @PatternName)"

            strSQL = DBCONN.gCheckSQL(strSQL)

            sysDB.cmd.CommandText = strSQL
            sysDB.cmd.Transaction = tran
            ' Clear removes any parameter left on the shared cmd. The header delete below reuses
            ' the @PatternName parameter added here.
            sysDB.cmd.Parameters.Clear()
            sysDB.cmd.Parameters.AddWithValue("@PatternName", strPatternName)
            sysDB.cmd.ExecuteNonQuery()

            'ヘッダー情報の削除
            strSQL = "DELETE FROM MappingHeaderT WHERE MappingHeaderNameCH = @PatternName"

            strSQL = DBCONN.gCheckSQL(strSQL)

            sysDB.cmd.CommandText = strSQL
            sysDB.cmd.Transaction = tran
            sysDB.cmd.ExecuteNonQuery()

            ' If no header has this name, both deletes affect no rows and the commit still
            ' succeeds.
            tran.Commit()

        Catch excp As Exception
            ' tran is Nothing only when the failure happened before the transaction began.
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
            WriteErrorLog("frmImportData", "btnDeletePattern_Click", 0, DBCONN.gCheckNull(excp.Message), DBCONN.gCheckNull(excp.StackTrace), clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)

            Throw New Exception(excp.Message)

        Finally
            If Not sysDB Is Nothing Then
                sysDB.Disconnect()
            End If
            sysDB = Nothing
        End Try

    End Sub

#End Region


#Region "Commom Process"

    ''' <summary>
    ''' Set Display values in tmpImportDataT
    ''' </summary>
    ''' <param name="intStrartLine">Start Line Number</param>
    Public Sub SetTmpImportData(ByVal intStrartLine As Integer)

        Dim sysDB As YSHIPDB
        Dim strSQL As String = ""
        Dim strError As String = ""
        Dim strErrMsgID As String = ""
        Dim strResults(,) As String = {}
        Dim lngRecordCount As Integer = 0
        Dim lngColumnCount As Integer = 0
        Dim blnConnResult As Boolean = False
        Dim lngLoop1, lngLoop2, lngLoop3 As Integer
        Dim strValue As String
        Dim strValueWk As String
        Dim StructureKE1ID As Integer
        Dim strConfigValue As String
        Dim lngDisplayNum As Integer = 1

        Dim strMoveValue As String, strDataValue As String

        sysDB = New YSHIPDB

        Try

            blnConnResult = sysDB.ConnectLocalDB()

            If blnConnResult = False Then

                MsgBox("DB Connection Failed")

                Exit Sub

            End If

            ' Pattern indexes 1 to 3 read fields by position with no saved mapping. Layout row n
            ' takes column n of each file line.
            If cmbPattern.SelectedIndex > 0 And cmbPattern.SelectedIndex < 4 Then
                'データタイプが指定されている場合
                For lngLoop1 = intStrartLine To intInputFileLineCount

                    ' Each file line adds 2500 / intInputFileLineCount to the bar, so 100 lines
                    ' add 25 each. DoEvents lets the form repaint during the loop.
                    pbProgress.Value = pbProgress.Value + (2500 / intInputFileLineCount)
                    Application.DoEvents()

                    For lngLoop2 = 0 To intLeftRowCount - 1
                        '各項目のデータを取得する

                        StructureKE1ID = dgvLayout.Rows(lngLoop2).Cells(3).Value.ToString

                        strValue = GetImportFileIndexValue(txtFile.Text, cmbType.Text, lngLoop1, lngLoop2)

                        strSQL = "INSERT INTO tmpImportDataT (ShipperID, LineNoIN, StructureKE1ID, FieldValueVC, LogNameCH) "

                        strSQL &= "VALUES('" & clsSystemYSHIP.ShipperID & "','" & lngDisplayNum & "','" & StructureKE1ID &
                                      "',N'" & strValue.Replace("'", "''") & "','" & clsSystemYSHIP.WSIDCH & "')"

                        sysDB.cDB.Execute(strSQL)

                        If Not blnConnResult Then
                            MsgBox("Insert SQL had failed : " & strError)
                            WriteErrorLog("frmImportData", "SetTmpImportData", 1, DBCONN.gCheckNull(strError), "ADODB", clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)
                            sysDB.Disconnect()
                            sysDB = Nothing
                            Exit Sub
                        End If
                    Next
                    ' The counter moves only after every field of a line has been written, so all
                    ' fields of one line share the same number.
                    lngDisplayNum += 1
                Next
            End If

            ' Index 0, or a user-defined pattern, uses the saved mapping whose name is held in the
            ' configuration value.
            If cmbPattern.SelectedIndex = 0 Or blnUserDefinedPattern Then

                ' strConfigValue is the pattern name matched against MappingHeaderNameCH below. A
                ' Nothing value is treated as an empty name.
                strConfigValue = comFun.GetConfigValue("mapping", "input_pattern", "value")
            End If

            'ユーザーパターンの場合、設定ファイルに書き込まれた値を使ってデータを整形する
            If cmbPattern.SelectedIndex = 0 Or blnUserDefinedPattern Then

                For lngLoop2 = 0 To intLeftRowCount - 1

                    ' Here progress moves once per layout field, by 2500 / intLeftRowCount, so 50
                    ' fields add 50 each.
                    pbProgress.Value = pbProgress.Value + (2500 / intLeftRowCount)
                    Application.DoEvents()

                    StructureKE1ID = dgvLayout.Rows(lngLoop2).Cells(3).Value.ToString
                    '各項目のデータを取得する(Mapping Body情報から)

                    strSQL = "SELECT DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH, FixedValueVC FROM MappingBodyT"

                    ' The name's quotes are doubled here because this text is not passed through
                    ' gCheckSQL.
                    strSQL += " WHERE MappingHeaderID = (SELECT MappingHeaderID FROM MappingHeaderT WHERE MappingHeaderNameCH = '" & _
                               If(strConfigValue, String.Empty).Replace("'", "''") & "') AND StructureKE1ID = '" & StructureKE1ID & "'"

                    strSQL += " ORDER BY ImportOrder ASC"

                    strResults = sysDB.DbSelect(strSQL, lngRecordCount, lngColumnCount, strError)

                    If Not strError = "" Then
                        MsgBox("Select SQL had failed : " & strError)
                        WriteErrorLog("frmImportData", "SetTmpImportData", 2, DBCONN.gCheckNull(strError), "ADODB", clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)
                        sysDB.Disconnect()
                        sysDB = Nothing
                        Exit Sub
                    End If

                    ' Numbering restarts for each field, so every field of file line n gets the
                    ' same LineNoIN.
                    lngDisplayNum = 1
                    strSQL = ""
                    For lngLoop1 = intStrartLine To intInputFileLineCount

                        ' The preview's rules apply here. No rows give an empty value, a single
                        ' 9999 row gives FixedValueVC, and several rows are joined using separator
                        ' codes 1 to 4.
                        If lngRecordCount = 0 Then
                            strValue = ""
                        ElseIf lngRecordCount = 1 Then
                            If Not strResults(0, 0) = "9999" Then
                                strValue = GetImportFileIndexValue(txtFile.Text, cmbType.Text, lngLoop1, strResults(0, 0))
                            Else
                                strValue = strResults(0, 4)
                            End If
                        ElseIf lngRecordCount > 1 Then
                            strValue = GetImportFileIndexValue(txtFile.Text, cmbType.Text, lngLoop1, strResults(0, 0))


                            For lngLoop3 = 1 To lngRecordCount - 1

                                strValueWk = GetImportFileIndexValue(txtFile.Text, cmbType.Text, lngLoop1, strResults(lngLoop3, 0))

                                strDataValue = strResults(lngLoop3, 3)

                                If strDataValue = "1" Then

                                    strValue &= strValueWk

                                ElseIf strDataValue = "2" Then

                                    strValue &= " " & strValueWk

                                ElseIf strDataValue = "3" Then

                                    strValue &= "/" & strValueWk

                                ElseIf strDataValue = "4" Then

                                    strValue &= "," & strValueWk

                                End If

                            Next
                        End If

                        strValue = strValue.Replace("'", "''")

                        ' All lines of one field are collected into a single string of INSERT
                        ' statements separated by semicolons and executed once. A long file
                        ' therefore produces one long batch per field.
                        strSQL &= "INSERT INTO tmpImportDataT (ShipperID, LineNoIN, StructureKE1ID, FieldValueVC, LogNameCH) "

                        strSQL &= "VALUES('" & clsSystemYSHIP.ShipperID & "','" & lngDisplayNum & "','" & StructureKE1ID &
                                      "',N'" & strValue & "','" & clsSystemYSHIP.WSIDCH & "'); "

                        lngDisplayNum = lngDisplayNum + 1

                    Next
                    sysDB.cDB.Execute(strSQL)
                Next
            End If

        Catch excp As Exception

            WriteErrorLog("frmImportData", "SetTmpImportData", 0, DBCONN.gCheckNull(excp.Message), DBCONN.gCheckNull(excp.StackTrace), clsSystemYSHIP.WSIDCH, strErrMsgID, sysDB)

            Throw New Exception(excp.Message)

        Finally
            If Not sysDB Is Nothing Then
                sysDB.Disconnect()
            End If
            sysDB = Nothing
        End Try

    End Sub

#End Region

End Class
