' Maps one row of the ItemT table onto fields, and reads, inserts, updates and marks rows deleted
' through an ADO connection that the caller must assign before any database method runs. Callers
' fill the properties, call a method, then read IsFound or IsSaved. SelectCode and SelectID only
' set IsFound, with SelectCode also filling ItemID, while SelectRecord loads every field.
' InsertRecord, UpdateRecord and DeleteRecord each run a lookup first and set IsSaved only once
' their statement has run. Text values travel as positional ? parameters built by NewCommand and
' AddTextParameter, while numeric values are concatenated into the SQL text.
Option Strict Off
Option Explicit On
Imports YSHIPDB_Common
Friend Class clsItem
	'/*--------------------------------------------------------------------*
	'| Declare Variables                                         		  |
	'*--------------------------------------------------------------------*/
	Dim mstrEntryMode As String
	''' <summary>
	''' Key used by SelectID, UpdateRecord and DeleteRecord; SelectCode and SelectRecord fill it
	''' from the database.
	''' </summary>
	Dim mlngItemID As Integer
	''' <summary>
	''' Item code that SelectCode and SelectRecord search for, together with mlngShipperID.
	''' </summary>
	Dim mstrItem As String
	Dim mlngShipperID As Integer
	Dim mstrItemName As String
	Dim mdblGrossWeight As Double
	Dim mstrWeightUnit As String
	Dim mstrOriginOfCountry As String
	Dim mdblUnitPrice As Double
	Dim mstrItemCurrency As String
	Dim mstrUnitOfMeasure As String
	Dim mstrCreatorName As String
	''' <summary>
	''' Filled only by SelectRecord; InsertRecord ignores it and takes the creation time from the
	''' server instead.
	''' </summary>
	Dim mstrCreated As String
	Dim mstrDeletionTime As String
	Dim mstrLogName As String
	Dim mstrNextAvailableitem As String
	Dim mstrCategory As String
	
	''' <summary>
	''' Shared by every database method: NewCommand binds it to each command, and SelectID and
	''' DeleteRecord use it directly, so it must be assigned through ADOConnection first.
	''' </summary>
	Dim mobjADOConnection As ADODB.Connection
	''' <summary>
	''' Set True only after InsertRecord, UpdateRecord or DeleteRecord runs its statement without
	''' error; each of those resets it to False first.
	''' </summary>
	Dim mblnIsSaved As Boolean
	''' <summary>
	''' Reset to False at the start of each lookup and write method, and set True when a lookup
	''' query returns at least one row.
	''' </summary>
	Dim mblnIsFound As Boolean
	
	'/*--------------------------------------------------------------------*
	'| Property Procedures                                       		  |
	'*--------------------------------------------------------------------*/
	'---------------------------------------------------------------------
	' Entry Mode
	'---------------------------------------------------------------------
	Public Property EntryMode() As String
		Get
			EntryMode = mstrEntryMode
		End Get
		Set(Value As String)
			mstrEntryMode = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' ADO Database Connection
	'---------------------------------------------------------------------
	WriteOnly Property ADOConnection() As ADODB.Connection
		Set(Value As ADODB.Connection)
			mobjADOConnection = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' IsSaved
	'---------------------------------------------------------------------
	ReadOnly Property IsSaved() As Boolean
		Get
			IsSaved = mblnIsSaved
		End Get
	End Property
	'---------------------------------------------------------------------
	' IsFound
	'---------------------------------------------------------------------
	ReadOnly Property IsFound() As Boolean
		Get
			IsFound = mblnIsFound
		End Get
	End Property
	'---------------------------------------------------------------------
	' ItemID
	'---------------------------------------------------------------------
	Public Property ItemID() As Integer
		Get
			ItemID = mlngItemID
		End Get
		Set(Value As Integer)
            mlngItemID = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' Item
	'---------------------------------------------------------------------
	Public Property Item() As String
		Get
			Item = mstrItem
		End Get
		Set(Value As String)
			mstrItem = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' ShipperID
	'---------------------------------------------------------------------
	Public Property ShipperID() As Integer
		Get
			ShipperID = mlngShipperID
		End Get
		Set(Value As Integer)
			mlngShipperID = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' ItemName
	'---------------------------------------------------------------------
	Public Property ItemName() As String
		Get
			ItemName = mstrItemName
		End Get
		Set(Value As String)
			mstrItemName = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' GrossWeight
	'---------------------------------------------------------------------
	Public Property GrossWeight() As Double
		Get
			GrossWeight = mdblGrossWeight
		End Get
		Set(Value As Double)
			mdblGrossWeight = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' WeightUnit
	'---------------------------------------------------------------------
	Public Property WeightUnit() As String
		Get
			WeightUnit = mstrWeightUnit
		End Get
		Set(Value As String)
			mstrWeightUnit = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' OriginOfCountry
	'---------------------------------------------------------------------
	Public Property OriginOfCountry() As String
		Get
			OriginOfCountry = mstrOriginOfCountry
		End Get
		Set(Value As String)
			mstrOriginOfCountry = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' UnitPrice
	'---------------------------------------------------------------------
	Public Property UnitPrice() As Double
		Get
			UnitPrice = mdblUnitPrice
		End Get
		Set(Value As Double)
			mdblUnitPrice = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' ItemCurrency
	'---------------------------------------------------------------------
	Public Property ItemCurrency() As String
		Get
			ItemCurrency = mstrItemCurrency
		End Get
		Set(Value As String)
			mstrItemCurrency = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' UnitOfMeasure
	'---------------------------------------------------------------------
	Public Property UnitOfMeasure() As String
		Get
			UnitOfMeasure = mstrUnitOfMeasure
		End Get
		Set(Value As String)
			mstrUnitOfMeasure = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' CreatorName
	'---------------------------------------------------------------------
	Public Property CreatorName() As String
		Get
			CreatorName = mstrCreatorName
		End Get
		Set(Value As String)
			mstrCreatorName = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' Created
	'---------------------------------------------------------------------
	Public Property Created() As String
		Get
			Created = mstrCreated
		End Get
		Set(Value As String)
			mstrCreated = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' DeletionTime
	'---------------------------------------------------------------------
	Public Property DeletionTime() As String
		Get
			DeletionTime = mstrDeletionTime
		End Get
		Set(Value As String)
			mstrDeletionTime = Value
		End Set
	End Property
	'---------------------------------------------------------------------
	' LogName
	'---------------------------------------------------------------------
	Public Property LogName() As String
		Get
			LogName = mstrLogName
		End Get
		Set(Value As String)
			mstrLogName = Value
		End Set
	End Property
	
	'/*--------------------------------------------------------------------*
	'| Default Constructor 		                                   	      |
	'*--------------------------------------------------------------------*/
	Private Sub Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Only calls the empty initialisation routine, so every field starts at its type's default
	''' (Nothing for strings, zero for numbers, False for flags) until set.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	'/*--------------------------------------------------------------------*
	'| Default Destructor 		                                   	      |
	'*--------------------------------------------------------------------*/
	Private Sub Class_Terminate_Renamed()
	End Sub
	
	''' <summary>
	''' Builds a plain-text command on the shared connection. Callers must append parameters in the
	''' same order as the ? markers in strSQL, because ADO binds text-command parameters by
	''' position, not by name.
	''' </summary>
	Private Function NewCommand(ByVal strSQL As String) As ADODB.Command
		Dim objCommand As New ADODB.Command
		objCommand.ActiveConnection = mobjADOConnection
		objCommand.CommandText = strSQL
		objCommand.CommandType = ADODB.CommandTypeEnum.adCmdText
		Return objCommand
	End Function
	
	Private Sub AddTextParameter(ByVal objCommand As ADODB.Command, ByVal strValue As String)
		' Nothing becomes an empty string, so a parameter is always created with a value.
		If strValue Is Nothing Then strValue = ""
		' Size is the string length but never below 1: "ABC" gives size 3 and an empty string
		' gives size 1, so an empty value still gets a nonzero size. The parameter is unnamed and
		' binds by append order.
		objCommand.Parameters.Append(objCommand.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(strValue)), strValue))
	End Sub
	
	''' <summary>
	''' Any failure is swallowed and reported as False, leaving rsADO unassigned, so callers treat
	''' False as no result and must not touch rsADO then.
	''' </summary>
	Private Function OpenCommandRecordset(ByVal objCommand As ADODB.Command, ByRef rsADO As ADODB.Recordset) As Boolean
		Try
			rsADO = objCommand.Execute()
			Return True
		Catch
			Return False
		End Try
	End Function
	
	'/*--------------------------------------------------------------------*
	'| Methods                                                   		  |
	'*--------------------------------------------------------------------*/
	'**********************************************************************
	' Function Name:
	' InsertRecord
	' Functional Description:
	' Insert Record into ItemT
	' Parameter Description:
	' <input>None
	' <output>None	
	' <return>None
	'**********************************************************************
	Public Sub InsertRecord()
		
		Dim strSQL As String
		
		'Initialize flags
		mblnIsFound = False
		mblnIsSaved = False
		
		Try
			'Check
			SelectCode()
			' SelectCode sets mblnIsFound when a row with the same ItemCH and ShipperID passes its
			' DeletionTimeCH condition. If its query fails it leaves the flag False, so the insert
			' still goes ahead.
			If mblnIsFound = False Then
				
				'Make SQL
				strSQL = ""
				strSQL = strSQL & " INSERT INTO ItemT"
				strSQL = strSQL & " (ItemCH"
				strSQL = strSQL & ",ShipperID"
				strSQL = strSQL & ",ItemNameCH"
				strSQL = strSQL & ",GrossWeightFL"
				strSQL = strSQL & ",WeightUnitCH"
				strSQL = strSQL & ",OriginOfCountryCH"
				strSQL = strSQL & ",UnitPriceFL"
				strSQL = strSQL & ",ItemCurrencyCH"
				strSQL = strSQL & ",UnitOfMeasureCH"
				strSQL = strSQL & ",CreatorNameCH"
				strSQL = strSQL & ",CreatedDT"
				strSQL = strSQL & ",DeletionTimeCH"
				strSQL = strSQL & ",LogNameCH)"
				strSQL = strSQL & " VALUES "
				' Placeholders and literals follow the column list: text columns take ?, while
				' ShipperID, GrossWeightFL and UnitPriceFL are written in as numbers.
				strSQL = strSQL & " (? "
                strSQL = strSQL & "," & mlngShipperID
				strSQL = strSQL & ",? "
                strSQL = strSQL & "," & mdblGrossWeight
				strSQL = strSQL & ",? "
				strSQL = strSQL & ",? "
                strSQL = strSQL & "," & mdblUnitPrice
				strSQL = strSQL & ",? "
				strSQL = strSQL & ",? "
				strSQL = strSQL & ",? "
				' CreatedDT comes from the database server's clock, not the client's.
				strSQL = strSQL & ",GETDATE() "
				strSQL = strSQL & ",? "
				strSQL = strSQL & ",? ) "
				' The finished text goes through DBCONN.gCheckSQL before the command is built, and
				' the ? markers must still be present afterwards for the parameters below to bind.
				strSQL = DBCONN.gCheckSQL(strSQL)
				
				Dim objCommand As ADODB.Command = NewCommand(strSQL)
				' Append order matches the nine ? markers: ItemCH, ItemNameCH, WeightUnitCH,
				' OriginOfCountryCH, ItemCurrencyCH, UnitOfMeasureCH, CreatorNameCH,
				' DeletionTimeCH, LogNameCH.
				AddTextParameter(objCommand, mstrItem)
				AddTextParameter(objCommand, mstrItemName)
				AddTextParameter(objCommand, mstrWeightUnit)
				AddTextParameter(objCommand, mstrOriginOfCountry)
				AddTextParameter(objCommand, mstrItemCurrency)
				AddTextParameter(objCommand, mstrUnitOfMeasure)
				' CreatorNameCH and LogNameCH both receive clsSystemYSHIP.WSIDCH; the CreatorName
				' property is not written on insert.
				AddTextParameter(objCommand, clsSystemYSHIP.WSIDCH)
				AddTextParameter(objCommand, mstrDeletionTime)
				AddTextParameter(objCommand, clsSystemYSHIP.WSIDCH)
				
				'Insert into DB
				objCommand.Execute()
				
				'Set flags
				mblnIsSaved = True
				
			Else
				' For a duplicate code nothing is written. IsSaved stays False, IsFound is True,
				' and ItemID holds the existing row's ID.
				MsgBox("ITEM CODE is duplicated.", MsgBoxStyle.Exclamation, "Warning")
				
			End If
			
		Catch ex As Exception
			' The exception is logged with its message and stack trace, then rethrown as a new
			' Exception carrying only the message, so callers see neither the original type nor
			' its stack.
			mblnIsSaved = False
			
			'Write ErrorLog
			Call WriteErrorLog("clsItem", "InsertRecord", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
			
			'Throw
			Throw New System.Exception(ex.Message)
		End Try
		
	End Sub
	
	
	'**********************************************************************
	' Function Name:
	' UpdateRecord
	' Functional Description:
	' Update record into ItemT
	' Parameter Description:
	' <input>None
	' <output>None	
	' <return>None
	'**********************************************************************
	Public Sub UpdateRecord()
		
		Dim strSQL As String
		'Initialize flags
		mblnIsFound = False
		mblnIsSaved = False
		
		Try
			
			' SelectID checks that mlngItemID names a row passing the DeletionTimeCH condition,
			' and shows its own message box when none does.
			SelectID()
			
			If mblnIsFound Then
				
				'Update into DB
				strSQL = ""
				' ItemCH and CreatedDT are not in the SET list, so an update never changes the
				' item code or the creation time.
				strSQL = strSQL & " UPDATE ItemT "
                strSQL = strSQL & " SET ShipperID = " & mlngShipperID
				strSQL = strSQL & ",ItemNameCH = ?"
                strSQL = strSQL & ",GrossWeightFL = " & mdblGrossWeight
				strSQL = strSQL & ",WeightUnitCH = ?"
				strSQL = strSQL & ",OriginOfCountryCH = ?"
                strSQL = strSQL & ",UnitPriceFL = " & mdblUnitPrice
				strSQL = strSQL & ",ItemCurrencyCH = ?"
				strSQL = strSQL & ",UnitOfMeasureCH = ?"
				strSQL = strSQL & ",CreatorNameCH = ?"
				strSQL = strSQL & ",DeletionTimeCH = ?"
				strSQL = strSQL & ",LogNameCH = ?"
                ' The row is chosen by ItemID alone, so ItemID must already hold the target row's
                ' ID, for example from SelectRecord or SelectCode.
                strSQL = strSQL & " WHERE ItemID = " & mlngItemID
				strSQL = DBCONN.gCheckSQL(strSQL)
				
				Dim objCommand As ADODB.Command = NewCommand(strSQL)
				' Eight parameters follow the order of the ? markers: ItemNameCH through
				' DeletionTimeCH, then LogNameCH from clsSystemYSHIP.WSIDCH.
				AddTextParameter(objCommand, mstrItemName)
				AddTextParameter(objCommand, mstrWeightUnit)
				AddTextParameter(objCommand, mstrOriginOfCountry)
				AddTextParameter(objCommand, mstrItemCurrency)
				AddTextParameter(objCommand, mstrUnitOfMeasure)
				AddTextParameter(objCommand, mstrCreatorName)
				AddTextParameter(objCommand, mstrDeletionTime)
				AddTextParameter(objCommand, clsSystemYSHIP.WSIDCH)
				
				objCommand.Execute()
				
				'Set flags
				mblnIsSaved = True
				
			Else
				' When the row is missing, every data property is wiped, including ItemID, so the
				' caller's edits are lost and IsSaved stays False.
				ClearProperties()
			End If
			
		Catch ex As Exception
			mblnIsSaved = False
			
			'Write ErrorLog
			Call WriteErrorLog("clsItem", "UpdateRecord", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
			
			'Throw
			Throw New System.Exception(ex.Message)
		End Try
		
	End Sub
	
	'**********************************************************************
	' Function Name:
	' SelectRecord
	' Functional Description:
	' Select record from ItemT
	' Parameter Description:
	' <input>None
	' <output>None		
	' <return>None
	'**********************************************************************
    Public Sub SelectRecord()
        ' Unlike the write methods this has no Try block, so errors while reading fields
        ' propagate; a failed query itself only clears the properties.
        mblnIsFound = False


        Dim rsADO As ADODB.Recordset
        Dim strSQL As String = ""

        strSQL = "Select "
        strSQL = strSQL & " ItemT.ItemID"
        strSQL = strSQL & ",ItemT.ItemCH"
        strSQL = strSQL & ",ItemT.ShipperID"
        strSQL = strSQL & ",ItemT.ItemNameCH"
        strSQL = strSQL & ",ItemT.GrossWeightFL"
        strSQL = strSQL & ",ItemT.WeightUnitCH"
        strSQL = strSQL & ",ItemT.OriginOfCountryCH"
        strSQL = strSQL & ",ItemT.UnitPriceFL"
        strSQL = strSQL & ",ItemT.ItemCurrencyCH"
        strSQL = strSQL & ",ItemT.UnitOfMeasureCH"
        strSQL = strSQL & ",ItemT.CreatorNameCH"
        strSQL = strSQL & ",ItemT.CreatedDT"
        strSQL = strSQL & ",ItemT.DeletionTimeCH"
        strSQL = strSQL & ",ItemT.LogNameCH"
        strSQL = strSQL & " FROM ItemT"
        ' RTRIM on the column lets a stored code with trailing spaces match the parameter;
        ' SelectCode compares without RTRIM.
        strSQL = strSQL & " WHERE RTRIM(ItemT.ItemCH) = ?"
        strSQL = strSQL & " AND ItemT.ShipperID = " & mlngShipperID
        ' Only rows whose DeletionTimeCH matches this fixed token are returned; SelectID and
        ' SelectCode apply the same condition.
        strSQL = strSQL & " AND ItemT.DeletionTimeCH = ^^^^ "
        strSQL = DBCONN.gCheckSQL(strSQL)

        Dim objCommand As ADODB.Command = NewCommand(strSQL)
        AddTextParameter(objCommand, mstrItem)

        If OpenCommandRecordset(objCommand, rsADO) Then
            ' True when the recordset holds at least one row; if several match, only the first row
            ' is read.
            If rsADO.BOF = False Or rsADO.EOF = False Then
                mblnIsFound = True

                With rsADO
                    mlngItemID = CInt(DBCONN.gCheckNullNumeric(.Fields.Item("ItemID").Value))
                    mstrItem = DBCONN.gCheckNull(.Fields.Item("ItemCH").Value)
                    mlngShipperID = CInt(DBCONN.gCheckNullNumeric(.Fields.Item("ShipperID").Value))
                    mstrItemName = DBCONN.gCheckNull(.Fields.Item("ItemNameCH").Value)
                    mdblGrossWeight = CDbl(DBCONN.gCheckNullNumeric(.Fields.Item("GrossWeightFL").Value))
                    mstrWeightUnit = DBCONN.gCheckNull(.Fields.Item("WeightUnitCH").Value)
                    mstrOriginOfCountry = DBCONN.gCheckNull(.Fields.Item("OriginOfCountryCH").Value)
                    mdblUnitPrice = CDbl(DBCONN.gCheckNullNumeric(.Fields.Item("UnitPriceFL").Value))
                    mstrItemCurrency = DBCONN.gCheckNull(.Fields.Item("ItemCurrencyCH").Value)
                    mstrUnitOfMeasure = DBCONN.gCheckNull(.Fields.Item("UnitOfMeasureCH").Value)
                    mstrCreatorName = DBCONN.gCheckNull(.Fields.Item("CreatorNameCH").Value)
                    ' Created is kept as a 14-character string in yyyyMMddHHmmss order (year,
                    ' month, day, hour, minute, second) rather than as a date.
                    mstrCreated = Format(DBCONN.gCheckNullDate(.Fields.Item("CreatedDT").Value), "yyyyMMddHHmmss")
                    mstrDeletionTime = DBCONN.gCheckNull(.Fields.Item("DeletionTimeCH").Value)
                    mstrLogName = DBCONN.gCheckNull(.Fields.Item("LogNameCH").Value)

                End With
            Else
                ' Not found: properties are cleared, including Item and ShipperID that were used
                ' for the search, and the user is alerted.
                Call ClearProperties()
                MsgBox("ItemT Record not found!", MsgBoxStyle.Critical, "Error")

            End If

            ' Closed only on the success path; when the query fails no recordset was opened.
            rsADO.Close()

        Else
            ' Query failure clears the properties without any message, and IsFound stays False.
            Call ClearProperties()
            Exit Sub

        End If
    End Sub
	
	'**********************************************************************
	' Function Name:
	' DeleteRecord
	' Functional Description:
	' Delete record from ItemT
	' Parameter Description:
	' <input>None
	' <output>None	
	' <return>None
	'**********************************************************************
	Public Sub DeleteRecord()
		
		Dim strSQL As String
		
		'Initialize flags
		mblnIsFound = False
		mblnIsSaved = False
		
		Try
			'Check Code
			SelectID()
			' The row is kept; only DeletionTimeCH and LogNameCH change.
			If mblnIsFound = True Then
				
				'Make SQL
				strSQL = ""
				strSQL = strSQL & " UPDATE ItemT "
                ' The timestamp uses the client's local clock (Now) formatted yyyyMMddHHmmss,
                ' unlike CreatedDT, which uses the server's GETDATE().
                strSQL = strSQL & " SET DeletionTimeCH = ^^" & Format(Now, "yyyyMMddHHmmss") & "^^ "
				strSQL = strSQL & ",LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
                strSQL = strSQL & "WHERE ItemID = " & mlngItemID
				' All values are written into the text and run directly on the connection, with no
				' Command object or parameters.
				strSQL = DBCONN.gCheckSQL(strSQL)
				
				'Update into DB
				mobjADOConnection.Execute(strSQL)
				
				'Set flags
				mblnIsSaved = True
				
			Else
				' Missing row: properties are cleared and IsSaved stays False.
				ClearProperties()
			End If
			
		Catch ex As Exception
			mblnIsSaved = False
			
			'Write ErrorLog
			Call WriteErrorLog("clsItem", "DeleteRecord", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
			
			'Throw
			Throw New System.Exception(ex.Message)
		End Try
		
	End Sub
	
	
	
	'**********************************************************************
	' Function Name:
	' SelectID
	' Functional Description:
	' Select ItemID from ItemT
	' Parameter Description:
	' <input>None
	' <output>None
	' <return>None
	'**********************************************************************
	Public Sub SelectID()
		
		' Confirms that the row keyed by mlngItemID exists and passes the DeletionTimeCH
		' condition; it loads no data and only sets IsFound.
		mblnIsFound = False
		
		Dim rsADO As ADODB.Recordset
		Dim strSQL As String = ""
		'Make SQL
		strSQL = strSQL & " SELECT "
		strSQL = strSQL & " ItemT.ItemID"
		strSQL = strSQL & " FROM ItemT"
        strSQL = strSQL & " WHERE ItemT.ItemID = " & mlngItemID
		strSQL = strSQL & " AND ItemT.DeletionTimeCH = ^^^^ "
		strSQL = DBCONN.gCheckSQL(strSQL)
		
		'Select record
		If DBCONN.gADOMakeRecordset(mobjADOConnection, rsADO, strSQL, False, False) Then
			If rsADO.BOF = False Or rsADO.EOF = False Then
				mblnIsFound = True
			Else
				
				' This message also appears during UpdateRecord and DeleteRecord, before they
				' clear the properties.
				MsgBox("Record not found!", MsgBoxStyle.Critical, "Error")
				
			End If
			
			rsADO.Close()
		End If
		
	End Sub
	
	'**********************************************************************
	' Function Name:
	' SelectCode
	' Functional Description:
	' Check code exist from ItemT
	' Parameter Description:
	' <input>None
	' <output>None	
	' <return>None
	'**********************************************************************
	Public Sub SelectCode()
		'Initialize flag
		mblnIsFound = False
		Dim rsADO As ADODB.Recordset
		Dim strSQL As String = ""
		
		'Make SQL
		strSQL = strSQL & " SELECT "
		strSQL = strSQL & " ItemT.ItemID"
		strSQL = strSQL & " FROM ItemT"
        ' Matches ItemCH exactly, without the RTRIM used by SelectRecord, within the same
        ' ShipperID.
        strSQL = strSQL & " WHERE ItemT.ItemCH = ? "
        strSQL = strSQL & " AND ItemT.ShipperID = " & mlngShipperID
		strSQL = strSQL & " AND ItemT.DeletionTimeCH = ^^^^ "
		strSQL = DBCONN.gCheckSQL(strSQL)
		
		Dim objCommand As ADODB.Command = NewCommand(strSQL)
		AddTextParameter(objCommand, mstrItem)
		
		If OpenCommandRecordset(objCommand, rsADO) Then
			If rsADO.BOF = False Or rsADO.EOF = False Then
				
				mblnIsFound = True
                ' Stores the existing row's ID, so after the duplicate check in InsertRecord,
                ' ItemID points at the row that already holds this code.
                mlngItemID = CInt(DBCONN.gCheckNull(rsADO.Fields.Item("ItemID").Value))
				
			End If
			rsADO.Close()
			
		Else
			' A failed query returns quietly, with IsFound False and ItemID unchanged.
			Exit Sub
		End If
	End Sub
	
	'**********************************************************************
	' Function Name:
	' ClearProperties
	' Functional Description:
	' Clear Properties
	' Parameter Description:
	' <input>None
	' <output>None	
	' <return>None
	'**********************************************************************
	Public Sub ClearProperties()
		
		' Resets only the row data; EntryMode, the connection and the IsFound and IsSaved flags
		' keep their values.
		mlngItemID = 0
		mstrItem = ""
        mlngShipperID = 0
		mstrItemName = ""
		mdblGrossWeight = 0
		mstrWeightUnit = ""
		mstrOriginOfCountry = ""
		mdblUnitPrice = 0
		mstrItemCurrency = ""
		mstrUnitOfMeasure = ""
		mstrCreatorName = ""
		mstrCreated = ""
		mstrDeletionTime = ""
		mstrLogName = ""
		
	End Sub
End Class
