Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.Extractor
Imports NPOI.SS.Formula.Functions

Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

#Region "Declare"

    ''' <summary>
    ''' Deletes this workstation's rows (matched on LogNameCH) from the named table; when strRefNo
    ''' is given, only rows that also match the reference number and ship date are deleted.
    ''' </summary>
    Public Sub DeleteTmpTable(ByVal strTableName As String, ByVal strWSIDCH As String, Optional ByVal strRefNo As String = "", Optional ByVal strShippingDate As String = "")
        Dim blnConn As Boolean = False
        Dim conntemp As YSHIPDB_Common.YSHIPDB = Nothing
        Dim strSQLtmp As String = ""
        Dim errorRes As String = ""
        Dim strErr As String = ""
        Try
            conntemp = New YSHIPDB_Common.YSHIPDB(True)
            blnConn = conntemp.ConnectLocalDB
            ' A failed connection only shows a message and returns without throwing, so callers
            ' cannot tell it from success.
            If blnConn = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            strSQLtmp = "DELETE FROM " & strTableName & " WHERE LogNameCH = ^^" & strWSIDCH & "^^"
            strSQLtmp = YSHIPDB_Common.DBCONN.gCheckSQL(strSQLtmp)
            ' The reference-number statement replaces the workstation-only one rather than adding
            ' to it, and strShippingDate is compared even when it is left empty.
            If strRefNo <> "" Then
                strSQLtmp = "DELETE FROM " & strTableName & " WHERE ReferenceNumberCH = ^^" & strRefNo & "^^ AND LogNameCH = ^^" & strWSIDCH & "^^ AND ShipDateCH = ^^" & strShippingDate & "^^"
                strSQLtmp = YSHIPDB_Common.DBCONN.gCheckSQL(strSQLtmp)
            End If
            ' DbExecute reports failure through its return value and puts the error text into
            ' strErr instead of throwing.
            blnConn = conntemp.DbExecute(strSQLtmp, strErr)
            If blnConn = False Then
                MsgBox("Insert SQL had failed : " & strErr)
                basStandard.WriteErrorLog("frmImportData", "DeleteTmpTable", 1, YSHIPDB_Common.DBCONN.gCheckNull(strErr), "ADODB", clsSystemYSHIP.WSIDCH, errorRes, conntemp)
                ' Clearing conntemp here makes the Finally block skip a second Disconnect.
                conntemp.Disconnect()
                conntemp = Nothing
                Exit Sub
            End If
        Catch ex As Exception

            basStandard.WriteErrorLog("frmImportData", "DeleteTmpTable", 0, YSHIPDB_Common.DBCONN.gCheckNull(ex.Message), YSHIPDB_Common.DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, errorRes, conntemp)
            ' The rethrown exception carries only the message, so the original stack trace
            ' survives only in the error log.
            Throw New Exception(ex.Message)

        Finally
            If conntemp IsNot Nothing Then
                conntemp.Disconnect()
            End If
            conntemp = Nothing

        End Try

    End Sub

#End Region

End Class
