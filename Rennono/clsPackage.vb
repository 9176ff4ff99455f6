' Holds one package's shipping data (shipment link, package and tracking numbers, weights,
' dimensions and charges) and writes it over an ADO connection either to PackageT or to the
' working table tmpPackageT. The caller must assign ADOConnection before any database method runs,
' because every command and recordset is built on that one field. Save chooses between delete,
' insert and update from the Deleted flag and from whether a row with the current PackageID
' exists, then reports the outcome through IsSaved. InsertTmpRecord adds a working row and reads
' its generated PackageID back, while UpdateTmpRecord and UpdateRecord rewrite only the weights
' and handling charge of rows matched by shipment and package number. Each of these four methods
' logs a failure and rethrows it as a new Exception that carries only the message.
Imports ADODB
Imports YSHIPDB_Common


Friend Class clsPackage

    Private mstrEntryMode As String
    ''' <summary>
    ''' Save uses this as its key for the existence check and the delete, and after an insert it is
    ''' replaced by the identity value read back from the database, so a second Save on the same
    ''' object updates that row instead of inserting again.
    ''' </summary>
    Private mlngPackageID As Integer
    ''' <summary>
    ''' Only InsertTmpRecord writes this value, as the first column of the tmpPackageT insert; Save
    ''' and the update methods ignore it.
    ''' </summary>
    Private mlngLineNoIN As Integer
    Private mlngShipmentID As Integer
    Private mstrPackageNumber As String
    Private mstrTrackingNumber As String
    Private mstrTakkyubinNumber As String
    Private mlngDetailLine As Integer
    Private mdblGrossWeight As Double
    Private mdblVolumeWeight As Double
    Private mdblHeight As Double
    Private mdblLength As Double
    Private mdblWidth As Double
    Private mstrLengthUnit As String
    Private mdblFreightCharge As Double
    Private mdblSurCharge As Double
    Private mdblHandlingCharge As Double
    Private mdblCODHandling As Double
    Private mdblCODHandlingJP As Double
    Private mstrKDCReceivingTime As String
    Private mdblDestinationCharge As Double
    Private mdblDestinationChargeJP As Double
    Private mstrDeliveryDate As String
    Private mstrLogName As String
    ''' <summary>
    ''' Save and UpdateRecord write this value as given and never fill it in themselves, so a caller
    ''' who does not assign it stores the Date default value.
    ''' </summary>
    Private mdtLastUpdate As DateTime
    ''' <summary>
    ''' Shared by CreateCommand, Save and the recordset helpers; it must be assigned and usable
    ''' before any method that touches the database is called.
    ''' </summary>
    Private mobjADOConnection As ADODB.Connection

    '// Flags
    Private mblnIsSaved As Boolean
    Private mblnIsFound As Boolean
    ''' <summary>
    ''' When True, the next Save deletes the row for PackageID instead of inserting or updating it.
    ''' </summary>
    Private mblnDeleted As Boolean

    ''' <summary>
    ''' Text forms of the weights and handling charge, used only by InsertTmpRecord and
    ''' UpdateTmpRecord; they are kept apart from the Double fields, so setting one form never
    ''' changes the other.
    ''' </summary>
    Private mstrGrossWeight As String
    Private mstrVolumeWeight As String
    Private mstrHandlingCharge As String

    '// Access to the internal variable mblnDeleted
    Public Property Deleted() As Boolean
        Get
            Deleted = mblnDeleted
        End Get
        Set(ByVal Value As Boolean)
            mblnDeleted = Value
        End Set
    End Property

    Public Property EntryMode() As String
        Get
            EntryMode = mstrEntryMode
        End Get
        Set(ByVal Value As String)
            mstrEntryMode = Value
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

    Public Property PackageNumber() As String
        Get
            PackageNumber = mstrPackageNumber
        End Get
        Set(ByVal Value As String)
            mstrPackageNumber = Value
        End Set
    End Property

    Public Property TrackingNumber() As String
        Get
            TrackingNumber = mstrTrackingNumber
        End Get
        Set(ByVal Value As String)
            mstrTrackingNumber = Value
        End Set
    End Property

    Public Property TakkyubinNumber() As String
        Get
            TakkyubinNumber = mstrTakkyubinNumber
        End Get
        Set(ByVal Value As String)
            mstrTakkyubinNumber = Value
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

    Public Property StrGrossWeight() As String
        Get
            StrGrossWeight = mstrGrossWeight
        End Get
        Set(ByVal Value As String)
            mstrGrossWeight = Value
        End Set
    End Property
    Public Property StrVolumeWeight() As String
        Get
            StrVolumeWeight = mstrVolumeWeight
        End Get
        Set(ByVal Value As String)
            mstrVolumeWeight = Value
        End Set
    End Property

    ''' <summary>
    ''' The Double weight, written to PackageT by Save and UpdateRecord; the tmpPackageT methods
    ''' read StrGrossWeight instead.
    ''' </summary>
    Public Property GrossWeight() As Double
        Get
            GrossWeight = mdblGrossWeight
        End Get
        Set(ByVal Value As Double)
            mdblGrossWeight = Value
        End Set
    End Property


    Public Property VolumeWeight() As Double
        Get
            VolumeWeight = mdblVolumeWeight
        End Get
        Set(ByVal Value As Double)
            mdblVolumeWeight = Value
        End Set
    End Property

    Public Property Height() As Double
        Get
            Height = mdblHeight
        End Get
        Set(ByVal Value As Double)
            mdblHeight = Value
        End Set
    End Property

    Public Property Length() As Double
        Get
            Length = mdblLength
        End Get
        Set(ByVal Value As Double)
            mdblLength = Value
        End Set
    End Property

    Public Property Width() As Double
        Get
            Width = mdblWidth
        End Get
        Set(ByVal Value As Double)
            mdblWidth = Value
        End Set
    End Property

    Public Property LengthUnit() As String
        Get
            LengthUnit = mstrLengthUnit
        End Get
        Set(ByVal Value As String)
            mstrLengthUnit = Value
        End Set
    End Property

    Public Property FreightCharge() As Double
        Get
            FreightCharge = mdblFreightCharge
        End Get
        Set(ByVal Value As Double)
            mdblFreightCharge = Value
        End Set
    End Property

    Public Property Surcharge() As Double
        Get
            Surcharge = mdblSurCharge
        End Get
        Set(ByVal Value As Double)
            mdblSurCharge = Value
        End Set
    End Property

    Public Property StrHandlingCharge() As String
        Get
            StrHandlingCharge = mstrHandlingCharge
        End Get
        Set(ByVal Value As String)
            mstrHandlingCharge = Value
        End Set
    End Property

    Public Property HandlingCharge() As Double
        Get
            HandlingCharge = mdblHandlingCharge
        End Get
        Set(ByVal Value As Double)
            mdblHandlingCharge = Value
        End Set
    End Property

    Public Property CODHandling() As Double
        Get
            CODHandling = mdblCODHandling
        End Get
        Set(ByVal Value As Double)
            mdblCODHandling = Value
        End Set
    End Property

    Public Property CODHandlingJP() As Double
        Get
            CODHandlingJP = mdblCODHandlingJP
        End Get
        Set(ByVal Value As Double)
            mdblCODHandlingJP = Value
        End Set
    End Property

    Public Property KDCReceivingTime() As String
        Get
            KDCReceivingTime = mstrKDCReceivingTime
        End Get
        Set(ByVal Value As String)
            mstrKDCReceivingTime = Value
        End Set
    End Property

    Public Property DestinationCharge() As Double
        Get
            DestinationCharge = mdblDestinationCharge
        End Get
        Set(ByVal Value As Double)
            mdblDestinationCharge = Value
        End Set
    End Property

    Public Property DestinationChargeJP() As Double
        Get
            DestinationChargeJP = mdblDestinationChargeJP
        End Get
        Set(ByVal Value As Double)
            mdblDestinationChargeJP = Value
        End Set
    End Property

    Public Property DeliveryDate() As String
        Get
            DeliveryDate = mstrDeliveryDate
        End Get
        Set(ByVal Value As String)
            mstrDeliveryDate = Value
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

    Public Property LastUpdate() As DateTime
        Get
            LastUpdate = mdtLastUpdate
        End Get
        Set(ByVal Value As DateTime)
            mdtLastUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so once assigned the connection is reachable only through this object's own
    ''' database methods.
    ''' </summary>
    Public WriteOnly Property ADOConnection() As Connection
        Set(ByVal Value As Connection)
            mobjADOConnection = Value
        End Set
    End Property

    ''' <summary>
    ''' Only Save and InsertTmpRecord change this flag; UpdateRecord and UpdateTmpRecord leave it as
    ''' it was.
    ''' </summary>
    Public ReadOnly Property IsSaved() As Boolean
        '********************************************************************************
        'Description:   retrieve the saved status
        'Parameters: none
        'Return:     mblnIsSaved
        'Quick Info ..... Read-only
        '********************************************************************************

        Get
            IsSaved = mblnIsSaved
        End Get
    End Property

    Public ReadOnly Property IsFound() As Boolean
        '********************************************************************************
        'Description:   retrieve the found status
        'Parameters: none
        'Return:     mblnIsFound
        'Quick Info ..... Read-only
        '********************************************************************************

        Get
            IsFound = mblnIsFound
        End Get
    End Property

    Private Sub Class_Initialize_Renamed()
        '********************************************************************************
        'Purpose:   Initialize the object
        'Inputs:    none
        'Outputs:   return nothing
        '********************************************************************************

    End Sub
    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Builds a text command whose positional ? markers are filled in the order the values are
    ''' passed, so the value list must match the placeholders one for one in both count and order.
    ''' </summary>
    Private Function CreateCommand(ByVal strSQL As String, ByVal ParamArray arrValues() As Object) As ADODB.Command
        Dim objCommand As New ADODB.Command
        objCommand.ActiveConnection = mobjADOConnection
        objCommand.CommandType = CommandTypeEnum.adCmdText
        objCommand.CommandText = strSQL
        For Each objValue As Object In arrValues
            ' The parameter type comes from the runtime type of each value: Integer becomes
            ' adInteger, Double adDouble and DateTime adDBTimeStamp; any other type, such as Long
            ' or Decimal, falls through to the text branch.
            If TypeOf objValue Is Integer Then
                objCommand.Parameters.Append(objCommand.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, objValue))
            ElseIf TypeOf objValue Is Double Then
                objCommand.Parameters.Append(objCommand.CreateParameter("", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, objValue))
            ElseIf TypeOf objValue Is DateTime Then
                objCommand.Parameters.Append(objCommand.CreateParameter("", DataTypeEnum.adDBTimeStamp, ParameterDirectionEnum.adParamInput, 0, objValue))
            Else
                ' A Nothing value is sent as an empty string, not as a database NULL.
                Dim strValue As String = If(objValue Is Nothing, "", objValue.ToString())
                ' The size is the text length with a floor of one, so "abc" is declared with size
                ' 3 and an empty string with size 1, which keeps the variable-length parameter
                ' from being declared with size zero.
                objCommand.Parameters.Append(objCommand.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, strValue.Length), strValue))
            End If
        Next
        Return objCommand
    End Function
    ''' <summary>
    ''' The delete branch sets IsSaved True once the statement runs, whatever number of rows it
    ''' removed; the insert and update branches first read PackageT to see whether the current
    ''' PackageID already has a row.
    ''' </summary>
    Public Sub Save()
        '********************************************************************************
        'Purpose: Save packageT
        'Inputs:    None
        'Outputs:   None
        '********************************************************************************
        Dim rsADOCommon As ADODB.Recordset = Nothing
        Dim blnInsert As Boolean
        Dim strSQL As String
        Dim arrValues() As Object
        Try
            If mblnDeleted Then
                strSQL = ""
                strSQL = strSQL & "DELETE FROM PackageT"
                ' The ID is joined into the text directly rather than bound, which is safe from a
                ' quoting point of view only because mlngPackageID is an Integer.
                strSQL = strSQL & " WHERE PackageID = " & mlngPackageID
                strSQL = DBCONN.gCheckSQL(strSQL)
                mobjADOConnection.Execute(strSQL)
                mblnIsSaved = True
            Else
                strSQL = ""
                strSQL = strSQL & "SELECT DISTINCT PackageID"
                strSQL = strSQL & " FROM PackageT"
                strSQL = strSQL & " WHERE PackageID = " & mlngPackageID
                strSQL = DBCONN.gCheckSQL(strSQL)
                ' If the helper reports that the recordset could not be opened, nothing is written
                ' and IsSaved ends False.
                If DBCONN.gADOMakeRecordset(mobjADOConnection, rsADOCommon,
                                     strSQL, False, False) Then
                    'PackageIDが見つからない場合
                    With rsADOCommon
                        ' BOF and EOF are both True only on an empty recordset; for example,
                        ' PackageID 0 on a new object normally matches no row, so the object is
                        ' inserted.
                        If .BOF And .EOF Then
                            strSQL = ""
                            strSQL = strSQL & " INSERT INTO PackageT"
                            strSQL = strSQL & " (ShipmentID,"
                            strSQL = strSQL & " PackageNumberCH,"
                            strSQL = strSQL & " TrackingNumberCH,"
                            strSQL = strSQL & " TakkyubinNumberCH,"
                            strSQL = strSQL & " DetailLineIN,"
                            strSQL = strSQL & " GrossWeightFL,"
                            strSQL = strSQL & " VolumeWeightFL,"
                            strSQL = strSQL & " HeightFL,"
                            strSQL = strSQL & " LengthFL,"
                            strSQL = strSQL & " WidthFL,"
                            strSQL = strSQL & " LengthUnitCH,"
                            strSQL = strSQL & " FreightChargeFL,"
                            strSQL = strSQL & " SurchargeFL,"
                            strSQL = strSQL & " HandlingChargeFL,"
                            strSQL = strSQL & " CODHandlingFL,"
                            strSQL = strSQL & " CODHandlingJPFL,"
                            strSQL = strSQL & " KDCReceivingTimeCH,"
                            strSQL = strSQL & " DestinationChargeFL,"
                            strSQL = strSQL & " DestinationChargeJPFL,"
                            strSQL = strSQL & " DeliveryDateCH,"
                            strSQL = strSQL & " LogNameCH,"
                            strSQL = strSQL & " LastUpdateDT)"
                            strSQL = strSQL & " VALUES "
                            strSQL = strSQL & " (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            ' Twenty-two values fill the twenty-two markers in column order;
                            ' LogNameCH receives clsSystemYSHIP.WSIDCH, and the Double weights and
                            ' handling charge are used here, not their text forms.
                            arrValues = New Object() {mlngShipmentID, mstrPackageNumber, mstrTrackingNumber,
                                                      mstrTakkyubinNumber, mlngDetailLine, mdblGrossWeight,
                                                      mdblVolumeWeight, mdblHeight, mdblLength, mdblWidth,
                                                      mstrLengthUnit, mdblFreightCharge, mdblSurCharge,
                                                      mdblHandlingCharge, mdblCODHandling, mdblCODHandlingJP,
                                                      mstrKDCReceivingTime, mdblDestinationCharge,
                                                      mdblDestinationChargeJP, mstrDeliveryDate,
                                                      clsSystemYSHIP.WSIDCH, mdtLastUpdate}
                            blnInsert = True
                        Else
                            strSQL = ""
                            strSQL = strSQL & " UPDATE PackageT"
                            strSQL = strSQL & " SET ShipmentID = ?"
                            strSQL = strSQL & " ,PackageNumberCH = ?"
                            strSQL = strSQL & " ,TrackingNumberCH = ?"
                            strSQL = strSQL & " ,TakkyubinNumberCH = ?"
                            strSQL = strSQL & " ,DetailLineIN = ?"
                            strSQL = strSQL & " ,GrossWeightFL = ?"
                            strSQL = strSQL & " ,VolumeWeightFL = ?"
                            strSQL = strSQL & " ,HeightFL = ?"
                            strSQL = strSQL & " ,LengthFL = ?"
                            strSQL = strSQL & " ,WidthFL = ?"
                            strSQL = strSQL & " ,LengthUnitCH = ?"
                            strSQL = strSQL & " ,FreightChargeFL = ?"
                            strSQL = strSQL & " ,SurchargeFL = ?"
                            strSQL = strSQL & " ,HandlingChargeFL = ?"
                            strSQL = strSQL & " ,CODHandlingFL = ?"
                            strSQL = strSQL & " ,CODHandlingJPFL = ?"
                            strSQL = strSQL & " ,KDCReceivingTimeCH = ?"
                            strSQL = strSQL & " ,DestinationChargeFL = ?"
                            strSQL = strSQL & " ,DestinationChargeJPFL = ?"
                            strSQL = strSQL & " ,DeliveryDateCH = ?"
                            strSQL = strSQL & " ,LogNameCH = ?"
                            strSQL = strSQL & " ,LastUpdateDT = ? "
                            strSQL = strSQL & " WHERE PackageID = ?"
                            ' Same twenty-two values as the insert, plus mlngPackageID as the
                            ' twenty-third for the WHERE marker, so it has to stay last.
                            arrValues = New Object() {mlngShipmentID, mstrPackageNumber, mstrTrackingNumber,
                                                      mstrTakkyubinNumber, mlngDetailLine, mdblGrossWeight,
                                                      mdblVolumeWeight, mdblHeight, mdblLength, mdblWidth,
                                                      mstrLengthUnit, mdblFreightCharge, mdblSurCharge,
                                                      mdblHandlingCharge, mdblCODHandling, mdblCODHandlingJP,
                                                      mstrKDCReceivingTime, mdblDestinationCharge,
                                                      mdblDestinationChargeJP, mstrDeliveryDate,
                                                      clsSystemYSHIP.WSIDCH, mdtLastUpdate, mlngPackageID}
                            blnInsert = False
                        End If
                    End With
                    ' The lookup recordset is closed before the write runs, and rsADOCommon is
                    ' cleared so the same variable can hold the identity query that follows.
                    rsADOCommon.Close()
                    rsADOCommon = Nothing
                    ' Executing the command returns nothing useful here; any provider error moves
                    ' straight to the Catch block.
                    CreateCommand(strSQL, arrValues).Execute()
                    If blnInsert Then
                        strSQL = ""
                        ' @@IDENTITY gives the last identity value generated on this connection,
                        ' so it must run on mobjADOConnection straight after the insert and before
                        ' any other insert on it.
                        strSQL = "Select " 'Get the last inserted PackageID from PackageID
                        strSQL = strSQL & " @@IDENTITY AS LastInsertID "
                        If DBCONN.gADOMakeRecordset(mobjADOConnection, rsADOCommon, strSQL, False, False) Then
                            If Not (rsADOCommon.BOF And rsADOCommon.EOF) Then
                                mblnIsSaved = True
                                ' Overwrites the in-memory ID with the new key, so the object now
                                ' refers to the row it just created.
                                mlngPackageID = DBCONN.gCheckNull(rsADOCommon.Fields("LastInsertID"))

                            End If
                            rsADOCommon.Close()
                            rsADOCommon = Nothing
                        End If
                    End If
                    ' Reached on both insert and update, so IsSaved is True even when the identity
                    ' query returned no row and PackageID kept its old value.
                    mblnIsSaved = True
                Else
                    mblnIsSaved = False
                End If
            End If
        Catch ex As Exception
            ' A failure at any step, including the delete, clears IsSaved before the error is
            ' logged and rethrown.
            mblnIsSaved = False
            WriteErrorLog("clsPackage", "Save", 1,
                          DBCONN.gCheckNull(ex.Message),
                          DBCONN.gCheckNull(ex.StackTrace),
                          clsSystemYSHIP.WSIDCH, "", Nothing)
            ' Rethrowing a new Exception drops the original type and stack; only the log written
            ' above keeps the stack trace.
            Throw New Exception(ex.Message) 'Catch the error and reprot out
        End Try
    End Sub
    ''' <summary>
    ''' Resets the package data fields for reuse, but EntryMode, LineNoIN, LastUpdate, the text
    ''' weight fields, the flags and the connection keep their current values.
    ''' </summary>
    Public Sub ClearProperties()
        '********************************************************************************
        'Purpose:   Clear all properties
        'Inputs:    None
        'Outputs:   Clear all properties
        '********************************************************************************
        Me.mlngPackageID = 0
        Me.mlngShipmentID = 0
        Me.mstrPackageNumber = ""
        Me.mstrTrackingNumber = ""
        Me.mstrTakkyubinNumber = ""
        Me.mlngDetailLine = 0
        Me.mdblGrossWeight = 0.0
        Me.mdblVolumeWeight = 0.0
        Me.mdblHeight = 0.0
        Me.mdblLength = 0.0
        Me.mdblWidth = 0.0
        Me.mstrLengthUnit = ""
        Me.mdblFreightCharge = 0.0
        Me.mdblSurCharge = 0.0
        Me.mdblHandlingCharge = 0.0
        Me.mdblCODHandling = 0.0
        Me.mdblCODHandlingJP = 0.0
        Me.mstrKDCReceivingTime = ""
        Me.mdblDestinationCharge = 0.0
        Me.mdblDestinationChargeJP = 0.0
        Me.mstrDeliveryDate = ""
        Me.mstrLogName = ""

    End Sub

    Public Sub InsertTmpRecord()
        '********************************************************************************
        'Purpose:   insert tmpPackageT record
        'Inputs:    None
        'Outputs:   None
        '********************************************************************************

        Dim rsADOCommon As ADODB.Recordset = Nothing 'Get last inserted record ID
        Dim strSQL As String
        ' Cleared first, so an exception anywhere in the insert or the read-back leaves IsSaved
        ' False.
        mblnIsSaved = False
        Try
            If Not mblnIsSaved Then
                strSQL = ""
                strSQL = strSQL & " INSERT INTO tmpPackageT"
                strSQL = strSQL & " (LineNoIN,"
                strSQL = strSQL & " ShipmentID,"
                strSQL = strSQL & " PackageNumberCH,"
                strSQL = strSQL & " TrackingNumberCH,"
                strSQL = strSQL & " TakkyubinNumberCH,"
                strSQL = strSQL & " DetailLineIN,"
                strSQL = strSQL & " GrossWeightFL,"
                strSQL = strSQL & " VolumeWeightFL,"
                strSQL = strSQL & " HeightFL,"
                strSQL = strSQL & " LengthFL,"
                strSQL = strSQL & " WidthFL,"
                strSQL = strSQL & " LengthUnitCH,"
                strSQL = strSQL & " FreightChargeFL,"
                strSQL = strSQL & " SurchargeFL,"
                strSQL = strSQL & " HandlingChargeFL,"
                strSQL = strSQL & " CODHandlingFL,"
                strSQL = strSQL & " CODHandlingJPFL,"
                strSQL = strSQL & " KDCReceivingTimeCH,"
                strSQL = strSQL & " DestinationChargeFL,"
                strSQL = strSQL & " DestinationChargeJPFL,"
                strSQL = strSQL & " DeliveryDateCH,"
                strSQL = strSQL & " LogNameCH)"
                strSQL = strSQL & " VALUES "
                ' Twenty-two markers to match the twenty-two values below; unlike Save, LineNoIN
                ' leads and there is no LastUpdateDT column.
                strSQL = strSQL & " (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "

                ' Weights and handling charge go in as their text forms, bound as adVarWChar
                ' through CreateCommand, while the other numbers go in as Integer or Double.
                CreateCommand(strSQL, mlngLineNoIN, mlngShipmentID, mstrPackageNumber, mstrTrackingNumber,
                              mstrTakkyubinNumber, mlngDetailLine, mstrGrossWeight, mstrVolumeWeight,
                              mdblHeight, mdblLength, mdblWidth, mstrLengthUnit, mdblFreightCharge,
                              mdblSurCharge, mstrHandlingCharge, mdblCODHandling, mdblCODHandlingJP,
                              mstrKDCReceivingTime, mdblDestinationCharge, mdblDestinationChargeJP,
                              mstrDeliveryDate, clsSystemYSHIP.WSIDCH).Execute()


                mblnIsSaved = True
                '***********************************************************************************
                'Get last insert record in tmpPackageT insert
                strSQL = ""
                ' The new row is found again by package number, shipment and the
                ' clsSystemYSHIP.WSIDCH value written to LogNameCH; if earlier rows share those
                ' three values, the query has no ORDER BY, so which PackageID is read first is up
                ' to the database.
                strSQL = "SELECT * FROM tmpPackageT WHERE PackageNumberCH = ? AND ShipmentID = ?"
                strSQL = strSQL & " AND LogNameCH = ?"
                ' Command.Execute returns an open recordset for a SELECT, so it has to be closed
                ' below.
                rsADOCommon = CreateCommand(strSQL, mstrPackageNumber, mlngShipmentID, clsSystemYSHIP.WSIDCH).Execute()
                If rsADOCommon IsNot Nothing Then
                    If Not (rsADOCommon.BOF And rsADOCommon.EOF) Then 'Is record exist?
                        mblnIsSaved = True
                        ' Only the first row's PackageID is taken; the value goes through
                        ' gCheckNull before it is assigned to the Integer field.
                        mlngPackageID = DBCONN.gCheckNull(rsADOCommon.Fields("PackageID").Value)
                    Else
                        ' The insert has already run at this point, so the row can exist even
                        ' though this message is shown, and IsSaved stays True.
                        MsgBox("ShipmentID not found!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
                    End If

                    rsADOCommon.Close() 'Close recordset and set to nothing
                    rsADOCommon = Nothing
                End If

            End If
        Catch ex As Exception
            ' The error is logged under the name InsertRecord, not under this method's own name.
            mblnIsSaved = False
            WriteErrorLog("clsPackage", "InsertRecord", 1,
                          DBCONN.gCheckNull(ex.Message),
                          DBCONN.gCheckNull(ex.StackTrace),
                          clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New Exception(ex.Message) 'Catch the error and reprot out
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the text weights and handling charge on every tmpPackageT row that has this
    ''' ShipmentID and PackageNumber; PackageID is not used to pick the row.
    ''' </summary>
    Public Sub UpdateTmpRecord()
        '********************************************************************************
        'Purpose:   Update temp record
        'Inputs:    none
        'Outputs:   none
        '********************************************************************************

        Dim strSQL As String

        strSQL = ""
        strSQL = strSQL & " UPDATE tmpPackageT"
        strSQL = strSQL & " SET GrossWeightFL = ?"
        strSQL = strSQL & " ,VolumeWeightFL = ?"
        strSQL = strSQL & " ,HandlingChargeFL =  ?"
        strSQL = strSQL & " WHERE ShipmentID = ?"
        strSQL = strSQL & " AND PackageNumberCH = ?"

        Try
            ' Five values for five markers: the three text fields first, then the two WHERE keys
            ' in the same order as in the SQL.
            CreateCommand(strSQL, mstrGrossWeight, mstrVolumeWeight, mstrHandlingCharge,
                          mlngShipmentID, mstrPackageNumber).Execute()
        Catch ex As Exception
            WriteErrorLog("clsPackage", "UpdateTmpRecord", 1,
                          DBCONN.gCheckNull(ex.Message),
                          DBCONN.gCheckNull(ex.StackTrace),
                          clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New Exception(ex.Message) 'Catch the error and reprot out
        End Try


    End Sub

    ''' <summary>
    ''' Same matching rule as UpdateTmpRecord but against PackageT, using the Double fields and also
    ''' stamping LastUpdateDT; IsSaved is not touched.
    ''' </summary>
    Public Sub UpdateRecord()
        '********************************************************************************
        'Purpose:   Update
        'Inputs:    none
        'Outputs:   none
        '********************************************************************************

        Dim strSQL As String

        strSQL = ""
        strSQL = strSQL & " UPDATE PackageT"
        strSQL = strSQL & " SET GrossWeightFL = ?"
        strSQL = strSQL & " ,VolumeWeightFL = ?"
        strSQL = strSQL & " ,HandlingChargeFL =  ?"
        strSQL = strSQL & " ,LastUpdateDT = ?"
        ' All PackageT rows with this shipment and package number are changed together, so
        ' duplicate package numbers within one shipment get the same values.
        strSQL = strSQL & " WHERE ShipmentID = ?"
        strSQL = strSQL & " AND PackageNumberCH = ?"

        Try
            ' Values follow the markers exactly: three Doubles, the LastUpdate DateTime, then
            ' ShipmentID and PackageNumber for the WHERE clause.
            CreateCommand(strSQL, mdblGrossWeight, mdblVolumeWeight, mdblHandlingCharge,
                          mdtLastUpdate, mlngShipmentID, mstrPackageNumber).Execute()
        Catch ex As Exception
            WriteErrorLog("clsPackage", "UpdateRecord", 1,
                          DBCONN.gCheckNull(ex.Message),
                          DBCONN.gCheckNull(ex.StackTrace),
                          clsSystemYSHIP.WSIDCH, "", Nothing)
            ' As in the other methods, callers receive only the message text; the full stack trace
            ' is in the error log.
            Throw New Exception(ex.Message) 'Catch the error and reprot out
        End Try


    End Sub

End Class
