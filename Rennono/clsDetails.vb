' Keeps the detail lines of one shipment in a keyed Collection of clsDetail objects, which it can
' fill from DetailT, total, and write back. Save replaces the shipment's stored details: it
' deletes every DetailT row for ShipmentID, then saves each non-deleted member with lines
' renumbered from 1. The ADOConnection setter passes the connection only to members already in the
' list, while Add does not, so the connection should be set after the list is filled.
Imports ADODB
Imports YSHIPDB_Common.DBCONN
Imports Rennono.clsSystemYSHIP

Friend Class clsDetails
    Implements IEnumerable

    '********************************************************************************
    'Summary  : Managing Business Property
    '                                                    2003/04/03
    '********************************************************************************
    '----------------------------------------
    'List
    Private mcolDetails As New Collection

    '----------------------------------------
    'Business Property
    Private mlngShipmentID As Integer
    Private mobjADOConnection As ADODB.Connection
    Private mblnIsSaved As Boolean
    ''' <summary>
    ''' Last key handed out by Add; keys only grow while the list is non-empty, so removing members
    ''' never causes a key to be reused.
    ''' </summary>
    Private mlngLastKey As Integer

    Public WriteOnly Property ADOConnection() As ADODB.Connection
        Set(ByVal Value As ADODB.Connection)
            Dim objDetail As clsDetail

            mobjADOConnection = Value

            'Detail影響
            For Each objDetail In mcolDetails
                ' Members added after this assignment do not receive the connection.
                objDetail.ADOConnection = mobjADOConnection
            Next objDetail
        End Set
    End Property

    Public Property ShipmentID() As Integer
        Get
            ShipmentID = mlngShipmentID
        End Get
        Set(ByVal Value As Integer)
            mlngShipmentID = Value
        End Set
    End Property

    Public Property IsSaved() As Boolean
        Get
            IsSaved = mblnIsSaved
        End Get
        Set(ByVal Value As Boolean)
            mblnIsSaved = Value
        End Set
    End Property

    Public Function Count() As Integer
        ' Includes members flagged Deleted; ActualCount leaves those out.
        Count = mcolDetails.Count
    End Function

    Public Function ActualCount() As Integer
        Dim objDetail As clsDetail
        Dim lngRecCount As Integer

        For Each objDetail In mcolDetails
            If Not objDetail.Deleted Then
                lngRecCount += 1
            End If
        Next objDetail

        ActualCount = lngRecCount

    End Function

    ''' <summary>
    ''' Sums quantity times unit price over non-deleted members, e.g. 3 x 2.5 plus 2 x 10 gives
    ''' 27.5.
    ''' </summary>
    Public Function TotalInvoiceValue() As Double
        Dim dblTotInvoiceValue As Double
        Dim objDetail As clsDetail

        dblTotInvoiceValue = 0
        For Each objDetail In mcolDetails
            If Not objDetail.Deleted Then
                dblTotInvoiceValue = dblTotInvoiceValue + (objDetail.QuantityShipped * objDetail.UnitPrice)
            End If

        Next objDetail

        TotalInvoiceValue = dblTotInvoiceValue
    End Function

    Public Sub Add(ByVal lngDetailID As Integer, ByVal lngShipmentID As Integer, ByVal lngPackageID As Integer, ByVal lngDetailLine As Integer, ByVal strItem As String, ByVal strItemName As String, _
            ByVal strCountryOfOrigin As String, ByVal intQuantityShipped As Short, ByVal strUnitOfMeasure As String, ByVal dblUnitPrice As Double, _
            ByVal strHSCode As String, ByVal strLogName As String)
        Dim objNewMember As clsDetail

        objNewMember = New clsDetail

        With objNewMember
            .DetailID = lngDetailID
            .ShipmentID = lngShipmentID
            .PackageID = lngPackageID
            .DetailLine = lngDetailLine
            .Item = strItem
            .ItemName = strItemName
            .CountryOfOrigin = strCountryOfOrigin
            .QuantityShipped = intQuantityShipped
            .UnitOfMeasure = strUnitOfMeasure
            .UnitPrice = dblUnitPrice
            .HSCode = strHSCode
            .LogName = strLogName
        End With

        ' The key is a running number as a string, restarting from "1" when the list is empty.
        ' RemoveAll removes by position, so it does not depend on the keys.
        If mcolDetails.Count = 0 Then mlngLastKey = 0
        ' Keys run "1","2","3"; after Remove("2") the next Add gives "4", and only an empty list
        ' restarts at "1".
        mlngLastKey += 1
        mcolDetails.Add(objNewMember, CStr(mlngLastKey))
        objNewMember = Nothing
    End Sub

    ''' <summary>
    ''' Appends the shipment's DetailT rows in DetailLineIN order without clearing the list first,
    ''' so calling it twice duplicates the members.
    ''' </summary>
    Public Sub AddAll()
        Dim rsTemp As ADODB.Recordset = Nothing
        Dim strSQL As String

        strSQL = ""
        strSQL = strSQL & "SELECT * "
        strSQL = strSQL & " FROM DetailT"
        strSQL = strSQL & " WHERE ShipmentID = " & mlngShipmentID & " "
        strSQL = strSQL & " ORDER BY DetailLineIN "
        strSQL = gCheckSQL(strSQL)

        If gADOMakeRecordset(mobjADOConnection, rsTemp, strSQL, False, False) Then
            With rsTemp
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    Do While Not .EOF
                        ' Field values are converted implicitly to the parameter types of Add,
                        ' including Short for QuantityShippedIN.
                        Add(.Fields("DetailID").Value, .Fields("ShipmentID").Value, .Fields("PackageID").Value, .Fields("DetailLineIN").Value, .Fields("ItemCH").Value, _
                        .Fields("ItemNameCH").Value, .Fields("CountryOfOriginCH").Value, .Fields("QuantityShippedIN").Value, .Fields("UnitOfMeasureCH").Value, .Fields("UnitPriceFL").Value, _
                        .Fields("HSCodeCH").Value, .Fields("LogNameCH").Value)
                        .MoveNext()
                    Loop
                End If
                .Close()
            End With
            rsTemp = Nothing
        End If
    End Sub

    Public Function Item(ByVal strCount As String) As clsDetail
        ' strCount is the string key from Add, not a position.
        Item = mcolDetails.Item(strCount)
    End Function

    Public Sub Remove(ByVal strCount As String)
        mcolDetails.Remove(strCount)
    End Sub

    ''' <summary>
    ''' Removes from the last position down until the list is empty.
    ''' </summary>
    Public Sub RemoveAll()
        If Count() > 0 Then
            Do While Not Count() = 0
                ' An Integer argument makes Collection remove by 1-based position, so this always
                ' takes the current last member.
                mcolDetails.Remove(Count())
            Loop
        End If
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mcolDetails.GetEnumerator
    End Function

    ''' <summary>
    ''' Replaces the shipment's DetailT rows with the current list. No transaction is opened here,
    ''' so a failure partway leaves the old rows deleted and only some new rows written.
    ''' </summary>
    Public Sub Save()
        Dim objDetail As clsDetail
        Dim sngLineNoIN As Short
        Dim rsTemp As ADODB.Recordset = Nothing
        Dim strSQL As String

        mblnIsSaved = True

        '----------------------------------------

        'Deleted=TrueのDetailは保存しない
        sngLineNoIN = 0
        For Each objDetail In mcolDetails
            If Not objDetail.Deleted Then
                sngLineNoIN = sngLineNoIN + 1
            End If
        Next objDetail

        '----------------------------------------

        strSQL = ""
        strSQL = strSQL & "SELECT DISTINCT ShipmentID "
        strSQL = strSQL & " FROM DetailT "
        strSQL = strSQL & " WHERE ShipmentID = " & mlngShipmentID
        strSQL = gCheckSQL(strSQL)

        ' If the recordset cannot be opened, the delete is skipped but the loop below still saves
        ' every member.
        If gADOMakeRecordset(mobjADOConnection, rsTemp, strSQL, False, False) Then
            With rsTemp
                If Not (.BOF And .EOF) Then
                    strSQL = ""
                    strSQL = strSQL & "DELETE FROM DetailT "
                    strSQL = strSQL & "WHERE ShipmentID = " & mlngShipmentID
                    strSQL = gCheckSQL(strSQL)

                    Try
                        ' Removing all existing rows first means deleted members vanish from the
                        ' table and the others are normally reinserted by clsDetail.Save's INSERT
                        ' branch.
                        .ActiveConnection.Execute(strSQL)
                    Catch ex As Exception
                        mblnIsSaved = False
                        Call WriteErrorLog("clsDetails", "Save", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
                        .Close()
                        Throw New Exception(ex.Message)
                    End Try
                End If
                .Close()
            End With
            rsTemp = Nothing
        End If
        '----------------------------------------

        sngLineNoIN = 1
        For Each objDetail In mcolDetails
            'Deleted=TrueのDetailは保存しない
            If Not objDetail.Deleted Then
                objDetail.ShipmentID = mlngShipmentID

                objDetail.DetailLine = CStr(sngLineNoIN)

                objDetail.Save()
                If objDetail.IsSaved = False Then
                    mblnIsSaved = False
                    ' Members after the failing one are not saved; exceptions thrown by
                    ' clsDetail.Save propagate without setting IsSaved False here.
                    Exit Sub
                Else
                    sngLineNoIN = sngLineNoIN + 1

                End If
            End If
        Next objDetail

    End Sub

End Class
