Imports ADODB
Imports YSHIPDB_Common

''' <summary>
''' Consignee master list. It maintains the records from the menu and works as a picker when opened
''' from shipment entry.
''' </summary>
Public Class frmConsigneeMasterSelect
    '*-------------------------------------------------------------------------------------
    '* $Summary:  List of items on the form
    '*-------------------------------------------------------------------------------------
    Private mDt As DataTable
    ''' <summary>
    ''' Result array of the last query. The grid load and the output both write it.
    ''' </summary>
    Private sData(,) As String
    ''' <summary>
    ''' Number of checked rows. It is kept by CellValueChanged and reset by GetData.
    ''' </summary>
    Private mIncChkCount As Integer
    Private mLang As New List(Of String)
    Private comFunc As New clsCommonFuntions
    Private mblnMenu As Boolean
    Private mGridBatchControl As Boolean = False
    '*-------------------------------------------------------------------------------------
    '* $Summary:  Process before closing the form
    '*-------------------------------------------------------------------------------------
    Private Sub frmConsigneeMasterSelect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '----------------------------------------------------------
        'The end of the form event before exit the form
        '----------------------------------------------------------
        If mblnMenu Then
            ' mblnMenu is set only by the menu link and takes precedence over FormerPage. Back, OK
            ' and the double-click all close the form and end up here.
            frmMenu.Show()
        ElseIf clsSystemYSHIP.FormerPage > 0 And clsSystemYSHIP.FormerPage < 4 Then
            frmShipmentInput.Show()
        Else
            frmMasterMaintenance.Show()
        End If
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  Process on form load
    '*-------------------------------------------------------------------------------------
    Private Sub frmConsigneeMasterSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------------------
        'Display application title bar icon
        '------------------------------------------------------------
        Me.Icon = frmMenu.Icon


        'Disable the maximize button
        Me.MaximizeBox = False

        '-------------------------------------------------------------
        ' Column Header Style
        '-------------------------------------------------------------
        Dim mVsHeaderStyle As New DataGridViewCellStyle
        mVsHeaderStyle.Font = New Font("Arial", 10, FontStyle.Bold)
        dgvResult.ColumnHeadersDefaultCellStyle = mVsHeaderStyle
        dgvResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvResult.ScrollBars = ScrollBars.Both
        dgvResult.AllowUserToAddRows = False

        ' Set data grid columns freze
        dgvResult.Columns(1).Frozen = True
        'Check language
        Dim lang As String
        mLang = comFunc.CheckLang()
        For Each lang In mLang
            If lang = "JPN" Then
                ' Set Japanese IME mode to txtConsigneeName text box
                txtConsigneeName.Tag = "J"
                Exit For
            End If
        Next

        dgvResult.Refresh()
        '-------------------------------------------------------------------------------------------
        ' Get consignee master data
        '-------------------------------------------------------------------------------------------
        GetData()
        '-------------------------------------------------------------------------------------------
        ' Setup Object
        '-------------------------------------------------------------------------------------------
        ControlObjects()

        '-------------------------------------------------------------------------------------------
        ' Assign Disable Color
        '-------------------------------------------------------------------------------------------
        gAssignTxtBoxToClass(Me)

        '------------------------------------------------------
        'In case of called from Shipment input form 
        '------------------------------------------------------
        If clsSystemYSHIP.FormerPage > 0 And clsSystemYSHIP.FormerPage < 4 Then
            lblMenuLink.Visible = False
            btnCheckAll.Visible = False
            btnClearAll.Visible = False
            btnEdit.Visible = False
            btnNew.Visible = False
            btnDelete.Visible = False
            btnImport.Visible = False
            btnOutput.Visible = False

            btnOK.Visible = True
            ' Column 1 is the check box and column 4 is COUNTRY. In picker mode there is nothing
            ' to check, and the list is already limited to the shipper's country.
            dgvResult.Columns(1).Visible = False
            dgvResult.Columns(4).Visible = False
            If Not clsSystemYSHIP.ShipperUseJPN Then
                ' Column 13 is KATAKANA, which is shown only when the shipper uses Japanese.
                dgvResult.Columns(13).Visible = False
            End If
        End If
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  when click rows on grid result
    '*-------------------------------------------------------------------------------------
    Private Sub dgvResult_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseDoubleClick
        '-------------------------------------------------------------------------------------------
        ' Select the row and close when called from Shipment input form
        '-------------------------------------------------------------------------------------------
        If clsSystemYSHIP.FormerPage > 0 And clsSystemYSHIP.FormerPage < 4 Then
            ' A row or column index of -1 means a header was double-clicked, which must not count
            ' as picking a consignee.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                ' The caller of ShowDialog receives OK, and the close event then shows the
                ' shipment input form again.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  Get consignee master data into the grid
    '*-------------------------------------------------------------------------------------
    Private Sub GetData()
        '--------------------------------------------------------------------------------------------------------
        '* $Description: execute a select statement with the condition
        '* $Arguments  : 
        '* $Returns    : 
        '--------------------------------------------------------------------------------------------------------
        Dim lstFLD As New Dictionary(Of String, String)
        Dim commonFnc As New clsCommonFuntions
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim lblnCNX As Boolean = False

        Dim mErrMessage As String = ""
        Dim mErrLog As String = ""
        Dim mRecCount As Integer = 0
        Dim number As String = ""
        Dim I As Integer
        Dim intJPN As Integer = 0
        Dim RS As Recordset = Nothing
        '* Db Open
        Try
            ' The grid is rebuilt with every box unchecked, so the checked count must restart at
            ' zero.
            mIncChkCount = 0
            lblnCNX = objYSHIPDB.ConnectLocalDB()
            '* build the select statement
            Dim stSQL As String = getSQL(True)
            '* select Table
            sData = objYSHIPDB.DbSelect(stSQL, mRecCount, intJPN, mErrMessage)
            ' The grid is cleared before the error test, so a failed query leaves an empty list.
            dgvResult.Rows.Clear()
            ' DbSelect reports failure through mErrMessage; any text in it is treated as an error.
            If mErrMessage <> "" Then
                MessageBox.Show("Database Error")
                basStandard.WriteErrorLog("frmItemMaster", "GetData", 1, DBCONN.gCheckSQL(mErrMessage), "ADODB", clsSystemYSHIP.WSIDCH, mErrLog, objYSHIPDB)
                objYSHIPDB.Disconnect()
                objYSHIPDB = Nothing
                Exit Sub
            End If
            ' txtCount must be filled before ControlObjects runs, because ControlObjects enables
            ' the buttons from this count.
            txtCount.Text = mRecCount
            ControlObjects()
            If mRecCount > 0 Then
                For I = 0 To mRecCount - 1 Step 1
                    ' The row number is zero-padded to five digits, so row index 0 shows "00001".
                    ' From 100000 onwards the text grows to six digits.
                    number = String.Format("{0:00000}", I + 1)

                    ' sData columns 0 to 13 fill grid cells 2 to 15. Cell 0 holds the row number
                    ' and cell 1 starts unchecked.
                    Me.dgvResult.Rows.Add(number, False, Trim(sData(I, 0)), Trim(sData(I, 1)), Trim(sData(I, 2)),
                                          Trim(sData(I, 3)), Trim(sData(I, 4)), Trim(sData(I, 5)), Trim(sData(I, 6)),
                                          Trim(sData(I, 7)), Trim(sData(I, 8)), Trim(sData(I, 9)), Trim(sData(I, 10)),
                                          Trim(sData(I, 11)), Trim(sData(I, 12)), Trim(sData(I, 13)))
                Next
                ' Mono raises CellValueChanged for the unticked boxes Rows.Add fills, so the count restarts here.
                mIncChkCount = 0

                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If
        Catch e As Exception
            Call basStandard.WriteErrorLog("frmConsigneeMasterSelect", "GetData", 1, e.Message, DBCONN.gCheckNull(e.StackTrace), clsSystemYSHIP.WSIDCH)
            ' The original stack trace is written only to the error log; the caller receives a new
            ' exception carrying just the message.
            Throw New Exception(e.Message)
        Finally
            If objYSHIPDB IsNot Nothing Then
                objYSHIPDB.Disconnect()
            End If
        End Try
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  Check All button function
    '*-------------------------------------------------------------------------------------
    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        '------------------------------------------------------------
        'The check all button event to set all checkbox in result 
        'table is checked
        '------------------------------------------------------------
        Dim mRowCnt As Integer = 0
        mGridBatchControl = True
        For Each dataRow As DataGridViewRow In dgvResult.Rows
            ' Setting the cell value raises CellValueChanged, so the checked count and the Edit
            ' and Delete buttons are updated row by row.
            If dataRow.Cells(1).Value <> True Then
                dataRow.Cells(1).Value = True
            End If
            mRowCnt += 1
        Next
        mGridBatchControl = False
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  Clear All button function
    '*-------------------------------------------------------------------------------------
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        '------------------------------------------------------------
        'The clear all button event to uncheck all checkboxs on result
        'table
        '------------------------------------------------------------
        mGridBatchControl = True
        For Each dataRow As DataGridViewRow In dgvResult.Rows
            If dataRow.Cells(1).Value = True Then
                dataRow.Cells(1).Value = False
            End If
        Next
        mGridBatchControl = False
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  to open the Consignee Master Edit form for new creation
    '*-------------------------------------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        '------------------------------------------------------------
        'The new button event to call frmConsigneeMasterEdit to add
        'new row in Consignee master table
        '------------------------------------------------------------
        Dim frmEdit As New frmConsigneeMasterEdit
        Dim DialogResult As Windows.Forms.DialogResult
        frmEdit.mstrEntryMode = "NEW"
        DialogResult = frmEdit.ShowDialog()

        ' The grid is reloaded only on OK. On cancel, the list and its check boxes stay as they
        ' were.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Call GetData()
            frmEdit = Nothing
        End If
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  to open the Consignee Master edit form to edit the consignee master record
    '*-------------------------------------------------------------------------------------
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        '------------------------------------------------------------
        'The edit button event to display the consignee master data that
        'require updating in frmConsigneeMasterEdit form
        '------------------------------------------------------------
        Dim frmEdit As New frmConsigneeMasterEdit
        Dim fncEdit As New clsCommonFuntions
        Dim DialogResult As Windows.Forms.DialogResult
        frmEdit.mstrEntryMode = "EDIT"
        ' Edit is enabled only when exactly one box is checked, so the first checked row found is
        ' that one. Cell 14 is the hidden ConsigneeID column.
        For Each dataRow As DataGridViewRow In dgvResult.Rows
            If dataRow.Cells(1).Value = True Then
                frmEdit.mlngConsigneeID = dataRow.Cells(14).Value
                Exit For
            End If
        Next
        DialogResult = frmEdit.ShowDialog()

        If DialogResult = Windows.Forms.DialogResult.OK Then
            Call GetData()
            frmEdit = Nothing
        End If

    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  to enable or disable the buttons
    '*-------------------------------------------------------------------------------------
    Private Sub ControlObjects()
        '------------------------------------------------------------
        'To control buttons to be active or in-active in base on
        'the result records
        '------------------------------------------------------------
        btnNew.Enabled = True
        btnImport.Enabled = True
        If DBCONN.gCheckNullNumeric(txtCount.Text) > 0 Then
            btnCheckAll.Enabled = True
            btnClearAll.Enabled = True
            btnOutput.Enabled = True
        Else
            btnCheckAll.Enabled = False
            btnClearAll.Enabled = False
            btnOutput.Enabled = False
        End If

        ' Edit and Delete always start disabled after a reload. Only CellValueChanged enables them
        ' again, once boxes are checked.
        btnDelete.Enabled = False
        btnEdit.Enabled = False

    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  To open frmOutputTypeSelect form to output the consignee data
    '*-------------------------------------------------------------------------------------
    Private Sub btnOutPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        '-------------------------------------------------------
        'The output button event to select the consignee data
        'and pass it to frmOutputTypeSelect for output
        '-------------------------------------------------------
        Dim frmOutPut As New frmOutputTypeSelect
        Dim objPortYSHIP As New YSHIPDB(True)
        Dim lblnCNX As Boolean = False
        Dim DialogResult As Windows.Forms.DialogResult
        '* Variables for ADO
        Dim mErrMessage As String = ""
        Dim mErrLog As String = ""
        Dim mRecCount As Integer = 0
        Dim intJPN As Integer = 0
        Dim RS As Recordset = Nothing
        '-------------------------------------------------------
        'Connect database and execute Select statement
        'the data allocated in a two dimension array
        '-------------------------------------------------------
        lblnCNX = objPortYSHIP.ConnectLocalDB()
        '* build the select statement
        Dim stSQL As String = getSQL(False)
        '* select Table
        sData = objPortYSHIP.DbSelect(stSQL, mRecCount, intJPN, mErrMessage)
        If mErrMessage <> "" Then
            MessageBox.Show("Database Error")
            basStandard.WriteErrorLog("frmConsigneeMasterSelect", "btnOutPut_Click", 1, DBCONN.gCheckSQL(mErrMessage), "ADODB", clsSystemYSHIP.WSIDCH, mErrLog, objPortYSHIP)
            objPortYSHIP.Disconnect()
            Exit Sub
        End If
        objPortYSHIP.Disconnect()
        '-------------------------------------------------------
        'Set variables at call  frmOutputTypeSelect form
        '-------------------------------------------------------
        frmOutPut.strPageName = "ConsigneeMaster"
        frmOutPut.sData = sData
        frmOutPut.Label1.Text = "CONSIGNEE DATA"
        '------------------------------------------------------
        'Display Next Form
        '------------------------------------------------------
        DialogResult = frmOutPut.ShowDialog()
        If DialogResult = Windows.Forms.DialogResult.OK Then
            frmOutPut = Nothing
        End If
    End Sub
    '****************************************************************************
    '* Summary: get query
    '* Arguments: 
    '* Return: return a sql statement
    '****************************************************************************
    Private Function getSQL(ByVal ablnType As Boolean) As String
        ' The column order here must match the grid. The 12 data columns become sData(I,0) to
        ' sData(I,11) and fill grid cells 2 to 13 (NAME to KATAKANA). With ablnType True,
        ' ConsigneeID and AddressID follow as sData(I,12) and sData(I,13), landing in the hidden
        ' cells 14 and 15.
        getSQL = " Select "
        ' Convert(nchar(60)) pads the name to a fixed 60 characters, and the address lines are
        ' padded to 35. GetData trims the values again, but the output array is passed on without
        ' trimming.
        getSQL = getSQL & " Convert(nchar(60),rTrim(ConsigneeNameCH))  AS ConsigneeNameCH   "
        getSQL = getSQL & " ,rTrim(adrs.TelephoneCH) AS TelephoneCH  "
        getSQL = getSQL & " ,rTrim(adrs.CountryCH) AS CountryCH  "
        getSQL = getSQL & " ,Convert(nchar(35),rTrim(adrs.Address1CH)) AS Address1CH   "
        getSQL = getSQL & " ,Convert(nchar(35),rTrim(adrs.Address2CH)) AS Address2CH  "
        getSQL = getSQL & " ,Convert(nchar(35),rTrim(adrs.Address3CH)) AS Address3CH  "
        getSQL = getSQL & " ,Convert(nchar(35),rTrim(adrs.Address4CH)) AS Address4CH  "
        getSQL = getSQL & " ,rTrim(adrs.PostalNumberCH) AS PostalNumberCH  "
        getSQL = getSQL & " ,rTrim(adrs.EMailCH) AS EMailCH  "
        getSQL = getSQL & " ,rTrim(cons.EmailTypeCH) AS EmailTypeCH "
        getSQL = getSQL & " ,rTrim(cons.LanguageTypeCH) AS LanguageTypeCH  "
        getSQL = getSQL & " ,Convert(nchar(60),rTrim(cons.ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH  "
        ' Only the grid load passes True. Output passes False, so its array has 12 columns and no
        ' ID columns.
        If ablnType Then
            getSQL = getSQL & " ,cons.[ConsigneeID] "
            getSQL = getSQL & " ,cons.[AddressID]  "
        End If
        getSQL = getSQL & " FROM ConsigneeT cons INNER JOIN AddressT adrs on cons.AddressID = adrs.AddressID "
        getSQL = getSQL & " Where cons.DeletionTimeCH =^^^^ "
        If txtConsigneeName.Text <> "" Then
            ' "^" is removed from the typed text so it cannot form the "^^" marker this statement
            ' puts around its literals before gCheckSQL runs. Single quotes are doubled. The match
            ' is a prefix match: typing "AB" lists only names that begin with "AB".
            getSQL = getSQL & " And cons.ConsigneeNameCH like ^^" & txtConsigneeName.Text.Replace("^", "").Replace("'", "''") & "%^^"
        End If
        If txtConsigneePhone.Text <> "" Then
            getSQL = getSQL & " And adrs.TelephoneCH like ^^" & txtConsigneePhone.Text.Replace("^", "").Replace("'", "''") & "%^^"
        End If
        If clsSystemYSHIP.FormerPage > 0 And clsSystemYSHIP.FormerPage < 4 Then
            If clsSystemYSHIP.ShipperUseJPN Then
                ' In picker mode only consignees in the shipper's language are listed.
                getSQL = getSQL & " And cons.LanguageTypeCH =  ^^JPN^^ "
            Else
                getSQL = getSQL & " And cons.LanguageTypeCH =  ^^ENG^^ "
            End If
            ' The picker lists only consignees whose CountryCH equals the last two characters of
            ' ShipperInfo. For example, if ShipperInfo ends in "XY", only "XY" rows appear.
            ' ShipperInfo must be at least two characters long, or Substring throws.
            getSQL = getSQL & " And adrs.CountryCH = ^^" & clsSystemYSHIP.ShipperInfo.Substring(clsSystemYSHIP.ShipperInfo.Length - 2, 2) & "^^"
        End If
        getSQL = getSQL & "Order By cons.[ConsigneeNameCH], adrs.TelephoneCH"

        getSQL = DBCONN.gCheckSQL(getSQL)

    End Function

    Private Sub dgvResult_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles dgvResult.CurrentCellDirtyStateChanged
        '------------------------------------------------------------
        'Commit the check box edit at once so that CellValueChanged
        'updates the IncChkCount variable
        '------------------------------------------------------------
        If dgvResult.CurrentCellAddress.X = 1 AndAlso dgvResult.IsCurrentCellDirty Then
            ' A check box cell stays dirty until the cell loses focus. Committing here makes
            ' CellValueChanged fire on every click, so the checked count and the buttons follow
            ' each click at once.
            dgvResult.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub dgvResult_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResult.CellValueChanged
        '------------------------------------------------------------
        'Enable or Disable the Edit, Delete button by using IncChkcount 
        'Variable
        '------------------------------------------------------------
        If dgvResult.Rows.Count >= 1 AndAlso e.ColumnIndex = 1 Then
            ' mIncChkCount is a running net count: +1 when a box turns on and -1 when it turns
            ' off. For example, checking rows A and B gives 2 (Edit off, Delete on). Unchecking B
            ' then gives 1 (both on).
            If dgvResult(e.ColumnIndex, e.RowIndex).Value Then
                mIncChkCount += 1
            Else
                mIncChkCount -= 1
            End If
            ' Edit needs exactly one checked row because btnEdit_Click opens only one record.
            ' Delete accepts any number above zero.
            If mIncChkCount = 0 Then
                btnEdit.Enabled = False
                btnDelete.Enabled = False
            ElseIf mIncChkCount = 1 Then
                btnEdit.Enabled = True
                btnDelete.Enabled = True
            ElseIf mIncChkCount > 1 Then
                btnEdit.Enabled = False
                btnDelete.Enabled = True
            End If
        End If

    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        '--------------------------------------------------------------
        'The delete button click to delete Consignee master data
        'from local database
        '--------------------------------------------------------------
        'Check that the user is sure for deleting the checked items.
        '--------------------------------------------------------------
        'If the user clicks the OK Button then
        '   All selected items are deleted from the ConsigneeT table 
        '   and AddressT table
        '   1. If Delete the ConsigneeT table completed successfully, 
        '      then Commit transaction.
        '   2. Reload the grid.
        'Else (user clicks the Cancel Button)
        '   Nothing is changed
        '--------------------------------------------------------------
        Dim result As MsgBoxResult
        result = MsgBox("Are you sure you want to delete the selected line?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "")
        '--------------------------------------------------------------
        'Variables in DataBase Control
        '--------------------------------------------------------------
        Dim objYSHIPDB As YSHIPDB
        Dim RS As Recordset = Nothing

        Dim stSQL As String = ""
        Dim mConsigneeList As String = ""
        Dim mConsigneeIDList As String = ""
        Dim mAddressIDList As String = ""
        Dim lblnTrans As Boolean = False

        objYSHIPDB = New YSHIPDB(True)
        If result = MsgBoxResult.Ok Then
            '--------------------------------------------------------------------------------------------------------------
            '* Search selected row for deleting
            '--------------------------------------------------------------------------------------------------------------
            For Each row As DataGridViewRow In dgvResult.Rows  'loop datagrid rows
                '--------------------------------------------------------------------------------------------------------------
                '* Only row that check column is selected
                '--------------------------------------------------------------------------------------------------------------
                If row.Cells("chkCheck").Value = True Then
                    '----------------------------------------------------------------------------------------------------------
                    '* ConsigneeID values are formatted as ^^value1^^,^^value2^^
                    '----------------------------------------------------------------------------------------------------------
                    mConsigneeIDList = mConsigneeIDList & "^^" & row.Cells("ConsigneeID").Value & "^^,"

                End If
            Next
            '--------------------------------------------------------------------------------------------------------------
            '* The ConsigneeIDList contains the ConsigneeID that's selected in DataGridView
            '--------------------------------------------------------------------------------------------------------------
            If mConsigneeIDList.Length > 0 Then
                ' Drops the trailing comma. For example, IDs 12 and 15 build "^^12^^,^^15^^," and
                ' this becomes "^^12^^,^^15^^".
                mConsigneeIDList = mConsigneeIDList.Substring(0, mConsigneeIDList.Length - 1)
                '----------------------------------------------------------------------------------------------------------
                '* Delete from db 
                '----------------------------------------------------------------------------------------------------------
                Try
                    ' Open DB
                    objYSHIPDB.ConnectLocalDB()
                    'Transaction start
                    objYSHIPDB.cDB.BeginTrans()
                    lblnTrans = True

                    ' AddressT rows are deleted first, while the ConsigneeT rows still exist,
                    ' because the subquery finds the AddressIDs through ConsigneeT. Running the
                    ' ConsigneeT delete first would leave the address rows behind. Both statements
                    ' use the same DeletionTimeCH condition as the list query.
                    stSQL = "Delete from AddressT Where DeletionTimeCH=^^^^ " &
                            "AND AddressID IN (Select AddressID from ConsigneeT " &
                            "Where DeletionTimeCH=^^^^ AND ConsigneeID IN (" & mConsigneeIDList & ") ) "
                    stSQL = DBCONN.gCheckSQL(stSQL)
                    objYSHIPDB.cDB.Execute(stSQL)

                    ' Delete multiple consigneeID
                    stSQL = "Delete from ConsigneeT Where DeletionTimeCH=^^^^ AND ConsigneeID IN (" & mConsigneeIDList & ") "
                    stSQL = DBCONN.gCheckSQL(stSQL)
                    objYSHIPDB.cDB.Execute(stSQL)
                    'if the deleting data to ConsigneeT is successful then commit transaction
                    objYSHIPDB.cDB.CommitTrans()
                    lblnTrans = False
                    ' Reloading clears every check box and resets the checked count, so Edit and
                    ' Delete are disabled again.
                    Me.GetData()
                Catch ex As Exception
                    If lblnTrans Then
                        objYSHIPDB.cDB.RollbackTrans()
                        lblnTrans = False
                    End If
                    Call basStandard.WriteErrorLog("frmConsigneeMasterSelect", "btnDelete_Click", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
                    MsgBox(ex.Message)
                Finally
                    If objYSHIPDB IsNot Nothing Then
                        objYSHIPDB.Disconnect()
                    End If
                    objYSHIPDB = Nothing
                End Try
            End If
        End If
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  to import file data into Local DB
    '*-------------------------------------------------------------------------------------
    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        '--------------------------------------------------------------
        ' Purpose   : The import button click to import Consignee master 
        '             from file to local database
        '--------------------------------------------------------------
        '--------------------------------------------------------------
        ' Procedure : 1. Call File Select form to call the file select 
        '                form and pass the form type and the form result
        '                to frmImportFileSelect .
        '--------------------------------------------------------------
        Dim frmfile As New frmImportFileSelect
        frmfile.mstrType = "CONSIGNEE DATA"
        frmfile.mlngShipperID = 0
        Dim DialogResult As Windows.Forms.DialogResult
        DialogResult = frmfile.ShowDialog()
        If DialogResult = Windows.Forms.DialogResult.OK Then
            frmfile = Nothing
            ' The list is reloaded only when the import form returns OK.
            Me.GetData()
        End If

    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  when click menu link
    '*-------------------------------------------------------------------------------------
    Private Sub lblMenuLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMenuLink.LinkClicked
        '-------------------------------------------------------------------------------------------
        ' Open menu
        '-------------------------------------------------------------------------------------------
        mblnMenu = True
        Me.Close()
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  when the consignee name is changed
    '*-------------------------------------------------------------------------------------
    Private Sub txtConsigneeName_TextChanged(sender As Object, e As EventArgs) Handles txtConsigneeName.TextChanged
        '------------------------------------------------------------
        'Request the consignee information from the local DB and refresh a grid
        '------------------------------------------------------------
        GetData()
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  when the consignee phone is changed
    '*-------------------------------------------------------------------------------------
    Private Sub txtConsigneePhone_TextChanged(sender As Object, e As EventArgs) Handles txtConsigneePhone.TextChanged
        '------------------------------------------------------------
        'Request the consignee information from the local DB and refresh a grid
        '------------------------------------------------------------
        GetData()
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  when the back button is clicked
    '*-------------------------------------------------------------------------------------
    Private Sub btnBack_Click(sender As System.Object, e As System.EventArgs) Handles btnBack.Click
        '------------------------------------------------------------
        'To close form
        '------------------------------------------------------------
        Me.Close()
    End Sub
    '*-------------------------------------------------------------------------------------
    '* $Summary:  When user click OK button
    '*-------------------------------------------------------------------------------------
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        '-----------------------------------------------------------------------------------------
        'Return OK to the shipment input form and close
        '-----------------------------------------------------------------------------------------
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
