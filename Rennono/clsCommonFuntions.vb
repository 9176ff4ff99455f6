' Shared helpers for Windows Forms code: they export a two-dimensional string table to a Shift-JIS
' delimited text file or an .xls workbook, import one sheet of a workbook into a DataTable,
' convert and check date strings whose layout is given by a y/M/d pattern, and read and write
' attributes in the XML config file. Both exports cap their row count with the
' max_count/search_result/value entry fetched through GetConfigValue, so that entry must hold a
' whole number or the export fails. isValidDate and convertDateString both go through the private
' getDbDate, which rebuilds a supported input as a year/month/day string. The class also fills and
' reads KeyValuePair combo boxes, queries local database tables over ADODB for shipper ids and
' shipper-matched languages, fetches tracking numbers from a web service, and measures or slices
' text by Shift-JIS byte counts. Most failures are passed to WriteErrorLog with this workstation's
' id.
Option Strict Off
Option Explicit On
Imports Rennono.basStandard
Imports TRKAPI_Common
Imports YSHIPDB_Common

''' <summary>
''' The class keeps no fields of its own, so each call depends only on its arguments, the config
''' file, the databases and the shared clsSystemYSHIP and DBCONN members it reads.
''' </summary>
Public Class clsCommonFuntions

    ''' <summary>
    ''' Make Text to Upper
    ''' </summary>
    ''' <param name="txt"></param>
    ''' <returns>Textbox</returns>
    ''' <remarks></remarks>
    Public Function SetCharacterUpper(ByVal txt As TextBox) As TextBox
        txt.CharacterCasing = CharacterCasing.Upper
        txt.CharacterCasing = CharacterCasing.Normal
        ' The caller gets back the same TextBox object it passed in.
        Return txt
    End Function

    Public Function IsLetterOrNumber(strText As String) As Boolean
        ' Only ASCII letters and digits are accepted, and the + needs at least one character, so
        ' "" gives False; "AB12" passes, while "AB-12" or a full-width letter fails. Regex.IsMatch
        ' throws ArgumentNullException for Nothing.
        Return System.Text.RegularExpressions.Regex.IsMatch(strText, "^[A-Za-z0-9]+$")
    End Function
    ''' <summary>
    ''' 　　※【5.授受（渡し）荷物】で出力時はヘッダに追加する
    ''' 　　TITLE: 授受（渡し）荷物管理
    ''' 　　SHIPPER: XXXX
    ''' 　　FROM: 2014/01/01
    ''' 　　TO: 2014/01/02
    ''' </summary>
    ''' <param name="strTittle"></param>
    ''' <param name="strShipper"></param>
    ''' <param name="strFrom"></param>
    ''' <param name="strTo"></param>
    ''' <param name="sData"></param>
    ''' <param name="sHeader"></param>
    ''' <param name="sFileName"></param>
    ''' <param name="sSeparator"></param>
    ''' <param name="sErrMsg"></param>
    ''' <param name="blnHeader"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateCSV(ByVal strTittle As String, ByVal strShipper As String, ByVal strFrom As String, _
                              ByVal strTo As String, ByVal sData As String(,), ByVal sHeader As String, _
                              ByVal sFileName As String, ByVal sSeparator As String, ByRef sErrMsg As String, _
                              Optional blnHeader As Boolean = True) As Boolean

        ' The writer is declared outside the Try so the Finally block can close it even when a
        ' later step throws.
        Dim sw As System.IO.StreamWriter = Nothing
        Dim strLine As String = ""
        Dim strAllData As String = ""
        Dim maxrow, maxcol As Integer
        Dim iRow, iCol As Integer
        Dim intMaxCount As Long = 0
        ' A missing table, or one with zero rows, is reported through sErrMsg and False before any
        ' file is created.
        If sData Is Nothing Then
            sErrMsg = "Data Not Found"
            Return False
        End If
        If sData.GetLength(0) = 0 Then
            sErrMsg = "Data Not Found"
            Return False
        End If
        Try
            ' The second argument False truncates any existing file, and every character is
            ' written in Shift-JIS.
            sw = New System.IO.StreamWriter(sFileName, False, _
                                    System.Text.Encoding.GetEncoding("SJIS"))

            strAllData = String.Empty
            intMaxCount = 0
            ' maxrow = 行数　
            ' maxcol = 列数　
            maxrow = sData.GetLength(0)
            ' maxcol is the second dimension; a table with rows but no columns still writes one
            ' empty line per row.
            maxcol = sData.GetLength(1)
            ' The cap comes from the config entry shaped as a max_count section holding a
            ' search_result element with a value attribute; an empty or non-numeric value makes
            ' Long.Parse throw, and the Catch turns that into False with the parse message.
            intMaxCount = Long.Parse(Me.GetConfigValue("max_count", "search_result", "value"))
            ' Excess rows are dropped after warning the user: 1200 rows with a cap of 1000 writes
            ' only the first 1000. The file is still written and True is returned.
            If maxrow > intMaxCount Then
                MessageBox.Show("Search results exceeds[Max count: " + intMaxCount.ToString() + " counts].")
                maxrow = intMaxCount
            End If
            strLine = ""
            ' With blnHeader the file starts with four labelled lines and a blank line, so the
            ' column header is the sixth line; without it the column header is the first line.
            If blnHeader Then
                strAllData += "TITLE:" + strTittle + vbCrLf
                strAllData += "SHIPPER:" + strShipper + vbCrLf
                strAllData += "FROM:" + strFrom + vbCrLf
                strAllData += "TO:" + strTo + vbCrLf
                strAllData += vbCrLf
            End If
            ' sHeader is written exactly as given, with no quoting, so the caller has to join the
            ' column names with the same separator already.
            strAllData += sHeader + vbCrLf
            ' 一行ずつCSVファイルに書き込む（１～n行目）
            For iRow = 0 To maxrow - 1
                strLine = ""
                ' 一セル（１行分）ずつの文字列を作成する
                For iCol = 0 To maxcol - 1
                    ' The separator goes before every cell except the first, so a row of n cells
                    ' has n-1 separators and no trailing one.
                    If iCol > 0 Then
                        strLine += sSeparator
                    End If
                    ' With a comma separator, each cell is trimmed, wrapped in double quotes and
                    ' has inner quotes doubled, so the cell a"b becomes "a""b".
                    If sSeparator = "," Then
                        strLine = strLine & """" & Replace(Trim(sData(iRow, iCol)), """", """""") & """"
                    Else
                        ' Any other separator, such as a tab, writes the trimmed value bare, with
                        ' no quoting or escaping.
                        strLine = strLine & "" & Trim(sData(iRow, iCol)) & ""
                    End If
                Next
                ' Every row, including the last, ends with CRLF.
                strAllData += strLine + vbCrLf
            Next
            ' The whole file is built as one string in memory and written with a single call, so
            ' no row text reaches the file if formatting throws partway through.
            sw.Write(strAllData)
            sw.Close()
        Catch ex As Exception
            sErrMsg = ex.Message
            ' The error is logged with the class and method name and this workstation's id before
            ' False is returned.
            Call WriteErrorLog("clsCommonFunctions", "CreateCSV", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
            Return False
        Finally
            ' Close runs here even after the explicit Close above; a StreamWriter accepts a second
            ' Close without error.
            If sw IsNot Nothing Then sw.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' 　　※【5.授受（渡し）荷物】で出力時はヘッダに追加する
    ''' 　　TITLE: 授受（渡し）荷物管理
    ''' 　　SHIPPER: XXXX
    ''' 　　FROM: 2014/01/01
    ''' 　　TO: 2014/01/02
    ''' </summary>
    ''' <param name="strTittle"></param>
    ''' <param name="strShipper"></param>
    ''' <param name="strFrom"></param>
    ''' <param name="strTo"></param>
    ''' <param name="sData"></param>
    ''' <param name="strHeader"></param>
    ''' <param name="sFileName"></param>
    ''' <param name="sErrMsg"></param>
    ''' <param name="blnHeader"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateExcel(ByVal strTittle As String, ByVal strShipper As String, ByVal strFrom As String, _
                              ByVal strTo As String, ByVal sData As String(,), ByVal strHeader As String, _
                              ByVal sFileName As String, ByRef sErrMsg As String, Optional blnHeader As Boolean = True) As Boolean
        ' sErrMsg is cleared first, so after a True result it is always empty.
        sErrMsg = ""
        If sData Is Nothing Then
            sErrMsg = "Data Not Found"
            Return False
        End If
        If sData.GetLength(0) = 0 Then
            sErrMsg = "Data Not Found"
            Return False
        End If
        Try
            Dim intlastRow, intLastColumn As Integer
            ' HSSFWorkbook writes the binary .xls format, which allows at most 65,536 rows per
            ' sheet, title and header rows included.
            Dim workbook As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim headerRow As NPOI.SS.UserModel.IRow
            Dim sheet As NPOI.SS.UserModel.ISheet = workbook.CreateSheet("Sheet1")
            Dim headerCell As NPOI.SS.UserModel.ICell
            Dim intMaxCount As Long = 0
            intlastRow = sData.GetLength(0)
            intLastColumn = sData.GetLength(1)
            ' Column names are split on every comma with no quote handling, so a name containing a
            ' comma becomes two header cells. The header may hold more or fewer names than the
            ' data has columns.
            Dim astrHeaderNames As String() = strHeader.Split(","c)
            Dim intHeaderindex = 0
            ' This is the same row cap as in CreateCSV, read from the same config entry.
            intMaxCount = Long.Parse(Me.GetConfigValue("max_count", "search_result", "value"))
            If intlastRow > intMaxCount Then
                MessageBox.Show("Search results exceeds[Max count: " + intMaxCount.ToString() + " counts].")
                intlastRow = intMaxCount
            End If
            ''Header
            If blnHeader Then
                ''Title
                headerRow = sheet.CreateRow(0)
                headerCell = headerRow.CreateCell(0)
                headerCell.SetCellValue("TITLE:" + strTittle)
                ''Shipper
                headerRow = sheet.CreateRow(1)
                headerCell = headerRow.CreateCell(0)
                headerCell.SetCellValue("SHIPPER:" + strShipper)
                ''From
                headerRow = sheet.CreateRow(2)
                headerCell = headerRow.CreateCell(0)
                headerCell.SetCellValue("FROM:" + strFrom)
                ''To
                headerRow = sheet.CreateRow(3)
                headerCell = headerRow.CreateCell(0)
                headerCell.SetCellValue("TO:" + strTo)
                ' Row 4 is left empty and the column header goes on row 5 (zero-based), matching
                ' the blank line in the CSV layout; without blnHeader the header is row 0.
                intHeaderindex = 5
            End If
            ''Header column
            headerRow = sheet.CreateRow(intHeaderindex)
            For column As Integer = 0 To astrHeaderNames.Length - 1
                headerCell = headerRow.CreateCell(column)
                headerCell.SetCellValue(astrHeaderNames(column))
            Next

            For row As Integer = 0 To intlastRow - 1
                ' Data starts on the row after the column header: with the title block, data row 0
                ' lands on sheet row 6; without it, on sheet row 1.
                headerRow = sheet.CreateRow(row + (intHeaderindex + 1))
                For column As Integer = 0 To intLastColumn - 1
                    headerCell = headerRow.CreateCell(column)
                    ' Only sData's own column count drives this loop, independent of how many
                    ' header names were split above.
                    headerCell.SetCellValue(DBCONN.gCheckNull(sData(row, column)))
                Next
            Next
            ' 出力ストリームを生成
            Using excelFileStream = New IO.FileStream(sFileName, IO.FileMode.Create, IO.FileAccess.Write)
                ' 書き込み
                workbook.Write(excelFileStream)
            End Using
        Catch ex As Exception
            sErrMsg = ex.Message
            Call WriteErrorLog("clsCommonFunctions", "CreateExcel", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
            Return False
        End Try
        ' True is returned only after the workbook has been written and the Using block has closed
        ' the stream.
        Return True
    End Function

    ''' <summary>
    ''' Reads one sheet (1 = the first) of an .xls or .xlsx file into a table of strings, header row
    ''' included. Each cell holds its displayed text (a date in the workstation's date format), and a
    ''' missing cell gives "".
    ''' </summary>
    Public Function ReadExcel(ByVal strPath As String, ByVal intSheet As Integer) As DataTable
        ' Columns are added on demand, named "0", "1" and so on, as wider rows are met, so the
        ' table ends with as many columns as the widest row.
        Dim dt As New DataTable
        Using fs As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
            ' WorkbookFactory inspects the stream and builds the .xls or .xlsx model to match; the
            ' file stays open for the whole read inside the Using block.
            Dim workbook As NPOI.SS.UserModel.IWorkbook = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
            ' intSheet counts from 1, so 1 maps to NPOI's index 0. A number outside the sheet
            ' range makes GetSheetAt throw to the caller, because this method has no Catch.
            Dim sheet As NPOI.SS.UserModel.ISheet = workbook.GetSheetAt(intSheet - 1)
            Dim formatter As New NPOI.SS.UserModel.DataFormatter()
            ' With the evaluator, formula cells are formatted from their computed result rather
            ' than from the formula text.
            Dim evaluator As NPOI.SS.UserModel.IFormulaEvaluator = workbook.GetCreationHelper().CreateFormulaEvaluator()
            ' LastRowNum is the zero-based index of the last row, so the loop is inclusive. A
            ' missing row in between still adds an all-empty DataRow, which keeps sheet row r at
            ' table row r.
            For r As Integer = 0 To sheet.LastRowNum
                Dim row As NPOI.SS.UserModel.IRow = sheet.GetRow(r)
                ' LastCellNum is one past the last cell index and is -1 for a row with no cells,
                ' which Math.Max turns into 0; a missing row also counts as 0 cells.
                Dim intCells As Integer = If(row Is Nothing, 0, Math.Max(0, CInt(row.LastCellNum)))
                While dt.Columns.Count < intCells
                    dt.Columns.Add(CStr(dt.Columns.Count))
                End While
                Dim newRow As DataRow = dt.NewRow()
                For c As Integer = 0 To dt.Columns.Count - 1
                    ' Cells beyond this row's width are treated as missing, which also keeps
                    ' row.GetCell from being called when the row itself is Nothing.
                    Dim cell As NPOI.SS.UserModel.ICell = If(c < intCells, row.GetCell(c), Nothing)
                    If cell Is Nothing Then
                        newRow(c) = ""
                    ElseIf cell.CellType = NPOI.SS.UserModel.CellType.Numeric AndAlso NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(cell) AndAlso clsSystemYSHIP.DateFormat <> "" Then
                        ' A date cell reads as the workstation's date format, which the import checks expect.
                        newRow(c) = cell.DateCellValue.ToString(clsSystemYSHIP.DateFormat, Globalization.CultureInfo.InvariantCulture)
                    Else
                        ' Everything else gets DataFormatter's displayed text, including date
                        ' cells when no workstation date format is set.
                        newRow(c) = formatter.FormatCellValue(cell, evaluator)
                    End If
                Next
                dt.Rows.Add(newRow)
            Next
        End Using
        ' Rows read before a wider row have no value in its extra columns.
        For Each dr As DataRow In dt.Rows
            For c As Integer = 0 To dt.Columns.Count - 1
                If IsDBNull(dr(c)) Then dr(c) = ""
            Next
        Next
        Return dt
    End Function

    Public Function isValidDate(ByVal sDate As String, ByVal sDateFormat As String) As Boolean
        Try
            ' The text must be exactly as long as the pattern, so with yyyyMMdd a seven-character
            ' input fails before any parsing.
            If sDate.Length <> sDateFormat.Length Then
                Return False
            End If
            ' getDbDate rebuilds the value as year/month/day from the positions of y, M and d in
            ' the pattern, and returns "" for a pattern it cannot use, which IsDate then rejects.
            Dim cvdate As String = getDbDate(sDate, sDateFormat)
            ' IsDate checks the calendar too, so day 31 in a 30-day month, or month 13, fails
            ' here.
            If Not IsDate(cvdate) Then
                Return False
            End If
        Catch ex As Exception
            Call WriteErrorLog("clsCommonFunctions", "isValidDate", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Convert data from string format to otherr string format
    ''' </summary>
    ''' <param name="sDate"></param>
    ''' <param name="sDateFormatOrg"></param>
    ''' <param name="sDateFormaNew"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function convertDateString(ByVal sDate As String, ByVal sDateFormatOrg As String, ByVal sDateFormaNew As String) As String
        ' An empty input returns "" without logging; in Visual Basic Nothing also compares equal
        ' to String.Empty and takes this path.
        If sDate = String.Empty Then Return ""
        Dim rDate As String = ""
        Try
            ' The text is first normalised to year/month/day by getDbDate, then parsed and
            ' re-formatted with sDateFormaNew as a .NET custom format string.
            Dim s As String = getDbDate(DBCONN.gCheckNull(sDate), sDateFormatOrg)
            ' DateTime.Parse uses the current culture. Any parse or format failure ends in the
            ' Catch and gives "", including an unusable source pattern that makes getDbDate return
            ' "".
            Dim cvDate As DateTime = DateTime.Parse(s)
            rDate = cvDate.ToString(sDateFormaNew)
        Catch ex As Exception
            Return ""
        End Try
        Return rDate
    End Function
    ''' <summary>
    ''' Convert data from string format to YYYY/MM/DD string format
    ''' </summary>
    ''' <param name="sDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDbDate(ByVal sDate As String, ByVal sDateFormat As String) As String
        Dim dbDate As String = ""
        Try
            Dim posY As Integer
            Dim posM As Integer
            Dim posD As Integer

            ' Each part's position is the first y, m or d in the pattern, lowercase tried before
            ' uppercase. For yyyy/MM/dd that gives 0, 5 and 8, and the same offsets are read from
            ' sDate, so input and pattern must line up character for character.
            posY = sDateFormat.IndexOf("y")
            If posY = -1 Then posY = sDateFormat.IndexOf("Y")
            ' A pattern lacking any one of the three letters gives "" at once.
            If posY = -1 Then Return ""
            posM = sDateFormat.IndexOf("m")
            If posM = -1 Then posM = sDateFormat.IndexOf("M")
            If posM = -1 Then Return ""
            posD = sDateFormat.IndexOf("d")
            If posD = -1 Then posD = sDateFormat.IndexOf("D")
            If posD = -1 Then Return ""
            ' With four year digits the parts are copied as they are; the pattern ddMMyyyy reads
            ' the day at 0, the month at 2 and the year at 4.
            If sDateFormat.IndexOf("yyyy") >= 0 Then
                dbDate = sDate.Substring(posY, 4) + "/" + sDate.Substring(posM, 2) + "/" + sDate.Substring(posD, 2)
            ElseIf sDateFormat.IndexOf("yy") >= 0 Then
                Dim nYY As Integer = Convert.ToInt32(sDate.Substring(posY, 2))
                Dim rdbYear As Integer = 2000 + nYY
                dbDate = rdbYear.ToString() + "/" + sDate.Substring(posM, 2) + "/" + sDate.Substring(posD, 2)
            End If
        Catch ex As Exception
            ' A too-short input makes Substring throw, and a non-numeric two-digit year makes
            ' Convert.ToInt32 throw; both are logged and give "".
            Call WriteErrorLog("clsCommonFunctions", "getDbDate", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
            Return ""
        End Try
        ' A pattern with a single y, holding neither yyyy nor yy, leaves the result as "".
        Return dbDate
    End Function
    ''' <summary>
    ''' Convert DateTime datatype to string
    ''' </summary>
    ''' <param name="sDateTime"></param>
    ''' <param name="sDateFormat"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function convertDateTime(ByVal sDateTime As String, ByVal sDateFormat As String) As String
        Dim rDate As String = ""
        Dim cvDate As DateTime
        Try
            ' Parse follows the current culture, so the input has to be in a form that culture
            ' reads.
            cvDate = DateTime.Parse(sDateTime)
            ' The time is always appended as 24-hour HH:mm:ss, so the format yyyy/MM/dd gives a
            ' 19-character result. A parse failure leaves "" and nothing is logged.
            rDate = cvDate.ToString(sDateFormat + " HH:mm:ss")
        Catch ex As Exception
        End Try
        Return rDate
    End Function
    ''' <summary>
    ''' Read a value from the config file
    ''' </summary>
    ''' <param name="strSectionName"></param>
    ''' <param name="strKeyName"></param>
    ''' <param name="strItemName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetConfigValue(ByVal strSectionName As String, ByVal strKeyName As String, ByVal strItemName As String) As String
        ' The file is reloaded from disk on every call, so a value saved by SetConfigValue is seen
        ' by the next read.
        Dim doc As New System.Xml.XmlDocument()
        Dim strResult As String = ""
        ' A missing file shows a message and gives an empty result.
        If System.IO.File.Exists(RENNONO_CONFIG) = False Then
            MsgBox("File doesn't exit.")
            Return strResult
        End If
        doc.Load(RENNONO_CONFIG)
        'root要素を取得する
        Dim root As System.Xml.XmlNode = doc.DocumentElement
        'parent要素を検索する
        Dim parent As System.Xml.XmlNode = root.SelectSingleNode(strSectionName)
        ' A missing section gives an empty result; a missing attribute throws a
        ' NullReferenceException.
        If parent Is Nothing Then Return strResult
        ' SelectNodes finds every direct child of the section with the key name. When several
        ' match, the loop keeps the attribute of the last one; when none match, the result stays
        ' "".
        Dim children As System.Xml.XmlNodeList = parent.SelectNodes(strKeyName)
        For Each child As System.Xml.XmlNode In children
            strResult = child.Attributes.GetNamedItem(strItemName).Value
        Next
        Return strResult
    End Function
    ''' <summary>
    ''' Write a value to the config file
    ''' </summary>
    ''' <param name="strSectionName"></param>
    ''' <param name="strKeyName"></param>
    ''' <param name="strItemName"></param>
    ''' <param name="strSetValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetConfigValue(ByVal strSectionName As String, ByVal strKeyName As String, ByVal strItemName As String, ByVal strSetValue As String) As String
        Dim doc As New System.Xml.XmlDocument()
        Dim strResult As String = ""
        If System.IO.File.Exists(RENNONO_CONFIG) = False Then
            MsgBox("File doesn't exit.")
        End If
        doc.Load(RENNONO_CONFIG)
        'root要素を取得する
        Dim root As System.Xml.XmlNode = doc.DocumentElement
        'parent要素を検索する
        Dim parent As System.Xml.XmlNode = root.SelectSingleNode(strSectionName)
        ' Every child of the section with the key name gets the attribute set, so duplicate keys
        ' all receive the same value. With no matching key nothing changes, but the file is still
        ' saved.
        Dim children As System.Xml.XmlNodeList = parent.SelectNodes(strKeyName)
        For Each child As System.Xml.XmlNode In children
            ' The attribute must already exist on each matching node; SetConfigValue2 is the
            ' variant that creates a missing key element.
            child.Attributes.GetNamedItem(strItemName).Value = strSetValue
        Next
        ' The whole document is written back over RENNONO_CONFIG, not just the changed attribute.
        doc.Save(RENNONO_CONFIG)
        ' The return value is always an empty string, so it carries no success flag.
        Return strResult
    End Function
    ''' <summary>
    ''' This works like SetConfigValue, except that a section with no element of the key name gets
    ''' one appended before saving.
    ''' </summary>
    Public Function SetConfigValue2(ByVal strSectionName As String, ByVal strKeyName As String, ByVal strItemName As String, ByVal strSetValue As String) As String
        Dim doc As New System.Xml.XmlDocument()
        Dim strResult As String = ""
        If System.IO.File.Exists(RENNONO_CONFIG) = False Then
            MsgBox("File doesn't exit.")
        End If
        doc.Load(RENNONO_CONFIG)
        'root要素を取得する
        Dim root As System.Xml.XmlNode = doc.DocumentElement
        'parent要素を検索する
        Dim parent As System.Xml.XmlNode = root.SelectSingleNode(strSectionName)
        Dim children As System.Xml.XmlNodeList = parent.SelectNodes(strKeyName)
        ' The appended element stores the value in an attribute named "value", whatever
        ' strItemName is, so GetConfigValue finds it only when called with that item name.
        If children.Count = 0 Then
            Dim newElem As System.Xml.XmlElement = doc.CreateElement(strKeyName)
            newElem.SetAttribute("value", strSetValue)
            parent.AppendChild(newElem)
        End If
        For Each child As System.Xml.XmlNode In children
            child.Attributes.GetNamedItem(strItemName).Value = strSetValue
        Next
        doc.Save(RENNONO_CONFIG)
        Return strResult
    End Function
    ''' <summary>
    ''' Dropdownlist seleted
    ''' </summary>
    ''' <param name="objCombobox">Dropdown list</param>
    ''' <param name="strSetValue">Code</param>
    ''' <remarks></remarks>
    Public Sub SetComboxByValue(ByRef objCombobox As ComboBox, ByVal strSetValue As String)
        ' index tracks the position alongside the For Each, so SelectedIndex can be set to the
        ' first item whose key matches.
        Dim index As Integer = 0
        Dim valuePair As KeyValuePair(Of String, String)

        ' Every item must be a KeyValuePair(Of String, String); an item of another type makes the
        ' loop's conversion throw InvalidCastException.
        For Each valuePair In objCombobox.Items
            If (valuePair.Key = strSetValue) Then
                objCombobox.SelectedIndex = index
                ' Only the first matching key is selected; when no key matches, the current
                ' selection is left unchanged.
                Return
            End If
            index += 1
        Next
    End Sub
    ''' <summary>
    ''' Get current dropdown list item key
    ''' </summary>
    ''' <param name="objCombobox"></param>
    ''' <returns>Dropdown list key</returns>
    ''' <remarks></remarks>
    Public Function GetComboxValue(ByRef objCombobox As ComboBox) As String
        Dim index As Integer = 0
        Dim valuePair As KeyValuePair(Of String, String)

        ' The list is walked to the selected position. With SelectedIndex -1 or an empty list no
        ' item matches, and the function falls through returning Nothing, the default of a String
        ' function.
        For Each valuePair In objCombobox.Items
            If (index = objCombobox.SelectedIndex) Then
                Return valuePair.Key
            End If
            index += 1
        Next

    End Function
    ''' <summary>
    ''' Get many tracking number by count in the argument.
    ''' </summary>
    ''' <param name="cDB"></param>
    ''' <param name="aIntPackageCount">Package count</param>
    ''' <returns>Tracking Numbers</returns>
    ''' <remarks></remarks>
    Public Function GetTrackingNos(ByVal cDB As ADODB.Connection, ByVal aIntPackageCount As Integer) As String()
        Dim blnError As Boolean = False
        Dim result() As String
        Dim strTrackNumUrl As String = ""


        Dim strData As String = ""
        Dim strSlip As String = ""
        Dim strSQL As String = ""
        Dim rsT As ADODB.Recordset = Nothing
        Dim blnNETError As Boolean = False
        Dim strErrObj As String = ""

        Dim trackings() As String
        ' One slot is made per package; a count of 0 gives an empty array.
        ReDim trackings(aIntPackageCount - 1)
        Dim strDir, strFilename As String
        strDir = Application.StartupPath & "\TMP\"
        ' The response file sits in TMP beside the executable and is named by the current time to
        ' the second.
        strFilename = "TrackingNumberT_" & Now.ToString("yyyyMMddHHmmss") & ".tsv"
        Try
            strTrackNumUrl = System.Configuration.ConfigurationManager.AppSettings("MANAGE_TRK_URL")
            Dim web As New clsExtWebCliet()
            web.PostParam = New System.Collections.Specialized.NameValueCollection()
            web.PostParam("wsid") = clsSystemYSHIP.WSIDCH

            ' The workstation's password is read from WorkStationT by its id, with single quotes
            ' doubled for the SQL literal; if no row is found, the password posted is empty.
            strSQL = "SELECT * From WorkStationT Where WSIDCH ='" & Replace(clsSystemYSHIP.WSIDCH, "'", "''") & "'"
            If DBCONN.gADOMakeRecordset(cDB, rsT, strSQL, False, False) Then
                With rsT
                    If .BOF And .EOF Then
                    Else
                        .MoveFirst()
                        strSlip = DBCONN.gCheckNull(.Fields("PasswordCH"))
                    End If
                    .Close()
                End With
            End If
            web.PostParam("pass") = strSlip
            ' The post carries the workstation id, its password and the package count, and the
            ' response is saved to the temporary file rather than read in memory.
            web.PostParam("pkgs") = aIntPackageCount
            web.DownloadFile(strTrackNumUrl, strDir & strFilename)
            Dim sr As New System.IO.StreamReader(strDir & strFilename, System.Text.Encoding.Default)
            Dim arrData() As String
            Dim intline As Integer = 0
            ' The response must be a single line; a second line is treated as a service error and
            ' thrown before any number is built.
            While sr.Peek() >= 0
                strData = sr.ReadLine()
                ' The line is split on tabs, and its first three fields are used below. An empty
                ' response leaves arrData unset, so the indexing below throws into the Catch.
                arrData = strData.Split(vbTab)
                intline += 1
                If intline > 1 Then
                    sr.Close()
                    Throw New Exception("There is error(s) throgh getting tracking number.")
                End If
            End While
            sr.Close()
            sr = Nothing
            For idx As Integer = 0 To trackings.Length - 1
                ' Every slot is filled by gGetTrackNo from the same three fields.
                trackings(idx) = gGetTrackNo(arrData(0), arrData(1), arrData(2))
            Next
            ' The temporary file is removed only on success; after an error it stays in TMP.
            System.IO.File.Delete(strDir & strFilename)

            result = trackings
        Catch ex As Exception
            blnError = False
            Call WriteErrorLog("clsCommonFunctions", "GetTrackingNos", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
            ' The error is logged and rethrown as a new Exception carrying only the message, so
            ' callers lose the original exception type and stack trace.
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    Public Function GetShipperID(ByVal astrShipperCOde As String) As Long
        Dim result As Long
        Dim strSQL As String = ""
        Dim rsT As ADODB.Recordset = Nothing
        Dim intID As Integer = 0
        Dim strErrObj As String = ""
        Dim strmsg As String = ""
        ' Each call opens its own local database connection, and the Finally disconnects it
        ' whether or not the query succeeds.
        Dim dbYMS As New YSHIPDB_Common.YSHIPDB(True)
        Try
            dbYMS.ConnectLocalDB()
            ' Only shippers whose DeletionTimeCH is empty count, so a deleted shipper code gives
            ' 0; quotes in the code are doubled for the SQL literal.
            strSQL = "Select ShipperID From ShipperT Where ShipperCH = '" & Replace(astrShipperCOde, "'", "''") & "' AND DeletionTimeCH=''"
            If DBCONN.gADOMakeRecordset(dbYMS.cDB, rsT, strSQL, False, False) Then
                With rsT
                    If Not (.BOF And .EOF) Then
                        intID = DBCONN.gCheckNullNumeric(.Fields("ShipperID"))
                    End If
                    .Close()
                End With
            End If
            ' With no matching row the result is 0; the id is held in an Integer before being
            ' widened to Long.
            result = intID
        Catch ex As Exception
            Call WriteErrorLog("clsCommonFunctions", "GetShipperID", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH)
            Throw New Exception(ex.Message)
        Finally
            If dbYMS IsNot Nothing Then dbYMS.Disconnect()
        End Try
        Return result
    End Function
    Public Function LenB(ByVal stTarget As String) As Integer
        ' Bytes are counted as Shift_JIS stores them: half-width characters take one byte and
        ' full-width ones two, so two ASCII letters plus two kanji give 6.
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function
    ''' <summary>
    ''' check language
    ''' </summary>
    ''' <returns>language list</returns>
    ''' <remarks></remarks>
    Public Function CheckLang() As List(Of String)
        Dim resultlst As List(Of String)
        Dim blnDBOpen As Boolean = False
        Dim dbYS As New YSHIPDB_Common.YSHIPDB(True)
        Dim result As New List(Of String)
        Dim rsT As ADODB.Recordset = Nothing, rsT2 As ADODB.Recordset = Nothing
        Dim blnNetError As Boolean = False, strErrorobj As String = ""
        Dim strSQL As String = ""
        Dim intRecordCount As Integer = 0
        Dim blnExist As Boolean = False
        Dim strLangCH, strMatchCodeCH, strShipperCOdeCH As String
        Try
            blnDBOpen = dbYS.ConnectLocalDB()
            If blnDBOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Each LanguageByShipperT row pairs a shipper pattern with a language. The language is
            ' kept when any shipper assigned to this workstation in WSShipperT matches the
            ' pattern.
            strSQL = "SELECT * FROM LanguageByShipperT"

            If DBCONN.gADOMakeRecordset(dbYS.cDB, rsT, strSQL, False, False) Then
                With rsT
                    If .BOF And .EOF Then
                    Else
                        .MoveFirst()
                        Do Until .EOF
                            strShipperCOdeCH = DBCONN.gCheckNull(.Fields("ShipperCH"))
                            strMatchCodeCH = DBCONN.gCheckNull(.Fields("MatchTypeCH"))
                            strLangCH = DBCONN.gCheckNull(.Fields("LanguageCH"))
                            strSQL = "SELECT count(*) as cnt FROM ShipperT shp INNER JOIN WSShipperT ws on shp.ShipperCH = ws.ShipperCH Where ws.WSIDCH='" & Replace(clsSystemYSHIP.WSIDCH, "'", "''") & "' AND shp.ShipperCH "
                            ' MatchTypeCH picks the comparison: 0 exact, 1 contains, 2 ends with,
                            ' 3 starts with. The code AB with type 3 becomes like 'AB%'.
                            Select Case strMatchCodeCH
                                Case "0"
                                    strSQL = strSQL & "= '" & Replace(strShipperCOdeCH, "'", "''") & "'"
                                Case "1"
                                    strSQL = strSQL & "like '%" & Replace(strShipperCOdeCH, "'", "''") & "%'"
                                Case "2"
                                    strSQL = strSQL & "like '%" & Replace(strShipperCOdeCH, "'", "''") & "'"
                                Case "3"
                                    strSQL = strSQL & "like '" & Replace(strShipperCOdeCH, "'", "''") & "%'"
                            End Select
                            ' The count is reset for each pattern, so a row whose count query
                            ' fails cannot reuse the previous row's count.
                            intRecordCount = 0
                            If DBCONN.gADOMakeRecordset(dbYS.cDB, rsT2, strSQL, False, False) Then
                                With rsT2
                                    If .BOF And .EOF Then
                                    Else
                                        intRecordCount = DBCONN.gCheckNullNumeric(.Fields("cnt"))
                                    End If
                                    If intRecordCount > 0 Then
                                        ' The same language can be added more than once when
                                        ' several rows carry it; the list keeps table order and no
                                        ' duplicates are removed.
                                        result.Add(strLangCH)
                                    End If
                                    .Close()
                                End With
                            End If
                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With
            End If
            resultlst = result

        Catch ex As Exception
            ' An error is shown to the user, logged together with the database object, and
            ' rethrown with its message only.
            MsgBox(ex.Message)
            Call WriteErrorLog("clsCommonFunctions", "CheckLang", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, , dbYS)
            Throw New Exception(ex.Message)
        Finally
            ' Disconnect runs on every path, including after the rethrow.
            If dbYS IsNot Nothing Then dbYS.Disconnect()
            dbYS = Nothing
        End Try
        Return resultlst
    End Function
    ''' <summary>
    ''' Check mail address is correct?
    ''' </summary>
    ''' <param name="astrEmailAddress">Mail address</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function MailAddressCheck(ByVal astrEmailAddress As String) As Boolean
        ' An empty address counts as valid, so a blank field passes; Nothing compares equal to ""
        ' and also returns True.
        If astrEmailAddress = "" Then Return True
        Try
            ' MailAddress throws FormatException for text it cannot parse, which becomes False;
            ' the object is built only for that check.
            Dim mMailAddress As New System.Net.Mail.MailAddress(astrEmailAddress)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Length bytes of str's Shift_JIS encoding are taken, starting at the 1-based byte Start; a
    ''' Length of 0 means up to the end.
    ''' </summary>
    Public Function MidB(ByVal str As String, Start As Integer, _
  Optional ByVal Length As Integer = 0) As String

        ' For "ABC" and Start 2, the remaining byte count computed below is 3 - 2 + 1 = 2, so a
        ' Length of 0 or anything above 2 becomes 2.
        If str = "" Then Return ""

        '指定位置以降のバイト数を取得
        Dim ByteLen As Integer = _
            System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str) - Start + 1
        '指定されたバイト数が残りのバイト数と同じか大きい時
        If Length = 0 OrElse Length > ByteLen Then Length = ByteLen
        'データを取得（Shift JISなので1文字1バイトか2バイト）
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")
        ' The byte buffer is exactly Length long; Array.Copy throws if Start is below 1.
        Dim bs As Byte() = CType(System.Array.CreateInstance( _
            GetType(Byte), Length), Byte())
        System.Array.Copy(enc.GetBytes(str), Start - 1, bs, 0, Length)
        ' The decoded slice is measured again in Shift_JIS bytes. The checks below drop its last
        ' character when it ends in a NUL character, or when it measures exactly one byte more
        ' than Length.
        Dim retString As String = enc.GetString(bs)
        '取得した文字列の中に全角文字があるかもしれないので
        '取得した文字列のバイト数を調べる
        Dim lenB_retString As Integer = _
        System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(retString)

        '取得した文字列にNull文字が含まれている時
        If Asc(Right(retString, 1)) = &H0 Then
            '末尾のNullを抜いた文字列を返す
            Return retString.Substring(0, retString.Length - 1)
        ElseIf Length = lenB_retString - 1 Then
            '指定されたバイト数がMidB関数で得たバイト数-1の時（置き換える位置の末尾に全角文字がある時）
            '末尾の余分を抜いた文字列を返す
            Return retString.Substring(0, retString.Length - 1)
        Else
            ' Otherwise the decoded slice is returned whole, with no trimming.
            Return retString
        End If

    End Function

End Class
