''' <summary>
''' A modal picker that lists country codes and descriptions from the local database's CountryT
''' table, narrowed by prefix text typed into the code and name boxes. Load styles the grid and
''' calls GetData, and every text change in either box calls GetData again, which rebuilds the query
''' and refills the grid. Choosing a row by OK, double-click or Enter copies its code into
''' clsOriginObj and closes with DialogResult.OK, so the caller reads clsOriginObj after the form
''' closes; Back closes with Cancel.
''' </summary>
Public Class frmOriginMasterSelect
    'Common data
    Private sData(,) As String
    Public clsOriginObj As New clsOrigin
    Private Sub frmOriginMasterSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = frmMenu.Icon
        gAssignTxtBoxToClass(Me)
        Dim dataGridViewCellStyle1 As New DataGridViewCellStyle
        dataGridViewCellStyle1.Font = New Font("Arial", 10, FontStyle.Bold)
        dgvResult.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1
        dgvResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvResult.ScrollBars = ScrollBars.Both
        dgvResult.AllowUserToAddRows = False

        dgvResult.Refresh()
        GetData()
    End Sub

    Private Sub GetData()
        Dim colData As New Dictionary(Of String, String)
        Dim strSQL As String = ""
        Dim clsComFunc As New clsCommonFuntions
        Dim db As New YSHIPDB_Common.YSHIPDB(True)
        Dim blnRet As Boolean = False
        Dim intRec As Integer = 0
        Dim i As Integer = 0
        Dim intLineNumber As Integer = 0
        Dim stLineNumber As String = ""
        Dim strMsg As String = ""
        Dim strErrMsg As String = ""
        Dim rsList As ADODB.Recordset = Nothing
        Try
            blnRet = db.ConnectLocalDB
            strSQL = " Select rTrim(CountryCode) AS CountryCode , rTrim(Description) AS Description"
            strSQL &= " From CountryT "
            strSQL &= " Where CountryCode <> ^^^^ "
            'Country code
            If txtCountryCode.Text <> "" Then
                ' Typed text becomes a prefix pattern with a trailing %, so "JP" matches every
                ' code starting with JP; when both boxes have text, both filters must match.
                strSQL &= " And CountryCode like ^^" & txtCountryCode.Text & "%^^"
            End If
            'Country name
            If txtCountryName.Text <> "" Then
                strSQL &= " And Description like ^^" & txtCountryName.Text & "%^^"
            End If

            strSQL &= "Order By CountryCode"
            'Make escape sequence
            strSQL = YSHIPDB_Common.DBCONN.gCheckSQL(strSQL)

            sData = db.DbSelect(strSQL, intRec, intLineNumber, strMsg)
            ' The grid is cleared before the error check, so a failed query leaves it empty.
            dgvResult.Rows.Clear()
            If strMsg <> "" Then
                MessageBox.Show("Database Error")
                basStandard.WriteErrorLog("frmItemMaster", "GetData", pErrorLvl.ErrorLvl1, YSHIPDB_Common.DBCONN.gCheckNull(strMsg), "ADODB", _
                    clsSystemYSHIP.WSIDCH, strErrMsg, db)
                db.Disconnect()
                ' Setting db to Nothing makes the Finally block skip a second Disconnect after
                ' this early return.
                db = Nothing
                Return
            End If

            txtCount.Text = intRec
            If intRec > 0 Then
                For i = 0 To intRec - 1
                    ' The displayed line number is 1-based and zero-padded to five digits, so row
                    ' index 0 shows 00001 and index 41 shows 00042.
                    stLineNumber = String.Format("{0:00000}", i + 1)
                    ' Column order is line number, code, description; SelectData reads the code
                    ' from cell 1.
                    dgvResult.Rows.Add(stLineNumber, Trim(sData(i, 0)), Trim(sData(i, 1)))
                Next
                btnOK.Enabled = True
            Else
                ' OK stays disabled when no rows match.
                btnOK.Enabled = False
            End If
        Catch ex As Exception
            ' Any error is rethrown as a plain Exception carrying only the original message.
            Throw New Exception(ex.Message)
        Finally
            ' Disconnects only if the connection opened and db was not already released.
            If blnRet AndAlso db IsNot Nothing Then db.Disconnect()
        End Try
    End Sub

    Private Sub txtCountryName_TextChanged(sender As Object, e As EventArgs) Handles txtCountryName.TextChanged
        GetData()
    End Sub

    Private Sub txtCountryCode_TextChanged(sender As Object, e As EventArgs) Handles txtCountryCode.TextChanged
        GetData()
    End Sub

    Private Sub SelectData()
        clsOriginObj.CountryCode = dgvResult.CurrentRow.Cells(1).Value

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Call SelectData()
    End Sub

    Private Sub dgvResult_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseDoubleClick
        ' A double-click on an empty grid selects nothing.
        If dgvResult.RowCount = 0 Then Return
        Call SelectData()
    End Sub

    Private Sub dgvResult_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvResult.KeyDown
        If e.KeyCode = Keys.Enter AndAlso dgvResult.CurrentRow IsNot Nothing Then
            Call SelectData()
        End If
    End Sub

    Private Sub dgvResult_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResult.CellContentClick

    End Sub
End Class
