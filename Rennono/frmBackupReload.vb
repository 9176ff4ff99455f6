' Shows the backup history stored in BackupLogT and lets the user create a SQL Server backup,
' reload data from a chosen backup file, or delete history rows together with their files. Load
' sets mstrTmpDBPath to the Backup folder under the startup path, and both Backup and Reload build
' server-side file paths from it, so Load must run first. Backup writes the file there, moves it
' to the user's folder and logs it. Reload restores the file as a separate DB_NAME + "_TMP"
' database, then restoreTable copies eleven tables into the live database in one SqlClient
' transaction, using column lists from getCols. Every action ends in reload_me, which rebuilds the
' controls and reruns Load so the list matches the table.
Imports YSHIPDB_Common
Imports ADODB
Imports System.IO
Imports System.Threading
Public Class frmBackupReload
    ''' <summary>
    ''' Field initializers run once when the form is constructed, so these values are taken from
    ''' clsSystemYSHIP at that moment; USERID is written to CreatorNameCH and to every error log
    ''' entry.
    ''' </summary>
    Dim USERID As String = clsSystemYSHIP.WSIDCH
    Public SHIPPER_ID As String = clsSystemYSHIP.ShipperID
    Public SHIPPER_NAME As String = clsSystemYSHIP.ShipperInfo
    Public DATE_FORMAT As String = clsSystemYSHIP.DateFormat
    Dim DB_NAME_MASTER As String = System.Configuration.ConfigurationManager.AppSettings("DB_NAME_MASTER")
    Dim comFun As New clsCommonFuntions()
    ''' <summary>
    ''' Stays empty until Load succeeds in connecting; it ends with a backslash so callers can
    ''' append a file name directly, e.g. StartupPath &amp; "\Backup\" &amp; "YSHIPDB_....bk".
    ''' </summary>
    Dim mstrTmpDBPath As String = ""
    ''' <summary>
    ''' Every way of leaving (BackButton, LinkLabel1, or the Shown check) goes through Close, so the
    ''' menu is always shown again here.
    ''' </summary>
    Private Sub frmBackupReload_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMenu.Show()
    End Sub

    ''' <summary>
    ''' Also called directly by reload_me with e set to Nothing, which is harmless because e is
    ''' never read; the list is filled from BackupLogT with no ORDER BY, so rows appear in whatever
    ''' order the server returns.
    ''' </summary>
    Private Sub frmBackupReload_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim objDB As New YSHIPDB(True)
        Dim Item As ListViewItem = Nothing
        Dim blnRetCode As Boolean = False
        Dim lngCount As Integer
        Dim strSQL As String = ""
        Dim strErrMessage As String = ""
        Dim strMsg As String = ""
        Dim lngRes As Integer = 0
        Dim lngCnt As Integer = 0
        Dim rs As ADODB.Recordset = Nothing
        Dim ii As Integer = 0
        Dim strBackupDate As String = ""
        Dim strFileName As String = ""
        Dim strFileSize As String = ""
        Dim strFilePath As String = ""
        Dim result As DialogResult
        Dim aryData(,) As String
        Me.Icon = frmMenu.Icon
        Try
            ' On a failed connection Exit Sub still passes through Finally, and mstrTmpDBPath
            ' keeps its previous value.
            blnRetCode = objDB.ConnectLocalDB
            If blnRetCode = False Then
                MessageBox.Show("DB connection had failed.")
                Exit Sub
            End If
            ShipperIDLabel.Text = SHIPPER_NAME
            mstrTmpDBPath = Application.StartupPath & "\Backup\"
            strSQL = "SELECT BackupDT,FileNameCH,FileSizeCH,FilePathCH FROM BackupLogT"
            ' DbSelect returns a two-dimensional array with the row count in lngCount; column
            ' indexes follow the SELECT order: 0 BackupDT, 1 FileNameCH, 2 FileSizeCH, 3
            ' FilePathCH.
            aryData = objDB.DbSelect(strSQL, lngCount, lngCnt, strErrMessage)
            ' Query failures are reported through strErrMessage rather than an exception, so they
            ' must be checked here.
            If strErrMessage <> "" Then
                MessageBox.Show("Database Error")
                Call WriteErrorLog("frmBackupReload", "frmBackupReload_Load", 1, strErrMessage, "ADODB", USERID, strMsg, objDB)
                If (Not objDB Is Nothing) Then
                    objDB.Disconnect()
                End If
                objDB = Nothing
                Exit Sub
            End If

            strBackupDate = ""
            strFileName = ""
            strFilePath = ""
            If lngCount > 0 Then
                For ii = 0 To lngCount - 1
                    Item = New System.Windows.Forms.ListViewItem
                    ' strFileName here holds the display date: the stored BackupDT text is
                    ' reformatted with the configured date format plus a 24-hour time.
                    strFileName = comFun.convertDateTime(aryData(ii, 0), DATE_FORMAT & " HH:mm:ss")
                    ' Each Add appends a subitem and returns it, and the assignment also places it
                    ' at slot 0 to 3, so the slots end up holding date, file name, size and
                    ' folder; DeleteButton_Click relies on SubItems(1) being the file name and
                    ' SubItems(3) the folder.
                    Item.SubItems(0) = Item.SubItems.Add(strFileName)
                    Item.SubItems(1) = Item.SubItems.Add(aryData(ii, 1))
                    ' The stored text is trimmed before the unit is appended, so a FileSizeCH of
                    ' "1048576" displays as "1048576 bytes".
                    strFileSize = Trim(aryData(ii, 2)) & " bytes"
                    Item.SubItems(2) = Item.SubItems.Add(strFileSize)
                    Item.SubItems(3) = Item.SubItems.Add(aryData(ii, 3))
                    BackupLogListView.Items.Add(Item)
                Next
            End If


        Catch ex As Exception
            MessageBox.Show("System Error:" & ex.Message)
            Call WriteErrorLog("frmBackupReload", "frmBackupReload_Load", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), USERID, strMsg, objDB)
            ' Rethrows after showing and logging the error; Finally still disconnects first.
            Throw
        Finally
            If (Not objDB Is Nothing) Then
                objDB.Disconnect()
            End If
            objDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Uses two connections: db opens through ConnectMasterDB to run BACKUP DATABASE, and db2
    ''' through ConnectLocalDB to insert the BackupLogT row.
    ''' </summary>
    Private Sub BackupButton_Click(sender As Object, e As EventArgs) Handles BackupButton.Click
        Dim ofd As FolderBrowserDialog = New FolderBrowserDialog()
        Dim db As YSHIPDB
        Dim db2 As YSHIPDB
        Dim strSQL As String = ""
        Dim blnRetCode As Boolean = False
        Dim strMessage As String = ""
        Dim strBackupPath As String = ""
        Dim strNowDatetimeBk As String = ""
        Dim strNowDatetime As String = ""
        Dim strBackupFileName As String = ""
        Dim strBackupFilePath As String = ""
        Dim strDBName As String = ""
        Dim strDBFileGroup As String = ""
        Dim strErrMessage As String = ""
        Dim strMsg As String = ""
        Dim lngCnt As Long = 0
        Dim lngRes As Integer = 0
        Dim lngCount As Integer = 0
        db = New YSHIPDB(True)
        db2 = New YSHIPDB(True)
        Try
            ' db2 is connected before the folder dialog, so a connection failure is reported
            ' before the user picks anything; Finally still runs after each Exit Sub in this Try.
            blnRetCode = db2.ConnectLocalDB
            If blnRetCode = False Then
                MessageBox.Show("DB connection had failed.")
                reload_me()
                Exit Sub
            End If
            ofd.ShowNewFolderButton = True
            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                strBackupPath = ofd.SelectedPath
                Dim specFolder As System.Environment.SpecialFolder = ofd.RootFolder
            Else
                Exit Sub
            End If
            GbProgress.Visible = True
            lblImporting.Text = "Backup database..."
            ' Lets the progress box paint before the blocking BACKUP call freezes the UI thread.
            Application.DoEvents()
            ' The compact yyyyMMddHHmmss stamp names the file, so names sort by time and only two
            ' backups within the same second share a name; the slash format below is what goes
            ' into BackupDT and CreatedDT.
            strNowDatetimeBk = Date.Now.ToString("yyyyMMddHHmmss")
            strNowDatetime = Date.Now.ToString("yyyy/MM/dd HH:mm:ss")
            strBackupFileName = "YSHIPDB_" & strNowDatetimeBk & ".bk"
            strBackupFilePath = strBackupPath & "\" & strBackupFileName
            blnRetCode = db.ConnectMasterDB
            If blnRetCode = False Then
                MessageBox.Show("DB connection had failed.")
                reload_me()
                Exit Sub
            End If
            strDBName = System.Configuration.ConfigurationManager.AppSettings("DB_NAME")
            strDBFileGroup = System.Configuration.ConfigurationManager.AppSettings("DB_FILEGROUP_BACKUP")
            strSQL = "BACKUP DATABASE " & strDBName
            ' The server writes the file into mstrTmpDBPath, not the chosen folder; single quotes
            ' are doubled so the path stays a valid SQL literal.
            strSQL = strSQL & " TO DISK = '" & mstrTmpDBPath.Replace("'", "''") & strBackupFileName & "'"
            ' INIT overwrites any backup sets already in the target file instead of appending to
            ' them.
            strSQL = strSQL & " With INIT, NAME = 'YSHIP Backup File'"
            ' Timeout in seconds; large databases may need more than the default.
            db.cDB.CommandTimeout = 180
            db.cDB.Execute(strSQL)
            Thread.Sleep(1000)

            ' The file is moved from the startup Backup folder to the chosen folder; File.Move
            ' throws if a file with that name already exists there, which sends control to the
            ' Catch before any log row is written.
            File.Move(mstrTmpDBPath & strBackupFileName, strBackupFilePath)
            Dim infoFile As New FileInfo(strBackupFilePath)
            ' Size is read after the move, from the final location, and stored as text in
            ' FileSizeCH.
            Dim myFileSize As Long = infoFile.Length
            strSQL = "INSERT INTO BackupLogT(BackupDT,FileNameCH,FileSizeCH,FilePathCH,CreatorNameCH,CreatedDT) " _
                    & "VALUES('" & strNowDatetime & "','" & strBackupFileName & "','" & myFileSize.ToString & "','" & strBackupPath.Replace("'", "''") & "','" & USERID.Replace("'", "''") & "','" & strNowDatetime & "')"
            db2.cDB.Execute(strSQL)

            If blnRetCode = False Then
                MessageBox.Show("Database Error")
                Call WriteErrorLog("frmBackupReload", "BackupButton_Click", 1, gCheckSQL(strErrMessage), "ADODB", USERID, strMsg, db2)
                If (Not db Is Nothing) Then
                    db.Disconnect()
                End If
                db = Nothing

                If (Not db2 Is Nothing) Then
                    db2.Disconnect()
                End If
                db2 = Nothing

                If File.Exists(strBackupFilePath) Then
                    My.Computer.FileSystem.DeleteFile(strBackupFilePath)
                End If

                Exit Sub
            End If
            MessageBox.Show($"Database Backup Completed")
            reload_me()
        Catch ex As Exception

            ' Exit Sub still passes through Finally, which disconnects both connections, hides the
            ' progress box and rebuilds the form.
            MessageBox.Show($"Database Backup Failed: {ex.Message}")
            Call WriteErrorLog("frmBackupReload", "BackupButton_Click", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), USERID, strMsg, db2)
            Exit Sub
        Finally
            If (Not db Is Nothing) Then
                db.Disconnect()
            End If
            db = Nothing

            If (Not db2 Is Nothing) Then
                db2.Disconnect()
            End If
            db2 = Nothing

            GbProgress.Visible = False
            reload_me()
        End Try
    End Sub

    ''' <summary>
    ''' Restores the chosen .bk file as DB_NAME + "_TMP", copies its tables into the live database
    ''' in one transaction, then drops the temporary database; db runs the ADODB statements through
    ''' cDB, and db2 runs the copies through SqlClient con and cmd.
    ''' </summary>
    Private Sub ReloadButton_Click(sender As Object, e As EventArgs) Handles ReloadButton.Click
        Dim db As YSHIPDB = New YSHIPDB(True)
        Dim db2 As YSHIPDB = New YSHIPDB(False)
        Dim blnRetCode As Boolean = False
        Dim strSQL As String = ""
        Dim strMessageBox As String = ""
        Dim strBackupPath As String = ""
        Dim strErrMessage As String = ""
        Dim strMsg As String = ""
        Dim transcation As SqlClient.SqlTransaction = Nothing
        Dim strBackupFilePath As String = ""
        Try
            Dim ofd As OpenFileDialog = New OpenFileDialog()
            ofd.Filter = "Backup File(.bk)|*.bk"
            ofd.FilterIndex = 1
            ofd.Title = "Please select Backup file"
            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                strBackupFilePath = ofd.FileName
            Else
                Exit Sub
            End If
            GbProgress.Visible = True
            lblImporting.Text = "Reload database..."
            Application.DoEvents()
            blnRetCode = db.ConnectLocalDB
            db.cDB.CommandTimeout = 180
            If blnRetCode = False Then
                MessageBox.Show("DB connection had failed.")
                Exit Sub
            End If
            Dim strDBName As String = System.Configuration.ConfigurationManager.AppSettings("DB_NAME")
            Dim strDBFileGroup As String = System.Configuration.ConfigurationManager.AppSettings("DB_FILEGROUP_BACKUP")
            ' Any temporary database left from an earlier run is dropped first; the error when
            ' none exists is swallowed so the restore still proceeds.
            Try
                strSQL = "Drop database " & strDBName & "_TMP"
                db.cDB.Execute(strSQL)
            Catch ex As Exception

            End Try
            ' REPLACE lets the restore overwrite an existing _TMP database, and MOVE places its
            ' files in mstrTmpDBPath under _TMP names so they don't collide with the live files;
            ' the backup's logical file names must equal DB_NAME and DB_NAME + "_log", e.g.
            ' DB_NAME "X" needs logical files "X" and "X_log", or the restore fails.
            strSQL = "RESTORE DATABASE " & strDBName & "_TMP"
            strSQL = strSQL & " From DISK = '" & strBackupFilePath.Replace("'", "''") & "'"
            strSQL = strSQL & " With REPLACE,"
            strSQL = strSQL & " Move '" & strDBName & "' TO '" & mstrTmpDBPath & strDBName & "_TMP.mdf',"
            strSQL = strSQL & " Move '" & strDBName & "_log' TO '" & mstrTmpDBPath & strDBName & "_TMP.ldf'"
            db.cDB.Execute(strSQL)

            ' SLEEP_TIME is read in milliseconds; CInt throws if the setting is missing or not
            ' numeric, which lands in the outer Catch.
            Thread.Sleep(CInt(System.Configuration.ConfigurationManager.AppSettings("SLEEP_TIME")))
            blnRetCode = db2.ConnectLocalDB
            db2.cmd.CommandTimeout = 180
            If blnRetCode = False Then
                MessageBox.Show("DB connection had failed.")
                Exit Sub
            End If
            ' RepeatableRead keeps rows read in the transaction from changing until commit; each
            ' restoreTable statement is attached to this transaction through cmd.Transaction.
            transcation = db2.con.BeginTransaction(IsolationLevel.RepeatableRead)
            Try
                ' All eleven tables share one transaction, so a failure in any of them undoes the
                ' deletes and inserts already done for the others.
                restoreTable(db, db2, transcation, "AddressT", "AddressID")
                restoreTable(db, db2, transcation, "ConsigneeT", "ConsigneeID")
                restoreTable(db, db2, transcation, "DetailT", "DetailID")
                restoreTable(db, db2, transcation, "ErrorLogT", "ErrorLogID")
                restoreTable(db, db2, transcation, "ItemT", "ItemID")
                restoreTable(db, db2, transcation, "MappingBodyT", "MappingBodyID")
                restoreTable(db, db2, transcation, "MappingHeaderT", "MappingHeaderID")
                restoreTable(db, db2, transcation, "PackageT", "PackageID")
                restoreTable(db, db2, transcation, "ScanLogT", "ScanLogID")
                restoreTable(db, db2, transcation, "SendLogT", "SendLogID")
                restoreTable(db, db2, transcation, "ShipmentT", "ShipmentID")
                transcation.Commit()

                MessageBox.Show($"Database Reload Completed")
            Catch ex As Exception
                ' After rollback the Throw skips the drop below, so the _TMP database remains
                ' until the next reload drops it at its start; the outer Catch then shows the
                ' failure message.
                transcation.Rollback()
                WriteErrorLog("frmBackupReload", "BackupButton_Click", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), USERID, strMsg)
                Throw
            Finally

            End Try
            ' Drop after a successful commit; errors are ignored so a leftover database does not
            ' turn a completed reload into a reported failure.
            Try
                strSQL = "Drop database " & strDBName & "_TMP"
                db.cDB.Execute(strSQL)
            Catch ex As Exception

            End Try

        Catch ex As Exception
            MessageBox.Show($"Database Reload Failed: {ex.Message}")
            Call WriteErrorLog("frmBackupReload", "ReloadButton_Click", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), USERID, strMsg, db2)
            Exit Sub
        Finally
            If (Not db Is Nothing) Then
                db.Disconnect()
            End If
            db = Nothing
            If (Not db2 Is Nothing) Then
                db2.Disconnect()
            End If
            db2 = Nothing
            GbProgress.Visible = False
            reload_me()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected log rows in a transaction and removes the backup files only after
    ''' commit, so a failed database delete leaves every file in place.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim Item As ListViewItem
        Dim items As ListView.SelectedListViewItemCollection = BackupLogListView.SelectedItems
        Dim blnRetCode As Boolean = False
        Dim strSQL As String = ""
        Dim strMessageBox As String = ""
        Dim strErrMsg As String = ""
        Dim strMsg As String = ""
        Dim db2 As YSHIPDB
        Dim transcation As SqlClient.SqlTransaction = Nothing
        Dim intAnswer As Integer
        Dim strBackupFilePath As String = ""
        Dim strBackupFileLogPath As String = ""
        Dim lstDeletePaths As New List(Of String)

        db2 = New YSHIPDB(False)
        Try
            blnRetCode = db2.ConnectLocalDB
            If blnRetCode = False Then
                MessageBox.Show("DB connection had failed.")
                reload_me()
                Exit Sub
            End If
            transcation = db2.con.BeginTransaction(IsolationLevel.RepeatableRead)
            If BackupLogListView.SelectedIndices.Count = 0 Then
                MessageBox.Show("Please select at least one of backup logs.")
                reload_me()
                Exit Sub
            End If
            intAnswer = MessageBox.Show("Are you sure to delete the selected backup log?", "Warning", MessageBoxButtons.YesNoCancel)
            ' MessageBox.Show returns a DialogResult, compared here as an integer;
            ' MsgBoxResult.Cancel and DialogResult.Cancel share the value 2, so Cancel or No
            ' aborts and only Yes continues.
            If intAnswer = MsgBoxResult.Cancel Or intAnswer = DialogResult.No Then
                reload_me()
                Exit Sub
            End If
            For Each Item In items
                ' Rows are matched by file name from the list, so every BackupLogT row with that
                ' name is removed; quotes are doubled for the SQL literal.
                strSQL = "DELETE FROM BackupLogT WHERE FileNameCH='" & Item.SubItems(1).Text.Trim().Replace("'", "''") & "'"
                db2.cmd.CommandText = strSQL
                db2.cmd.Transaction = transcation
                db2.cmd.ExecuteNonQuery()

                ' Rebuilds the folder-plus-name path that BackupButton_Click moved the file to,
                ' from the folder and file name columns.
                strBackupFilePath = Item.SubItems(3).Text.Trim() & "\" & Item.SubItems(1).Text.Trim()
                lstDeletePaths.Add(strBackupFilePath)
            Next
            transcation.Commit()
            ' Cleared after commit so that an error during file deletion does not make the Catch
            ' roll back a committed transaction.
            transcation = Nothing
            For Each strBackupFilePath In lstDeletePaths
                ' A sibling file with ".log" appended to the backup name is removed too, when
                ' present.
                strBackupFileLogPath = strBackupFilePath & ".log"
                If File.Exists(strBackupFilePath) Then
                    My.Computer.FileSystem.DeleteFile(strBackupFilePath)
                End If

                If File.Exists(strBackupFileLogPath) Then
                    My.Computer.FileSystem.DeleteFile(strBackupFileLogPath)
                End If
            Next
        Catch ex As Exception
            If transcation IsNot Nothing Then
                transcation.Rollback()
            End If
            MessageBox.Show("Database Backup File Deletion Failed")
            Call WriteErrorLog("frmBackupReload", "DeleteButton_Click", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), USERID, strMsg, db2)
        Finally
            If (Not db2 Is Nothing) Then
                db2.Disconnect()
            End If
            db2 = Nothing
            reload_me()
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the whole form: the controls are copied to an array first so they can be disposed
    ''' after Clear without iterating the live collection. InitializeComponent creates fresh
    ''' designer controls, and because it assigns the WithEvents fields, the Handles bindings attach
    ''' to the new controls; Load then refills the list.
    ''' </summary>
    Private Sub reload_me()

        Dim oldControls(Controls.Count - 1) As Control
        Controls.CopyTo(oldControls, 0)
        Controls.Clear()
        For Each ctl As Control In oldControls
            ctl.Dispose()
        Next
        InitializeComponent()
        frmBackupReload_Load(Me, Nothing)

    End Sub
    ''' <summary>
    ''' Closing raises FormClosing, which brings the menu back.
    ''' </summary>
    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies one table from the _TMP database into the live one using db2's transaction: identity
    ''' insert on, read the backup's highest ID through db, delete live rows, insert the backup
    ''' rows, identity insert off, then reseed. Any error is logged and rethrown so
    ''' ReloadButton_Click rolls everything back.
    ''' </summary>
    Private Sub restoreTable(objDB As YSHIPDB, objDB2 As YSHIPDB, transcation As SqlClient.SqlTransaction, strTableName As String, strColName As String)
        Dim intIDENTITY As Integer = 0
        Dim strSQL As String = ""
        Dim rs As ADODB.Recordset = Nothing
        Dim strCol As String = ""
        Try
            ' SQL Server requires an explicit column list when inserting into an identity column;
            ' a table with no case in getCols gets an empty list, which makes the INSERT fail and
            ' triggers the rollback.
            strCol = getCols(strTableName)
            ' SQL Server allows IDENTITY_INSERT ON for only one table per session at a time, which
            ' is why it is turned OFF at the end before the next table.
            strSQL = "SET IDENTITY_INSERT " & strTableName & " ON "
            objDB2.cmd.CommandText = strSQL
            objDB2.cmd.Transaction = transcation
            objDB2.cmd.ExecuteNonQuery()

            ' The MAX is read through the ADODB connection, outside db2's transaction, from the
            ' temp copy via a three-part name.
            strSQL = "SELECT MAX(" & strColName & ")  as MaxIdentity From " & DBCONN.DBNAME & "_TMP.dbo." & strTableName & " "
            ' Stays 0 unless the recordset returns a row; that value becomes the reseed target
            ' below.
            intIDENTITY = 0
            If DBCONN.gADOMakeRecordset(objDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        intIDENTITY = CInt(gCheckNullNumeric(.Fields("MaxIdentity")))
                    End If
                    .Close()
                End With
            End If

            strSQL = "Delete From " & strTableName & ""
            ' AddressT rows referenced by ShipperT are kept, since ShipperT is not among the
            ' reloaded tables.
            If strTableName = "AddressT" Then
                strSQL = strSQL & " Where AddressID NOT IN ( SELECT AddressID From ShipperT )"
            End If
            objDB2.cmd.CommandText = strSQL
            objDB2.cmd.Transaction = transcation
            objDB2.cmd.ExecuteNonQuery()

            strSQL = "Insert into " & strTableName & " (" & strCol & ") select " & strCol & " from " & DBCONN.DBNAME & "_TMP.dbo." & strTableName & ""
            ' Addresses that the backup's ShipperT references are skipped, so only non-shipper
            ' addresses come from the backup.
            If strTableName = "AddressT" Then
                strSQL = strSQL & " Where AddressID NOT IN ( SELECT AddressID from " & DBCONN.DBNAME & "_TMP.dbo.ShipperT )"
            End If
            objDB2.cmd.CommandText = strSQL
            objDB2.cmd.Transaction = transcation
            objDB2.cmd.ExecuteNonQuery()

            strSQL = "SET IDENTITY_INSERT " & strTableName & " OFF"
            objDB2.cmd.CommandText = strSQL
            objDB2.cmd.Transaction = transcation
            objDB2.cmd.ExecuteNonQuery()

            ' Sets the counter to the backup's highest ID, so with a MAX of 250 the next new row
            ' gets 251, then raises it to the highest ID in the table if kept rows go higher.
            strSQL = "DBCC CHECKIDENT (" & strTableName & ", RESEED, " & intIDENTITY & ") DBCC CHECKIDENT (" & strTableName & ", RESEED)"
            objDB2.cmd.CommandText = strSQL
            objDB2.cmd.Transaction = transcation
            objDB2.cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Logs through objDB2 and rethrows so the caller's Catch rolls back the shared
            ' transaction.
            WriteErrorLog("frmBackupReload", "restoreTable", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), USERID, ex.Message, objDB2)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns a bracketed, comma-separated column list per table; any unlisted name returns "".
    ''' The same list names both the insert target and the select source, so the live table and its
    ''' _TMP copy must both have every listed column.
    ''' </summary>
    Public Function getCols(strTabeleName As String) As String
        Dim cols As String = ""
        Select Case strTabeleName
            Case "AddressT"
                cols = cols & "[AddressID],[PostalNumberCH],[AttentionCH],[Address1CH],[Address2CH],[Address3CH],[Address4CH],[TelephoneCH],[FaxCH],"
                cols = cols & "[MobileCH],[EMailCH],[HomepageCH],[CountryCH],[CreatorNameCH],[CreatedDT],[DeletionTimeCH],[LogNameCH]"
            Case "ConsigneeT"
                cols = cols & "[ConsigneeID],[AddressID],[ShipperID],[ConsigneeNameCH],[ConsigneeKanaNameCH],[LanguageTypeCH],[EmailTypeCH],"
                cols = cols & "[CreatorNameCH],[CreatedDT],[DeletionTimeCH],[LogNameCH]"
            Case "DetailT"
                cols = cols & "[DetailID],[ShipmentID],[PackageID],[DetailLineIN],[ItemCH],[ItemNameCH],[CountryOfOriginCH],[QuantityShippedIN],"
                cols = cols & "[UnitOfMeasureCH],[UnitPriceFL],[HSCodeCH],[LogNameCH]"
            Case "ErrorLogT"
                cols = cols & "[ErrorLogID],[ErrorTimeCH],[ModuleNameCH],[ProcedureNameCH],[ErrorNumberIN],[ErrorDescriptionCH],[ErrorSourceCH],"
                cols = cols & "[LogNameCH]"
            Case "ItemT"
                cols = cols & "[ItemID],[ItemCH],[ShipperID],[ItemNameCH],[GrossWeightFL],[WeightUnitCH],[OriginOfCountryCH],[UnitPriceFL],"
                cols = cols & "[ItemCurrencyCH],[UnitOfMeasureCH],[CreatorNameCH],[CreatedDT],[DeletionTimeCH],[LogNameCH]"
            Case "MappingBodyT"
                cols = cols & "[MappingBodyID],[MappingHeaderID],[DetailColLineIN],[StructureKE1ID],[ImportOrder],[SeparatorCH],[FixedValueVC],[CreatorNameCH],"
                cols = cols & "[CreatedDT],[DeletionTimeCH],[LogNameCH]"
            Case "MappingHeaderT"
                cols = cols & "[MappingHeaderID],[MappingHeaderCH],[MappingHeaderNameCH],[BranchID],[CategoryCH],[FileTypeCH],[ProvinceCH],"
                cols = cols & "[DataStartLineIN],[CreatorNameCH],[CreatedDT],[DeletionTimeCH],[LogNameCH]"
            Case "PackageT"
                cols = cols & "[PackageID],[ShipmentID],[PackageNumberCH],[TrackingNumberCH],[TakkyubinNumberCH],[DetailLineIN],[GrossWeightFL],"
                cols = cols & "[VolumeWeightFL],[HeightFL],[LengthFL],[WidthFL],[LengthUnitCH],[FreightChargeFL],[SurchargeFL],[HandlingChargeFL],"
                cols = cols & "[CODHandlingFL],[CODHandlingJPFL],[KDCReceivingTimeCH],[DestinationChargeFL],[DestinationChargeJPFL],[DeliveryDateCH],"
                cols = cols & "[LogNameCH]"
            Case "ScanLogT"
                cols = cols & "[ScanLogID],[PackageID],[ScanTimeCH],[ClientNameCH],[LogNameCH]"
            Case "SendLogT"
                cols = cols & "[SendLogID],[PackageID],[SendTimeCH],[ClientNameCH],[LogNameCH]"
            Case "ShipmentT"
                cols = cols & "[ShipmentID],[ShipmentCH],[ReferenceNumberCH],[ShipDateCH],[BranchID],[ShipperID],[MiscShipperID],[ShipperCH],[MiscShipperCH],"
                cols = cols & "[ShipperNameCH],[ShipperAddress1CH],[ShipperAddress2CH],[ShipperAddress3CH],[ShipperAddress4CH],[ShipperPhoneCH],"
                cols = cols & "[ShipperPostalCodeCH],[ShipperEmailCH],[ShipmentTypeCH],[HandlingTypeCH],[DestinationCountryCH],[DestinationOfficeCH],"
                cols = cols & "[ConsigneeNameCH],[ConsigneeKanaNameCH],[ConsigneeAddress1CH],[ConsigneeAddress2CH],[ConsigneeAddress3CH],[ConsigneeAddress4CH],"
                cols = cols & "[ConsigneePhoneCH],[ConsigneePostalCodeCH],[OtherNameCH],[OtherNameAddress1CH],[OtherNameAddress2CH],[OtherNameAddress3CH],"
                cols = cols & "[OtherNameAddress4CH],[OtherNamePhoneCH],[OtherNamePostalCodeCH],[BillToNameCH],[BillToAddress1CH],[BillToAddress2CH],"
                cols = cols & "[BillToAddress3CH],[BillToAddress4CH],[BillToPhoneCH],[BillToPostalCodeCH],[HAWBID],[InvoiceCurrencyCH],[FreightCurrencyCH],"
                cols = cols & "[IExchangeRateFL],[FExchangeRateFL],[WeightUnitCH],[DutyFL],[PrepaidDutyFL],[InsuranceFL],[PickupFL],[OtherChargeFL],"
                cols = cols & "[CustomsClearanceDateCH],[PaymentTermCH],[AdvanceNoticeCH],[ConsigneeEmailCH],[Email1CH],[Email2CH],[NotifyTypeCH],"
                cols = cols & "[DeliveryDateCH],[DeliveryTimeCH],[YtcSortCodeCH],[SpecialInformationCH],[Remarks1CH],[Remarks2CH],[CoolTypeCH],"
                cols = cols & "[KT_LabelTypeCH],[KT_ServiceTypeCH],[ServiceCH],[DutyJPFL],[InvoiceNumberSHPCH],[InvoiceNumberJPNCH],[ClosedTimeCH],"
                cols = cols & "[Filler1CH],[Filler2CH],[Filler3CH],[Filler4CH],[Filler5CH],[LogNameCH]"
            Case Else

        End Select
        Return cols
    End Function
    ''' <summary>
    ''' Backup and restore paths come from this PC's startup folder, while the server reads and
    ''' writes them, so they only match when DB_SERVER is exactly "localhost"; any other value
    ''' closes the form.
    ''' </summary>
    Private Sub frmBackupReload_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim mDBServer = comFun.GetConfigValue("db", "DB_SERVER", "value")
        If mDBServer <> "localhost" Then
            MessageBox.Show($"Please use this function from database PC on Multi Account mode.")
            ' Mono raises Shown inside Show, while the menu that opened this screen is still closing;
            ' closing afterwards lets FormClosing show a new menu.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End If

    End Sub
End Class
