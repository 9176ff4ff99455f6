' Exports a caller-supplied string grid to a timestamped CSV, TSV or Excel file in a folder the
' user picks. Before showing the form, the caller must fill sData and set strPageName. strPageName
' picks the file-name prefix, the column headers and whether error messages are output. The folder
' comes from the config key folder/export_folder/value: Load pre-fills it and OK saves it back. OK
' opens the local database, deletes any file with the same name, and hands off to
' comFun.CreateExcel or comFun.CreateCSV. The connection is passed only to WriteErrorLog here, and
' Finally always disconnects it.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports Rennono.clsSystemYSHIP
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports YSHIPDB_Common.DBCONN
Imports YSHIPDB_Common.SystemStrings
Imports YSHIPDB_Common.ErrorMessages
Imports YSHIPDB_Common.DBAccess
Imports YSHIPDB_Common.YSHIPDB

Public Class frmOutputTypeSelect
    Dim comFun As New clsCommonFuntions
    ''' <summary>
    ''' Grid of rows to export, filled by the calling form. It is passed untouched to CreateExcel or
    ''' CreateCSV.
    ''' </summary>
    Public sData(,) As String
    ''' <summary>
    ''' Must equal one of the five literals tested in OKButton_Click; any other value leaves the
    ''' file name and headers empty.
    ''' </summary>
    Public strPageName As String
    ''' <summary>
    ''' Read once when the form is built and recorded as the user field of every error log entry
    ''' written here.
    ''' </summary>
    Dim USERID As String = WSIDCH

    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        Me.Close()
    End Sub

    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        'フォルダパスの初期値
        Dim setFolderPath As String = comFun.GetConfigValue("folder", "export_folder", "value")
        Dim selectFilePath As String = ""

        FolderBrowserDialog1.ShowNewFolderButton = True

        ' With no saved folder, the default is an Export subfolder beside the executable. For
        ' example, C:\App\Rennono.exe becomes C:\App\ plus Export\, giving C:\App\Export\.
        If setFolderPath = "" Then
            selectFilePath = System.Reflection.Assembly.GetExecutingAssembly().Location
            setFolderPath = selectFilePath.Replace(System.IO.Path.GetFileName(selectFilePath), "") & "Export\"
        End If

        FolderBrowserDialog1.SelectedPath = setFolderPath

        'ダイアログを表示する
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then
            ' Cancelling keeps whatever path was already in LocationTextBox.
            Exit Sub
        End If

        '選択されたフォルダ名を表示する
        LocationTextBox.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Nothing is written until a folder is set, either by Load from config or by SelectButton.
        If LocationTextBox.Text = "" Then
            MessageBox.Show("Please select an output location.")
            Exit Sub
        End If

        Dim seflag As Boolean
        Dim bOutErrMsg As Boolean

        Dim strFileName As String = ""
        Dim strFileType As String = ""
        Dim strSeparator As String = ""

        ' The extension chosen here also selects the writer at the xls test further down; csv and
        ' tsv both go through CreateCSV.
        If CSVRadioButton.Checked = True Then
            strFileType = "csv"
        ElseIf TSVRadioButton.Checked = True Then
            strFileType = "tsv"
        ElseIf ExcelRadioButton.Checked = True Then
            strFileType = "xls"
        End If

        Dim YSHIPDB As New YSHIPDB_Common.YSHIPDB(True)

        seflag = False
        Dim strHeader As String = ""
        Dim strOutputMessage As String = ""
        bOutErrMsg = True

        Dim strFromDate As String = ""
        Dim strToDate As String = ""
        Dim strShipperCD As String = ""
        Dim strJpName As String = ""

        Dim strHeaderExcel As String = ""
        Dim strHeaderCSV As String = ""
        Dim strHeaderTSV As String = ""

        ' Only the Report branch fills the title, the shipper code and the From/To dates from
        ' frmReport's pickers, and only it turns on error-message output. The other branches pass
        ' these to the writer as empty strings with the flag False.
        If strPageName = "Report" Then
            strJpName = "Shipping Order"
            strShipperCD = ShipperCode
            strFromDate = frmReport.dtpFrom.Text
            strToDate = frmReport.dtpTo.Text
            ' The timestamp gives one name per second; a second export within the same second
            ' reuses the name, and the older file is deleted below.
            strFileName = LocationTextBox.Text & "\ShippingData_" & Now.ToString("yyyyMMdd-HHmmss") & "." & strFileType
            bOutErrMsg = True

            strHeaderExcel = "SHIPMENT ID,REFERENCE NO.,SHIPPING DATE,SHIPPER CODE,SHIPMENT DIV,HANDLING TYPE," _
                & "SHIP TO NAME,SHIP TO KATAKANA,SHIP TO ADDRESS1,SHIP TO ADDRESS2,SHIP TO ADDRESS3,SHIP TO ADDRESS4," _
                & "SHIP TO PHONE,SHIP TO POSTAL CODE,PCS," _
                & "GWT,VWT,WT UNIT,CURRENCY,PAY TERM,ADVANCED NOTICE,SHIP TO E-MAIL,ADVANCED TYPE,E.D.T,REMARK1,REMARK2,TRACKING NO.," _
                & "PACKAGE ID,GROSS WEIGHT,VOLUME WEIGHT,ITEM TOTAL,HANDLING CHARGE,INVOICE TOTAL," _
                & "FREIGHT CHARGE,PRINT STATUS,TRANSMIT STATUS,ITEM CODE,ITEM NAME,ORIGIN,QUANTITY,UNIT MEASURE,ITEM VALUE,EXTENDED VALUE"
            ' The Report CSV header matches the Excel one and its names are not quoted. The other
            ' pages quote each header name.
            strHeaderCSV = "SHIPMENT ID,REFERENCE NO.,SHIPPING DATE,SHIPPER CODE,SHIPMENT DIV,HANDLING TYPE," _
                & "SHIP TO NAME,SHIP TO KATAKANA,SHIP TO ADDRESS1,SHIP TO ADDRESS2,SHIP TO ADDRESS3,SHIP TO ADDRESS4," _
                & "SHIP TO PHONE,SHIP TO POSTAL CODE,PCS," _
                & "GWT,VWT,WT UNIT,CURRENCY,PAY TERM,ADVANCED NOTICE,SHIP TO E-MAIL,ADVANCED TYPE,E.D.T,REMARK1,REMARK2,TRACKING NO.," _
                & "PACKAGE ID,GROSS WEIGHT,VOLUME WEIGHT,ITEM TOTAL,HANDLING CHARGE,INVOICE TOTAL," _
                & "FREIGHT CHARGE,PRINT STATUS,TRANSMIT STATUS,ITEM CODE,ITEM NAME,ORIGIN,QUANTITY,UNIT MEASURE,ITEM VALUE,EXTENDED VALUE"
            strHeaderTSV = "SHIPMENT ID" & vbTab & "REFERENCE NO." & vbTab & "SHIPPING DATE" & vbTab & "SHIPPER CODE" & vbTab & "SHIPMENT DIV" & vbTab & "HANDLING TYPE" & vbTab _
                & "SHIP TO NAME" & vbTab & "SHIP TO KATAKANA" & vbTab & "SHIP TO ADDRESS1" & vbTab & "SHIP TO ADDRESS2" & vbTab & "SHIP TO ADDRESS3" & vbTab & "SHIP TO ADDRESS4" & vbTab _
                & "SHIP TO PHONE" & vbTab & "SHIP TO POSTAL CODE" & vbTab & "PCS" & vbTab _
                & "GWT" & vbTab & "VWT" & vbTab & "WT UNIT" & vbTab & "CURRENCY" & vbTab & "PAY TERM" & vbTab & "ADVANCED NOTICE" & vbTab & "SHIP TO E-MAIL" & vbTab & "ADVANCED TYPE" & vbTab & "E.D.T" & vbTab & "REMARK1" & vbTab & "REMARK2" & vbTab & "TRACKING NO." & vbTab _
                & "PACKAGE ID" & vbTab & "GROSS WEIGHT" & vbTab & "VOLUME WEIGHT" & vbTab & "ITEM TOTAL" & vbTab & "HANDLING CHARGE" & vbTab & "INVOICE TOTAL" & vbTab _
                & "FREIGHT CHARGE" & vbTab & "PRINT STATUS" & vbTab & "TRANSMIT STATUS" & vbTab & "ITEM CODE" & vbTab & "ITEM NAME" & vbTab & "ORIGIN" & vbTab & "QUANTITY" & vbTab & "UNIT MEASURE" & vbTab & "ITEM VALUE" & vbTab & "EXTENDED VALUE"

        ElseIf strPageName = "Import Result" Then
            strFileName = LocationTextBox.Text & "\DataErrorList_" & Now.ToString("yyyyMMdd-HHmmss") & "." & strFileType
            bOutErrMsg = False

            strHeaderExcel = "Reference No.,Error Item,Error Message"
            ' Doubled quotes produce literal quote marks, so the file line reads "Reference
            ' No.","Error Item","Error Message". The Excel header stays a plain comma list for
            ' every format because it is passed only to CreateExcel.
            strHeaderCSV = """Reference No."",""Error Item"",""Error Message"""
            strHeaderTSV = """Reference No.""" & vbTab & """Error Item""" & vbTab & """Error Message"""
        ElseIf strPageName = "ItemMaster" Then

            strFileName = LocationTextBox.Text & "\ItemList_" & Now.ToString("yyyyMMdd-HHmmss") & "." & strFileType
            bOutErrMsg = False

            strHeaderExcel = "ITEM CODE,ITEM NAME,ORIGIN,ITEM VALUE,UNIT MEASURE,CURRENCY,WT UNIT,GROSS WEIGHT,SHIPPER CODE,SHIPPER Name"
            strHeaderCSV = """ITEM CODE"",""ITEM NAME"",""ORIGIN"",""ITEM VALUE"",""UNIT MEASURE"",""CURRENCY"",""WT UNIT"",""GROSS WEIGHT"",""SHIPPER CODE"",""SHIPPER NAME"""
            strHeaderTSV = """ITEM CODE""" & vbTab & """ITEM NAME""" & vbTab & """ORIGIN""" & vbTab & """ITEM VALUE""" & vbTab & """UNIT MEASURE""" & vbTab & """CURRENCY""" & vbTab & """WT UNIT""" & vbTab & """GROSS WEIGHT""" & vbTab & """SHIPPER CODE""" & vbTab & """SHIPPER NAME"""

        ElseIf strPageName = "ConsigneeMaster" Then

            strFileName = LocationTextBox.Text & "\ConsigneeList_" & Now.ToString("yyyyMMdd-HHmmss") & "." & strFileType
            bOutErrMsg = False

            strHeaderExcel = "NAME,PHONE,COUNTRY,ADDRESS1,ADDRESS2,ADDRESS3,ADDRESS4,POSTAL CODE,E-MAIL,E-MAIL TYPE,LANGUAGE,KATAKANA"
            strHeaderCSV = """NAME"",""PHONE"",""COUNTRY"",""ADDRESS1"",""ADDRESS2"",""ADDRESS3"",""ADDRESS4"",""POSTAL CODE"",""E-MAIL"",""E-MAIL TYPE"",""LANGUAGE"",""KATAKANA"""
            strHeaderTSV = """NAME""" & vbTab & """PHONE""" & vbTab & """COUNTRY""" & vbTab & """ADDRESS1""" & vbTab & """ADDRESS2""" & vbTab & """ADDRESS3""" & vbTab & """ADDRESS4""" & vbTab & """POSTAL CODE""" & vbTab & """E-MAIL""" & vbTab & """E-MAIL TYPE""" & vbTab & """LANGUAGE""" & vbTab & """KATAKANA"""

        ElseIf strPageName = "Mapping" Then
            strFileName = LocationTextBox.Text & "\PatternList_" & Now.ToString("yyyyMMdd-HHmmss") & "." & strFileType
            bOutErrMsg = False


            strHeaderExcel = "FileType,DataStartLineIN,DetailColLineIN,StructureKE1ID,ImportOrder,SeparatorCH,FixedValueVC"
            strHeaderCSV = """FileType"",""DataStartLineIN"",""DetailColLineIN"",""StructureKE1ID"",""ImportOrder"",""SeparatorCH"",""FixedValueVC"""
            strHeaderTSV = """FileType""" & vbTab & """DataStartLineIN""" & vbTab & """DetailColLineIN""" & vbTab & """StructureKE1ID""" & vbTab & """ImportOrder""" & vbTab & """SeparatorCH""" & vbTab & """FixedValueVC"""
        End If

        Try
            ' If the connection fails, Exit Sub still runs Finally, so Disconnect is called.
            ' Me.Close is skipped, so the dialog stays open for a retry.
            seflag = YSHIPDB.ConnectLocalDB()
            If seflag = False Then
                MessageBox.Show("DB connection had failed.")
                Exit Sub
            End If

            'ファイルが存在している場合は一度、削除する
            If File.Exists(strFileName) Then
                File.Delete(strFileName)
            End If

            If strFileType = "xls" Then
                ' A False result shows and logs strOutputMessage, which the writer fills by
                ' reference. Execution then carries on to save the folder and close the form.
                seflag = comFun.CreateExcel(strJpName, strShipperCD, strFromDate, strToDate, sData, strHeaderExcel, strFileName, strOutputMessage, bOutErrMsg)
                If seflag = False Then
                    MessageBox.Show(strOutputMessage)
                    Call WriteErrorLog("frmOutputTypeSelect", "OKButton_Click", 1, gCheckNull(strOutputMessage), "", USERID, "", YSHIPDB)
                End If
            Else
                ' The separator and header are chosen together so that the header's delimiters
                ' match the data rows that CreateCSV joins with strSeparator.
                If strFileType = "csv" Then
                    strSeparator = ","
                    strHeader = strHeaderCSV
                ElseIf strFileType = "tsv" Then
                    strSeparator = vbTab
                    strHeader = strHeaderTSV
                End If

                seflag = comFun.CreateCSV(strJpName, strShipperCD, strFromDate, strToDate, sData, strHeader, strFileName, strSeparator, strOutputMessage, bOutErrMsg)
                If seflag = False Then
                    MessageBox.Show(strOutputMessage)
                    Call WriteErrorLog("frmOutputTypeSelect", "OKButton_Click", 1, gCheckNull(strOutputMessage), "", USERID, "", YSHIPDB)
                End If
            End If

            '処理が終了したらフォルダパスを保存
            comFun.SetConfigValue("folder", "export_folder", "value", LocationTextBox.Text)

        Catch ex As Exception
            ' Any exception from connecting, deleting or writing lands here. The raw message is
            ' passed through gCheckSQL before it is logged.
            MessageBox.Show("System Error")

            Call WriteErrorLog("frmOutputTypeSelect", "OKButton_Click", 1, gCheckSQL(ex.Message), "", USERID, "", YSHIPDB)
        Finally
            ' Runs on every path out of the Try, including the early exit after a failed
            ' connection.
            If Not YSHIPDB Is Nothing Then

                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try

        ' Reached after success, after a reported failure and after an exception, but not after
        ' the connection-failure exit.
        Me.Close()
    End Sub

    Private Sub frmOutputTypeSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The dialog takes its icon from the main menu form.
        Icon = frmMenu.Icon

        Dim strExportPath As String = comFun.GetConfigValue("folder", "export_folder", "value")

        ' An empty config value leaves the box blank, so OK refuses to export until a folder is
        ' chosen.
        If Not strExportPath = "" Then
            LocationTextBox.Text = strExportPath
        End If
    End Sub
End Class
