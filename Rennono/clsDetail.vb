' Holds one shipment detail line in memory and writes it to DetailT, or to the tmpDetailT work
' table, through the ADO connection the caller assigns. Save first looks the row up by DetailID
' and then runs either an UPDATE or an INSERT. InsertTmpRecord and UpdateTmpRecord write the work
' table directly. All three send the free-text fields as positional ADO parameters through
' ExecuteWithTextParameters, while numbers are concatenated into the SQL text. ADOConnection must
' be set before any write, and IsSaved reports the outcome of the last Save.
Imports ADODB
Imports YSHIPDB_Common.DBCONN
Imports Rennono.clsSystemYSHIP

Friend Class clsDetail
    '********************************************************************************
    'Summary  : Title of constructor's argument(OK), title of Property 
    '           Not different a constructor's argument, a property when there is,
    '           the setting priority is set to a constructor's argument.
    '           When not making a constructor's argument(there are overload)
    '           be initialized with primary value.
    '          By not using constructor's overload, to make individual response.
    '                                                    2003/04/02
    '********************************************************************************
    'Property Setting
    Private mstrEntryMode As String

    ''' <summary>
    ''' Zero until loaded or assigned; Save uses it both to look the row up and as the UPDATE key.
    ''' </summary>
    Private mlngDetailID As Integer
    ''' <summary>
    ''' Written only by InsertTmpRecord as the LineNoIN column; ClearProperties does not reset it.
    ''' </summary>
    Private mlngLineNoIN As Integer
    Private mlngShipmentID As Integer
    ''' <summary>
    ''' Used as-is only by InsertTmpRecord; Save and UpdateTmpRecord instead look up the package ID
    ''' from mstrPackageNumber.
    ''' </summary>
    Private mlngPackageID As Integer
    ''' <summary>
    ''' Stored as Short although the DetailLine property is Integer, so assigned values must fit in
    ''' -32768..32767.
    ''' </summary>
    Private mlngDetailLine As Short
    Private mstrItem As String
    Private mstrItemName As String
    Private mstrCountryOfOrigin As String
    ''' <summary>
    ''' Short, so quantities are limited to 32767; the invoice total multiplies this by UnitPrice.
    ''' </summary>
    Private mintQuantityShipped As Short
    Private mstrUnitOfMeasure As String
    Private mdblUnitPrice As Double
    Private mstrHSCode As String

    ''' <summary>
    ''' Kept for callers only: every write sends WSIDCH as LogNameCH, not this value.
    ''' </summary>
    Private mstrLogName As String

    'Business Property
    Private mobjADOConnection As ADODB.Connection
    ''' <summary>
    ''' Set by Save, and cleared on a failed InsertTmpRecord; UpdateTmpRecord leaves it unchanged.
    ''' </summary>
    Private mblnIsSaved As Boolean
    Private mblnIsFound As Boolean
    ''' <summary>
    ''' Only a marker for the owning list, which skips deleted details when saving and totalling;
    ''' nothing here deletes a row.
    ''' </summary>
    Private mblnDeleted As Boolean
    ''' <summary>
    ''' Matched against PackageNumberCH to resolve the PackageID column during Save and
    ''' UpdateTmpRecord.
    ''' </summary>
    Private mstrPackageNumber As String

    Public Property EntryMode() As String
        Get
            EntryMode = mstrEntryMode
        End Get
        Set(ByVal value As String)
            mstrEntryMode = value
        End Set
    End Property

    Public WriteOnly Property ADOConnection() As ADODB.Connection
        Set(ByVal Value As ADODB.Connection)
            ' Every write uses this connection, so it must be assigned before Save,
            ' InsertTmpRecord or UpdateTmpRecord.
            mobjADOConnection = Value
        End Set
    End Property

    Public ReadOnly Property IsSaved() As Boolean
        Get
            IsSaved = mblnIsSaved
        End Get
    End Property

    Public ReadOnly Property IsFound() As Boolean
        Get
            IsFound = mblnIsFound
        End Get
    End Property

    Public Property Deleted() As Boolean
        Get
            Deleted = mblnDeleted
        End Get
        Set(ByVal Value As Boolean)
            mblnDeleted = Value
        End Set
    End Property

    Public Property DetailID() As Integer
        Get
            DetailID = mlngDetailID
        End Get
        Set(ByVal Value As Integer)
            mlngDetailID = Value
        End Set
    End Property
    Public Property LineNoIN() As Integer
        Get
            LineNoIN = mlngLineNoIN
        End Get
        Set(ByVal Value As Integer)
            mlngLineNoIN = Value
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
    Public Property PackageID() As Integer
        Get
            PackageID = mlngPackageID
        End Get
        Set(ByVal Value As Integer)
            mlngPackageID = Value
        End Set
    End Property

    Public Property DetailLine() As Integer
        Get
            DetailLine = mlngDetailLine
        End Get
        Set(ByVal Value As Integer)
            mlngDetailLine = Value
        End Set
    End Property
    Public Property Item() As String
        Get
            Item = mstrItem
        End Get
        Set(ByVal Value As String)
            mstrItem = Value
        End Set
    End Property

    Public Property ItemName() As String
        Get
            ItemName = mstrItemName
        End Get
        Set(ByVal Value As String)
            mstrItemName = Value
        End Set
    End Property

    Public Property CountryOfOrigin() As String
        Get
            CountryOfOrigin = mstrCountryOfOrigin
        End Get
        Set(ByVal Value As String)
            mstrCountryOfOrigin = Value
        End Set
    End Property

    Public Property QuantityShipped() As Short
        Get
            QuantityShipped = mintQuantityShipped
        End Get
        Set(ByVal Value As Short)
            mintQuantityShipped = Value
        End Set
    End Property

    Public Property UnitOfMeasure() As String
        Get
            UnitOfMeasure = mstrUnitOfMeasure
        End Get
        Set(ByVal Value As String)
            mstrUnitOfMeasure = Value
        End Set
    End Property

    Public Property UnitPrice() As Double
        Get
            UnitPrice = mdblUnitPrice
        End Get
        Set(ByVal Value As Double)
            mdblUnitPrice = Value
        End Set
    End Property

    Public Property HSCode() As String
        Get
            HSCode = mstrHSCode
        End Get
        Set(ByVal Value As String)
            mstrHSCode = Value
        End Set
    End Property

    Public Property LogName() As String
        Get
            LogName = mstrLogName
        End Get
        Set(ByVal Value As String)
            mstrLogName = Value
        End Set
    End Property

    Public Property PackageNumber() As String
        Get
            PackageNumber = mstrPackageNumber
        End Get
        Set(ByVal Value As String)
            mstrPackageNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty; the constructor still calls it, so any start-up defaults would go here.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Runs a text command whose ? placeholders are filled, in order, from astrValues, so the
    ''' caller must pass the values in the same sequence as the ? marks appear in strSQL.
    ''' </summary>
    Private Sub ExecuteWithTextParameters(ByVal strSQL As String, ByVal ParamArray astrValues() As String)
        Dim objCommand As New ADODB.Command
        Dim strValue As String

        objCommand.ActiveConnection = mobjADOConnection
        objCommand.CommandType = CommandTypeEnum.adCmdText
        objCommand.CommandText = strSQL
        For Each strItemValue As String In astrValues
            ' A Nothing value becomes an empty string, so a missing text field is written as empty
            ' rather than failing on .Length.
            strValue = If(strItemValue, "")
            ' Each parameter is Unicode variable text sized to the value's length, with a minimum
            ' of 1 so an empty string still gets a nonzero size.
            objCommand.Parameters.Append(objCommand.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, strValue.Length), strValue))
        Next
        objCommand.Execute()
    End Sub

    ''' <summary>
    ''' Writes this detail to DetailT, updating if a row with mlngDetailID exists and inserting
    ''' otherwise. When the lookup recordset cannot be opened, nothing is written and IsSaved
    ''' becomes False.
    ''' </summary>
    Public Sub Save()
        Dim rsTemp As ADODB.Recordset = Nothing
        Dim strSQL As String
        Dim astrValues() As String

        strSQL = ""
        strSQL = strSQL & "SELECT DISTINCT DetailID"
        strSQL = strSQL & " FROM DetailT"
        ' With DetailID 0 (a new detail), the lookup normally finds no row and the INSERT branch
        ' is taken.
        strSQL = strSQL & " WHERE DetailID = " & mlngDetailID
        strSQL = gCheckSQL(strSQL)

        If gADOMakeRecordset(mobjADOConnection, rsTemp, strSQL, False, False) Then
            With rsTemp
                If Not (.BOF And .EOF) Then
                    strSQL = ""
                    strSQL = strSQL & " UPDATE DetailT"
                    strSQL = strSQL & " SET ShipmentID = " & mlngShipmentID
                    ' PackageID is resolved from the package number within the same shipment, not
                    ' from mlngPackageID; if no package matches, the subquery yields NULL.
                    strSQL = strSQL & ",PackageID = (Select Top 1 PackageID From PackageT with(nolock) "
                    strSQL = strSQL & "   Where ShipmentID=" & mlngShipmentID & " And PackageNumberCH = ?)"
                    strSQL = strSQL & " ,DetailLineIN = " & mlngDetailLine
                    strSQL = strSQL & " ,ItemCH = ?"
                    strSQL = strSQL & " ,ItemNameCH = ?"
                    strSQL = strSQL & " ,CountryOfOriginCH = ?"
                    strSQL = strSQL & " ,QuantityShippedIN = " & mintQuantityShipped
                    strSQL = strSQL & " ,UnitOfMeasureCH = ?"
                    strSQL = strSQL & " ,UnitPriceFL = " & mdblUnitPrice
                    strSQL = strSQL & " ,HSCodeCH = ?"
                    strSQL = strSQL & " ,LogNameCH = ? "
                    strSQL = strSQL & " WHERE DetailID = " & mlngDetailID
                    ' Order matches the ? marks above: package number (trimmed), item, item name,
                    ' country, unit of measure, HS code, then WSIDCH as the log name.
                    astrValues = New String() {Trim(mstrPackageNumber), mstrItem, mstrItemName, mstrCountryOfOrigin, mstrUnitOfMeasure, mstrHSCode, WSIDCH}
                Else
                    strSQL = ""
                    strSQL = strSQL & " INSERT INTO DetailT"
                    strSQL = strSQL & " (ShipmentID,"
                    strSQL = strSQL & " PackageID,"
                    strSQL = strSQL & " DetailLineIN,"
                    strSQL = strSQL & " ItemCH,"
                    strSQL = strSQL & " ItemNameCH,"
                    strSQL = strSQL & " CountryOfOriginCH,"
                    strSQL = strSQL & " QuantityShippedIN,"
                    strSQL = strSQL & " UnitOfMeasureCH,"
                    strSQL = strSQL & " UnitPriceFL,"
                    strSQL = strSQL & " HSCodeCH,"
                    strSQL = strSQL & " LogNameCH)"
                    strSQL = strSQL & " VALUES "
                    strSQL = strSQL & " (" & mlngShipmentID
                    ' Same package lookup as the UPDATE branch, so the inserted PackageID depends
                    ' on PackageT already holding this shipment's package.
                    strSQL = strSQL & ", (Select Top 1 PackageID From PackageT with(nolock) "
                    strSQL = strSQL & "   Where ShipmentID=" & mlngShipmentID & " And PackageNumberCH = ?)"
                    strSQL = strSQL & "," & mlngDetailLine
                    strSQL = strSQL & ",? "
                    strSQL = strSQL & ",? "
                    strSQL = strSQL & ",? "
                    strSQL = strSQL & "," & mintQuantityShipped
                    strSQL = strSQL & ",? "
                    strSQL = strSQL & "," & mdblUnitPrice
                    strSQL = strSQL & ",? "
                    strSQL = strSQL & ",? ) "
                    ' Same seven values in the same order as the UPDATE, because both statements
                    ' place their ? marks identically.
                    astrValues = New String() {Trim(mstrPackageNumber), mstrItem, mstrItemName, mstrCountryOfOrigin, mstrUnitOfMeasure, mstrHSCode, WSIDCH}
                End If
                ' The lookup recordset is closed before the write, so the statement does not run
                ' while it is still open.
                .Close()
                strSQL = gCheckSQL(strSQL)
                Try
                    ExecuteWithTextParameters(strSQL, astrValues)
                Catch ex As Exception
                    mblnIsSaved = False
                    Call WriteErrorLog("clsDetail", "Save", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
                    ' Only the message is carried into the new exception; IsSaved stays False and
                    ' the caller must handle the rethrow.
                    Throw New Exception(ex.Message)
                End Try
            End With
            rsTemp = Nothing
            ' Reached only when the statement ran without throwing.
            mblnIsSaved = True
        Else
            mblnIsSaved = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the data fields for reuse; LineNoIN, EntryMode, the connection and the status flags
    ''' keep their values.
    ''' </summary>
    Public Sub ClearProperties()
        mlngDetailID = 0
        mlngShipmentID = 0
        mlngPackageID = 0
        mlngDetailLine = 0
        mstrItem = ""
        mstrItemName = ""
        mstrCountryOfOrigin = ""
        mintQuantityShipped = 0
        mstrUnitOfMeasure = ""
        mdblUnitPrice = 0
        mstrHSCode = ""
        mstrLogName = ""
        mstrPackageNumber = ""
    End Sub

    ''' <summary>
    ''' Inserts a fresh row into tmpDetailT using the stored LineNoIN and PackageID directly, with
    ''' no existence check; on failure it logs, clears IsSaved and rethrows, but it never sets
    ''' IsSaved on success.
    ''' </summary>
    Public Sub InsertTmpRecord()
        Dim rsTemp As ADODB.Recordset = Nothing
        Dim strSQL As String

        Try
            strSQL = ""
            strSQL = strSQL & " INSERT INTO tmpDetailT"
            strSQL = strSQL & " (LineNoIN,"
            strSQL = strSQL & " ShipmentID,"
            strSQL = strSQL & " PackageID,"
            strSQL = strSQL & " DetailLineIN,"
            strSQL = strSQL & " ItemCH,"
            strSQL = strSQL & " ItemNameCH,"
            strSQL = strSQL & " CountryOfOriginCH,"
            strSQL = strSQL & " QuantityShippedIN,"
            strSQL = strSQL & " UnitOfMeasureCH,"
            strSQL = strSQL & " UnitPriceFL,"
            strSQL = strSQL & " HSCodeCH,"
            strSQL = strSQL & " LogNameCH)"
            strSQL = strSQL & " VALUES "
            strSQL = strSQL & " (" & mlngLineNoIN
            strSQL = strSQL & "," & mlngShipmentID
            strSQL = strSQL & "," & mlngPackageID
            strSQL = strSQL & "," & mlngDetailLine
            strSQL = strSQL & ",? "
            strSQL = strSQL & ",? "
            strSQL = strSQL & ",? "
            strSQL = strSQL & "," & mintQuantityShipped
            strSQL = strSQL & ",? "
            strSQL = strSQL & "," & mdblUnitPrice
            strSQL = strSQL & ",? "
            strSQL = strSQL & ",? ) "

            strSQL = gCheckSQL(strSQL)
            ' Six text values fill the six ? marks in column order, ending with WSIDCH as
            ' LogNameCH.
            ExecuteWithTextParameters(strSQL, mstrItem, mstrItemName, mstrCountryOfOrigin, mstrUnitOfMeasure, mstrHSCode, WSIDCH)

        Catch ex As Exception
            mblnIsSaved = False

            Call WriteErrorLog("clsDetail", "InsertTmpRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the tmpDetailT row matching both ShipmentID and DetailID, and re-resolves PackageID
    ''' from tmpPackageT by package number. If no row matches, the statement changes nothing and no
    ''' error is raised.
    ''' </summary>
    Public Sub UpdateTmpRecord()
        Dim strSQL As String

        strSQL = ""
        strSQL = strSQL & " UPDATE tmpDetailT"
        strSQL = strSQL & " SET ItemNameCH = ?"
        strSQL = strSQL & " ,CountryOfOriginCH = ?"
        ' Quantity and price are embedded between ^^ markers, unlike the other writes; the whole
        ' string passes through gCheckSQL before it runs.
        strSQL = strSQL & " ,QuantityShippedIN =  ^^" & mintQuantityShipped & "^^"
        strSQL = strSQL & " ,UnitOfMeasureCH = ?"
        strSQL = strSQL & " ,UnitPriceFL =  ^^" & mdblUnitPrice & "^^"
        strSQL = strSQL & " ,PackageID =  (Select Top 1 PackageID from tmpPackageT with (nolock) where ShipmentID=" & mlngShipmentID & " And PackageNumberCH=?) "
        strSQL = strSQL & " WHERE ShipmentID = " & mlngShipmentID & " AND DetailID = " & mlngDetailID

        strSQL = gCheckSQL(strSQL)
        Try
            ' Order follows the ? marks: item name, country, unit of measure, then the untrimmed
            ' package number for the subquery; Item and HS code are not updated here.
            ExecuteWithTextParameters(strSQL, mstrItemName, mstrCountryOfOrigin, mstrUnitOfMeasure, mstrPackageNumber)
        Catch ex As Exception
            Call WriteErrorLog("clsDetail", "UpdateTmpRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
            Throw New Exception(ex.Message)
        End Try

    End Sub

End Class
