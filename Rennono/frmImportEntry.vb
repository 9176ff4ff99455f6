''' <summary>
''' Asks for a pattern name and decides whether saving it may go ahead: btnSave rejects an empty
''' name, looks it up in MappingHeaderT through CheckIsDuplicatededPattern, and asks before
''' overwriting an existing pattern. blnGoBack records whether the form is closing as a return
''' rather than a save, and FormClosing turns that into btnBack's DialogResult. blnCheckFailed is
''' reset on each lookup and tells btnSave that the query failed rather than found nothing. Load
''' sets both buttons to DialogResult None so that only the handlers close the form.
''' </summary>
Public Class frmImportEntry

    ''' <summary>
    ''' Starts True so that closing through the window frame counts as going back; only a save that
    ''' passes its checks leaves it False.
    ''' </summary>
    Dim blnGoBack As Boolean = True

    ''' <summary>
    ''' Set by CheckIsDuplicatededPattern when the lookup could not be completed.
    ''' </summary>
    Dim blnCheckFailed As Boolean = False

    Private Sub frmImportEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnSave.DialogResult = System.Windows.Forms.DialogResult.None
        btnBack.DialogResult = System.Windows.Forms.DialogResult.None

        gAssignTxtBoxToClass(Me)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Cleared first so that a successful save closes as a save; each early exit sets it back
        ' to True before returning.
        blnGoBack = False

        If Me.txtPatternName.Text = String.Empty Then
            MessageBox.Show("INPUT PATTERN is not entered.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnGoBack = True
            Exit Sub
        End If

        Dim blnDuplicated As Boolean = CheckIsDuplicatededPattern(txtPatternName.Text)
        ' This flag must be checked before blnDuplicated, because a failed lookup also returns
        ' False, which would otherwise read as "not duplicated" and close the form as a save.
        If blnCheckFailed = True Then
            Me.txtPatternName.Select()
            blnGoBack = True
            Exit Sub
        End If

        If blnDuplicated = True Then

            Dim res As MsgBoxResult = MsgBox("Patterns are duplicated. Do you want to overwrite?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "")

            If MsgBoxResult.Ok = res Then
                ' Overwrite is signalled by btnSave's DialogResult being Yes; the non-duplicate
                ' close leaves it None.
                btnSave.DialogResult = System.Windows.Forms.DialogResult.Yes
                Me.Close()
            Else
                Me.txtPatternName.Select()
                blnGoBack = True
                Exit Sub
            End If
        Else

            Me.Close()
        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        blnGoBack = True
        Me.Close()
        Exit Sub
    End Sub

    Private Sub frmImportEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If blnGoBack = True Then

            ' Reached on Back and on any save that was aborted, since each of those leaves
            ' blnGoBack True.
            btnBack.DialogResult = System.Windows.Forms.DialogResult.Yes
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the name matches at least one header row. Every failure returns False
    ''' with blnCheckFailed set, so callers must read the flag, and Finally disconnects whenever db
    ''' still exists.
    ''' </summary>
    Function CheckIsDuplicatededPattern(ByVal strPatternName As String) As Boolean

        Dim db As YSHIPDB
        Dim bOpen As Boolean = False
        Dim sMess As String = ""
        Dim data As String(,) = New String(-1, -1) {}
        Dim cntRecCond As Integer = 0
        Dim intReturnCode As Integer = 0
        Dim strReturnMessage As String = ""
        Dim strErrorResult1 As String = ""
        Dim strErrorResult2 As String = ""

        ' Reset here so that a failure from an earlier click does not block a later save.
        blnCheckFailed = False
        db = New YSHIPDB(True)

        Try
            bOpen = db.ConnectLocalDB()
            If bOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnCheckFailed = True
                Return False
            End If

            sMess = "SELECT * FROM MappingHeaderT " & _
            "WHERE MappingHeaderNameCH = "

            sMess = YSHIPDB_Common.DBCONN.gCheckSQL(sMess) & QuoteSqlText(strPatternName)

            data = db.DbSelect(sMess, cntRecCond, intReturnCode, strReturnMessage)

            ' A non-empty message counts as failure. Setting db to Nothing after disconnecting
            ' makes Finally skip a second Disconnect.
            If strReturnMessage <> "" Then
                MsgBox("Select SQL had failed : " & strReturnMessage)
                WriteErrorLog("frmImportEntry", "btnSave_Click", 1, YSHIPDB_Common.DBCONN.gCheckNull(strReturnMessage), "ADODB", clsSystemYSHIP.WSIDCH, strErrorResult1, db)
                db.Disconnect()
                db = Nothing
                blnCheckFailed = True
                Return False
            End If

            ' cntRecCond holds the matched row count; duplicate names in the table still just give
            ' True.
            If cntRecCond > 0 Then
                Return True
            End If

        Catch ex As Exception
            blnCheckFailed = True
            MsgBox(ex.Message)
            WriteErrorLog("frmImportEntry", "btnSave_Click", 0, YSHIPDB_Common.DBCONN.gCheckNull(ex.Message), YSHIPDB_Common.DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorResult2, db)
        Finally
            If db IsNot Nothing Then
                db.Disconnect()
            End If
            db = Nothing
        End Try

        Return False
    End Function

    Private Function QuoteSqlText(ByVal value As String) As String
        ' Same quoting as the import form: the quote character falls back to ' when gCheckSQL
        ' returns empty, and embedded quotes are doubled.
        Dim q As String = YSHIPDB_Common.DBCONN.gCheckSQL("^^")
        If String.IsNullOrEmpty(q) Then q = "'"
        Return q & If(value, String.Empty).Replace(q, q & q) & q
    End Function

End Class
