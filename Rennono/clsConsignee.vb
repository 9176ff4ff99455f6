' Keeps one consignee and its address in memory and stores them in two tables, AddressT and
' ConsigneeT, through the ADO connection the caller hands in. Insert, update and delete each work
' on the address row first, and touch the consignee row only when the address step sets the saved
' flag, because the consignee row carries the AddressID. SelectRecord fills every field from a
' join of both tables, keyed by ConsigneeID. The saved and found flags are shared state: each step
' resets them, the lookups set them, and callers read them through IsSaved and IsFound after a
' call. Deletes never remove rows; they stamp DeletionTimeCH, and every lookup filters on that
' column.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System
Imports YSHIPDB_Common.DBCONN

''' <summary>
''' Set ADOConnection before calling any database method, since every command and recordset in this
''' class runs on that one connection.
''' </summary>
Friend Class clsConsignee
	
	Private mstrEntryMode As String
    ''' <summary>
    ''' Key for SelectRecord, SelectID, UpdateRecordConsignee and DeleteRecordConsignee. SelectCode
    ''' overwrites it when it finds a matching row.
    ''' </summary>
    Private mlngConsigneeID As Integer
	Private mlngAddressID As Integer
	Private mlngShipperID As Integer
	Private mstrConsigneeName As String
	Private mstrConsigneeKanaName As String
	Private mstrLanguageType As String
	Private mstrEmailType As String
	Private mstrCreated As String
	''' <summary>
	''' Bound as a parameter on insert and update. The delete methods write their timestamp straight
	''' into the table and leave this field unchanged.
	''' </summary>
	Private mstrDeletionTime As String
	Private mstrLogName As String
	Private mstrPostalNumber As String
	Private mstrAttention As String
	Private mstrAddress1 As String
	Private mstrAddress2 As String
	Private mstrAddress3 As String
	Private mstrAddress4 As String
	Private mstrTelephone As String
	Private mstrFax As String
	Private mstrMobile As String
	Private mstrEMail As String
	Private mstrHomepage As String
	Private mstrCountry As String
	Private mstrCreatorName As String
	''' <summary>
	''' Held late-bound as Object. It is assigned to each Command's ActiveConnection, passed to
	''' gADOMakeRecordset, and used directly for the delete statements.
	''' </summary>
	Private mobjADOConnection As Object
	''' <summary>
	''' Set to True only after a statement has executed without throwing. The Insert, Update and
	''' Delete wrappers reset it between steps and test it to decide whether the consignee step
	''' runs.
	''' </summary>
	Private mblnIsSaved As Boolean
    ''' <summary>
    ''' Set by SelectID, SelectCode and SelectRecord when their query returns a row. The caller
    ''' reads it through IsFound.
    ''' </summary>
    Private mblnIsFound As Boolean
	'プロパティ

	Public Property EntryMode() As String
		Get
			EntryMode = mstrEntryMode
		End Get
		Set(ByVal Value As String)
			mstrEntryMode = Value
		End Set
	End Property
	Public WriteOnly Property ADOConnection() As Object
		
		Set(ByVal Value As Object)
			mobjADOConnection = Value
		End Set
	End Property
	''' <summary>
	''' Returns the Boolean wrapped as Object, which is why the wrapper methods convert it with
	''' CBool before testing it.
	''' </summary>
	Public ReadOnly Property IsSaved() As Object
		
		Get
			IsSaved = mblnIsSaved
		End Get
	End Property
    Public ReadOnly Property IsFound() As Object
        
        Get
            IsFound = mblnIsFound
        End Get
    End Property
    '------------------------------------------------------------------------------------------------------------
    Public Property ConsigneeID() As Integer
        Get
            ConsigneeID = mlngConsigneeID
        End Get
        Set(ByVal Value As Integer)
            mlngConsigneeID = Value
        End Set
    End Property
    '------------------------------------------------------------------------------------------------------------
    Public Property ShipperID() As Integer
        Get
            ShipperID = mlngShipperID
        End Get
        Set(ByVal Value As Integer)
            mlngShipperID = Value
        End Set
    End Property
    '------------------------------------------------------------------------------------------------------------
    Public Property AddressID() As Integer
        Get
            AddressID = mlngAddressID
        End Get
        Set(ByVal Value As Integer)
            mlngAddressID = Value
        End Set
    End Property
    '------------------------------------------------------------------------------------------------------------
    Public Property ConsigneeName() As String
        Get
            ConsigneeName = mstrConsigneeName
        End Get
        Set(ByVal Value As String)
            mstrConsigneeName = Value
        End Set
    End Property
    Public Property ConsigneeKanaName() As String
        Get
            ConsigneeKanaName = mstrConsigneeKanaName
        End Get
        Set(ByVal Value As String)
            mstrConsigneeKanaName = Value
        End Set
    End Property
    Public Property LanguageType() As String
        Get
            LanguageType = mstrLanguageType
        End Get
        Set(ByVal Value As String)
            mstrLanguageType = Value
        End Set
    End Property
    Public Property EmailType() As String
        Get
            EmailType = mstrEmailType
        End Get
        Set(ByVal Value As String)
            mstrEmailType = Value
        End Set
    End Property
    Public Property Created() As String
        Get
            Created = mstrCreated
        End Get
        Set(ByVal Value As String)
            mstrCreated = Value
        End Set
    End Property
	Public Property DeletionTime() As String
		Get
			DeletionTime = mstrDeletionTime
		End Get
		Set(ByVal Value As String)
			mstrDeletionTime = Value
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
	Public Property PostalNumber() As String
		Get
			PostalNumber = mstrPostalNumber
		End Get
		Set(ByVal Value As String)
			mstrPostalNumber = Value
		End Set
	End Property
	Public Property Attention() As String
		Get
			Attention = mstrAttention
		End Get
		Set(ByVal Value As String)
			mstrAttention = Value
		End Set
	End Property
	Public Property Address1() As String
		Get
			Address1 = mstrAddress1
		End Get
		Set(ByVal Value As String)
			mstrAddress1 = Value
		End Set
	End Property
	Public Property Address2() As String
		Get
			Address2 = mstrAddress2
		End Get
		Set(ByVal Value As String)
			mstrAddress2 = Value
		End Set
	End Property
	Public Property Address3() As String
		Get
			Address3 = mstrAddress3
		End Get
		Set(ByVal Value As String)
			mstrAddress3 = Value
		End Set
	End Property
	Public Property Address4() As String
		Get
			Address4 = mstrAddress4
		End Get
		Set(ByVal Value As String)
			mstrAddress4 = Value
		End Set
	End Property
	Public Property Telephone() As String
		Get
			Telephone = mstrTelephone
		End Get
		Set(ByVal Value As String)
			mstrTelephone = Value
		End Set
	End Property
	Public Property Fax() As String
		Get
			Fax = mstrFax
		End Get
		Set(ByVal Value As String)
			mstrFax = Value
		End Set
	End Property
	Public Property Mobile() As String
		Get
			Mobile = mstrMobile
		End Get
		Set(ByVal Value As String)
			mstrMobile = Value
		End Set
	End Property
	Public Property EMail() As String
		Get
			EMail = mstrEMail
		End Get
		Set(ByVal Value As String)
			mstrEMail = Value
		End Set
	End Property
	Public Property Homepage() As String
		Get
			Homepage = mstrHomepage
		End Get
		Set(ByVal Value As String)
			mstrHomepage = Value
		End Set
	End Property
	Public Property Country() As String
		Get
			Country = mstrCountry
		End Get
		Set(ByVal Value As String)
			mstrCountry = Value
		End Set
	End Property
	Public Property CreatorName() As String
		Get
			CreatorName = mstrCreatorName
		End Get
		Set(ByVal Value As String)
			mstrCreatorName = Value
		End Set
	End Property
	
	'コンストラクタ
    Private Sub Class_Initialize_Renamed()
        
	End Sub
    ''' <summary>
    ''' The initializer is empty, so all strings start as Nothing and all IDs start as 0.
    ''' AddTextParameter turns any Nothing into an empty string before binding.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
	'デストラクタ
	Private Sub Class_Terminate_Renamed()
		
	End Sub

    ''' <summary>
    ''' Builds a plain-text command on the shared connection. Its ? placeholders are filled
    ''' afterwards by AddTextParameter.
    ''' </summary>
    Private Function CreateCommand(ByVal strSQL As String) As ADODB.Command
        Dim objCmd As New ADODB.Command
        objCmd.ActiveConnection = mobjADOConnection
        objCmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        objCmd.CommandText = strSQL
        Return objCmd
    End Function

    ''' <summary>
    ''' Appends one positional input parameter. Nothing becomes "". The size is the text length but
    ''' never below 1, so "ABC" is sent with size 3 and an empty value with size 1. Pass blnUnicode
    ''' as True for the national type adVarWChar and False for adVarChar.
    ''' </summary>
    Private Sub AddTextParameter(ByVal objCmd As ADODB.Command, ByVal strValue As String, ByVal blnUnicode As Boolean)
        Dim strText As String = If(strValue Is Nothing, "", strValue)
        Dim enmType As ADODB.DataTypeEnum = If(blnUnicode, ADODB.DataTypeEnum.adVarWChar, ADODB.DataTypeEnum.adVarChar)
        ' ADO binds ? placeholders by position, so the order of the calls to this method must
        ' match the order of the ? marks in the SQL text.
        objCmd.Parameters.Append(objCmd.CreateParameter("", enmType, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(strText)), strText))
    End Sub
	
	'========================================================================================
	'= InsertRecord
	'========================================================================================
	Public Sub InsertRecord()
        'Address
		mblnIsSaved = False
		' The address row goes in first, because InsertRecordConsignee needs the AddressID this
		' step reads back.
		Call InsertRecordAddress()

		' If the address insert fails to read back an ID, no consignee row is written.
		If CBool(IsSaved) Then
            ''Consignee
			mblnIsSaved = False
            Call InsertRecordConsignee()
        End If
	End Sub
	
	Public Sub InsertRecordAddress()

		'UPGRADE_NOTE: オブジェクト objRS をクリーンアップします。 話:'ms-help://MS.VSCC/commoner/redir/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'をクリックしてください。
		Dim objRS As ADODB.Recordset
		Dim strSQL As String
		
		Try 
            mblnIsSaved = False

            strSQL = ""
            strSQL = strSQL & " INSERT INTO AddressT"
            strSQL = strSQL & " (PostalNumberCH "
            strSQL = strSQL & ",AttentionCH "
            strSQL = strSQL & ",Address1CH"
            strSQL = strSQL & ",Address2CH"
            strSQL = strSQL & ",Address3CH"
            strSQL = strSQL & ",Address4CH"
            strSQL = strSQL & ",TelephoneCH"
            strSQL = strSQL & ",FaxCH"
            strSQL = strSQL & ",MobileCH"
            strSQL = strSQL & ",EMailCH"
            strSQL = strSQL & ",HomepageCH"
            strSQL = strSQL & ",CountryCH"
            strSQL = strSQL & ",CreatorNameCH"
            strSQL = strSQL & ",CreatedDT"
            strSQL = strSQL & ",DeletionTimeCH"
            strSQL = strSQL & ",LogNameCH)"
            strSQL = strSQL & " VALUES"
            strSQL = strSQL & " (?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            strSQL = strSQL & ",?"
            ' CreatorNameCH and LogNameCH get clsSystemYSHIP.WSIDCH inlined into the text, not
            ' mstrCreatorName. CreatedDT takes the server clock through GETDATE().
            strSQL = strSQL & ",^^" & clsSystemYSHIP.WSIDCH & "^^ "
            strSQL = strSQL & ",GETDATE() "
            strSQL = strSQL & ",? "
            strSQL = strSQL & ",^^" & clsSystemYSHIP.WSIDCH & "^^ ) "
            ' Every statement in this class passes through gCheckSQL after its ^^ markers are in
            ' place and before it runs.
            strSQL = gCheckSQL(strSQL)
            Dim objInsertCmd As ADODB.Command = CreateCommand(strSQL)
            ' Thirteen parameters are bound: the twelve address fields in column order, then
            ' DeletionTime for the single ? after GETDATE(). Only the four address lines are
            ' Unicode.
            AddTextParameter(objInsertCmd, mstrPostalNumber, False)
            AddTextParameter(objInsertCmd, mstrAttention, False)
            AddTextParameter(objInsertCmd, mstrAddress1, True)
            AddTextParameter(objInsertCmd, mstrAddress2, True)
            AddTextParameter(objInsertCmd, mstrAddress3, True)
            AddTextParameter(objInsertCmd, mstrAddress4, True)
            AddTextParameter(objInsertCmd, mstrTelephone, False)
            AddTextParameter(objInsertCmd, mstrFax, False)
            AddTextParameter(objInsertCmd, mstrMobile, False)
            AddTextParameter(objInsertCmd, mstrEMail, False)
            AddTextParameter(objInsertCmd, mstrHomepage, False)
            AddTextParameter(objInsertCmd, mstrCountry, False)
            AddTextParameter(objInsertCmd, mstrDeletionTime, False)
            objInsertCmd.Execute()

            strSQL = ""
            strSQL = "SELECT "
            ' @@IDENTITY returns the last identity value generated in the connection's session.
            ' That is why this query runs on the same connection straight after the insert.
            strSQL = strSQL & " @@IDENTITY AS LastInsertID "
            strSQL = gCheckSQL(strSQL)
            If gADOMakeRecordset(mobjADOConnection, objRS, strSQL, False, False) = True Then
                ' Any row at all counts as success, since BOF and EOF are both True only on an
                ' empty recordset.
                If objRS.BOF = False Or objRS.EOF = False Then
                    ' The flag is set before the ID is read, so IsSaved is True even if the
                    ' returned value is null and gCheckNullNumeric gives back its fallback.
                    mblnIsSaved = True
                    '正常に登録された場合
                    mlngAddressID = gCheckNullNumeric(objRS.Fields("LastInsertID"))
                Else
                    ' The insert has already committed at this point. Only the ID read-back
                    ' failed, so IsSaved stays False and InsertRecord skips the consignee.
                    MsgBox("AdressID not found!", MsgBoxStyle.Critical, "Error")
                End If
                objRS.Close()
                objRS = Nothing
            End If
        Catch ex As System.Exception

            ' Logs the message and stack trace, then throws a new exception that carries only the
            ' message. The original stack trace survives only in the log.
            Call WriteErrorLog("clsConsignee", "InsertRecordAddress", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
    Public Sub InsertRecordConsignee()
        Dim strSQL As String

        Try
            'Consigneeを挿入する前に既に存在するか確認する
            mblnIsFound = False
            '------------------------------------------------------------------------------------------------------------
            Call SelectCode()

            ' SelectCode looks for a row with the same name, ShipperID and AddressID that also
            ' passes the DeletionTimeCH filter. On a match it warns the user, leaves IsSaved
            ' False, and leaves mlngConsigneeID holding the existing row's ID.
            If Not mblnIsFound Then
                '------------------------------------------------------------------------------------------------------------
                strSQL = ""
                strSQL = strSQL & " INSERT INTO ConsigneeT"
                strSQL = strSQL & " (AddressID"
                strSQL = strSQL & ",ShipperID"
                strSQL = strSQL & ",ConsigneeNameCH"
                strSQL = strSQL & ",ConsigneeKanaNameCH"
                strSQL = strSQL & ",LanguageTypeCH"
                strSQL = strSQL & ",EmailTypeCH"
                strSQL = strSQL & ",CreatorNameCH"
                strSQL = strSQL & ",CreatedDT"
                strSQL = strSQL & ",DeletionTimeCH"
                strSQL = strSQL & ",LogNameCH)"
                strSQL = strSQL & " VALUES "
                ' The two IDs are Integers and are concatenated as digits. Only the five text
                ' values are bound as parameters.
                strSQL = strSQL & " (" & mlngAddressID
                strSQL = strSQL & "," & mlngShipperID
                strSQL = strSQL & ",? "
                strSQL = strSQL & ",? "
                strSQL = strSQL & ",? "
                strSQL = strSQL & ",? "
                strSQL = strSQL & ",^^" & clsSystemYSHIP.WSIDCH & "^^ "
                strSQL = strSQL & ",GETDATE()"
                strSQL = strSQL & ",? "
                strSQL = strSQL & ",^^" & clsSystemYSHIP.WSIDCH & "^^ ) "
                strSQL = gCheckSQL(strSQL)
                Dim objInsertCmd As ADODB.Command = CreateCommand(strSQL)
                AddTextParameter(objInsertCmd, mstrConsigneeName, True)
                AddTextParameter(objInsertCmd, mstrConsigneeKanaName, True)
                AddTextParameter(objInsertCmd, mstrLanguageType, False)
                AddTextParameter(objInsertCmd, mstrEmailType, False)
                AddTextParameter(objInsertCmd, mstrDeletionTime, False)
                objInsertCmd.Execute()

                ' No identity read-back happens here, so mlngConsigneeID is not updated with the
                ' new row's ID.
                mblnIsSaved = True
                '------------------------------------------------------------------------------------------------------------
            Else
                MsgBox("Consignee Already Exist!", MsgBoxStyle.Exclamation, "Warning")
            End If
        Catch ex As System.Exception

            Call WriteErrorLog("clsConsignee", "InsertRecordConsignee", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try

    End Sub
	
	'========================================================================================
	'= UpdateRecord
	'========================================================================================
	Public Sub UpdateRecord()
        'Address
		mblnIsSaved = False
		' Same order as insert: the consignee update runs only if the address step set IsSaved.
		Call UpdateRecordAddress()

		If CBool(IsSaved) Then
            'Consignee
			mblnIsSaved = False
            Call UpdateRecordConsignee()

        End If
	End Sub
    Public Sub UpdateRecordAddress()
		Dim strSQL As String

		Try
            mblnIsFound = False
            ' The existence check is SelectID, which tests the consignee by mlngConsigneeID, while
            ' the UPDATE below targets mlngAddressID. Both IDs must therefore be loaded first, for
            ' example by SelectRecord.
            Call SelectID()

			If mblnIsFound Then
                strSQL = ""
                strSQL = strSQL & " UPDATE AddressT"
                strSQL = strSQL & " SET PostalNumberCH = ?"
                strSQL = strSQL & ",AttentionCH = ?"
                strSQL = strSQL & ",Address1CH = ?"
                strSQL = strSQL & ",Address2CH = ?"
                strSQL = strSQL & ",Address3CH = ?"
                strSQL = strSQL & ",Address4CH = ?"
                strSQL = strSQL & ",TelephoneCH = ?"
                strSQL = strSQL & ",FaxCH = ?"
                strSQL = strSQL & ",MobileCH = ?"
                strSQL = strSQL & ",EMailCH = ?"
                strSQL = strSQL & ",HomepageCH = ?"
                strSQL = strSQL & ",CountryCH = ?"
                strSQL = strSQL & ",CreatorNameCH = ?"
                strSQL = strSQL & ",DeletionTimeCH = ?"
                ' CreatedDT is left alone. LogNameCH is overwritten with the inlined
                ' clsSystemYSHIP.WSIDCH.
                strSQL = strSQL & ",LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                strSQL = strSQL & " WHERE AddressID = " & mlngAddressID
                strSQL = gCheckSQL(strSQL)
                Dim objUpdateCmd As ADODB.Command = CreateCommand(strSQL)
                AddTextParameter(objUpdateCmd, mstrPostalNumber, False)
                AddTextParameter(objUpdateCmd, mstrAttention, False)
                AddTextParameter(objUpdateCmd, mstrAddress1, True)
                AddTextParameter(objUpdateCmd, mstrAddress2, True)
                AddTextParameter(objUpdateCmd, mstrAddress3, True)
                AddTextParameter(objUpdateCmd, mstrAddress4, True)
                AddTextParameter(objUpdateCmd, mstrTelephone, False)
                AddTextParameter(objUpdateCmd, mstrFax, False)
                AddTextParameter(objUpdateCmd, mstrMobile, False)
                AddTextParameter(objUpdateCmd, mstrEMail, False)
                AddTextParameter(objUpdateCmd, mstrHomepage, False)
                AddTextParameter(objUpdateCmd, mstrCountry, False)
                ' Unlike the insert, CreatorNameCH is bound here from mstrCreatorName. That makes
                ' fourteen parameters: the twelve address fields, then creator, then DeletionTime.
                AddTextParameter(objUpdateCmd, mstrCreatorName, False)
                AddTextParameter(objUpdateCmd, mstrDeletionTime, False)
                objUpdateCmd.Execute()

                mblnIsSaved = True
            Else
                ' When the consignee is not found, every field is wiped, including the IDs and
                ' flags. The caller's pending edits are lost, and UpdateRecord skips the consignee
                ' step.
                Call ClearProperties()
            End If
        Catch ex As System.Exception

            Call WriteErrorLog("clsConsignee", "UpdateRecordAddress", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
    Public Sub UpdateRecordConsignee()
        Dim strSQL As String

        Try
            mblnIsFound = False
            '------------------------------------------------------------------------------------------------------------
            Call SelectID()

            ' SelectID runs again here, so a full UpdateRecord queries the same consignee twice.
            If mblnIsFound Then
                '------------------------------------------------------------------------------------------------------------
                strSQL = ""
                strSQL = strSQL & " UPDATE ConsigneeT"
                ' ShipperID and AddressID are rewritten from the in-memory values, so a zeroed
                ' field would be saved as 0.
                strSQL = strSQL & " SET ShipperID = " & mlngShipperID
                strSQL = strSQL & ",AddressID = " & mlngAddressID
                strSQL = strSQL & ",ConsigneeNameCH = ?"
                strSQL = strSQL & ",ConsigneeKanaNameCH = ?"
                strSQL = strSQL & ",LanguageTypeCH = ?"
                strSQL = strSQL & ",EmailTypeCH = ?"
                strSQL = strSQL & ",DeletionTimeCH = ?"
                strSQL = strSQL & ",LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                strSQL = strSQL & " WHERE ConsigneeID = " & mlngConsigneeID
                strSQL = gCheckSQL(strSQL)
                Dim objUpdateCmd As ADODB.Command = CreateCommand(strSQL)
                AddTextParameter(objUpdateCmd, mstrConsigneeName, True)
                AddTextParameter(objUpdateCmd, mstrConsigneeKanaName, True)
                AddTextParameter(objUpdateCmd, mstrLanguageType, False)
                AddTextParameter(objUpdateCmd, mstrEmailType, False)
                AddTextParameter(objUpdateCmd, mstrDeletionTime, False)
                objUpdateCmd.Execute()

                mblnIsSaved = True
                '------------------------------------------------------------------------------------------------------------
            Else
                Call ClearProperties()
            End If
        Catch ex As System.Exception

            Call WriteErrorLog("clsConsignee", "UpdateRecordConsignee", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
	'========================================================================================
	'= SelectRecord
	'========================================================================================
    Public Sub SelectRecord()
        'UPGRADE_NOTE: オブジェクト objRS をクリーンアップします。 話:'ms-help://MS.VSCC/commoner/redir/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'をクリックしてください。
        Dim objRS As ADODB.Recordset
        Dim strSQL As String
        '------------------------------------------------------------------------------------------------------------
        mblnIsFound = False
        strSQL = ""
        strSQL = "Select "
        strSQL = strSQL & " ConsigneeT.ConsigneeID"
        strSQL = strSQL & ",ConsigneeT.AddressID"
        strSQL = strSQL & ",ConsigneeT.ShipperID"
        ' Names come back converted to nchar(60), and address lines below to nchar(35). SQL Server
        ' pads these with spaces to the fixed width, and this method does not trim them itself.
        strSQL = strSQL & ",Convert(nchar(60),ConsigneeT.ConsigneeNameCH) as ConsigneeNameCH"
        strSQL = strSQL & ",Convert(nchar(60),ConsigneeT.ConsigneeKanaNameCH) as ConsigneeKanaNameCH"
        strSQL = strSQL & ",ConsigneeT.CreatedDT"
        strSQL = strSQL & ",ConsigneeT.DeletionTimeCH"
        strSQL = strSQL & ",ConsigneeT.LanguageTypeCH"
        strSQL = strSQL & ",ConsigneeT.EmailTypeCH"
        strSQL = strSQL & ",ConsigneeT.LogNameCH"
        '------------------------------------------------------------------------------------------------------------
        strSQL = strSQL & ",AddressT.AttentionCH"
        strSQL = strSQL & ",Convert(nchar(35),AddressT.Address1CH) as Address1CH"
        strSQL = strSQL & ",Convert(nchar(35),AddressT.Address2CH) as Address2CH"
        strSQL = strSQL & ",Convert(nchar(35),AddressT.Address3CH) as Address3CH"
        strSQL = strSQL & ",Convert(nchar(35),AddressT.Address4CH) as Address4CH"
        strSQL = strSQL & ",AddressT.PostalNumberCH"
        strSQL = strSQL & ",AddressT.TelephoneCH"
        strSQL = strSQL & ",AddressT.FaxCH"
        strSQL = strSQL & ",AddressT.MobileCH"
        strSQL = strSQL & ",AddressT.EMailCH"
        strSQL = strSQL & ",AddressT.HomepageCH"
        strSQL = strSQL & ",AddressT.CreatorNameCH"
        strSQL = strSQL & ",AddressT.CountryCH"
        strSQL = strSQL & " FROM ConsigneeT"
        strSQL = strSQL & " INNER JOIN AddressT"
        strSQL = strSQL & " ON ConsigneeT.AddressID = AddressT.AddressID"
        ' Also filters on DeletionTimeCH, the column that the delete methods stamp. A consignee
        ' with a stamped value is not loaded.
        strSQL = strSQL & " WHERE ConsigneeT.ConsigneeID = " & mlngConsigneeID
        '------------------------------------------------------------------------------------------------------------
        strSQL = strSQL & " AND ConsigneeT.DeletionTimeCH = ^^^^ "

        strSQL = gCheckSQL(strSQL)
        ' gADOMakeRecordset fills objRS by reference and returns True when the recordset was
        ' opened.
        If gADOMakeRecordset(mobjADOConnection, objRS, strSQL, False, False) = True Then
            If objRS.BOF = False Or objRS.EOF = False Then
                mblnIsFound = True
                With objRS
                    mlngConsigneeID = gCheckNullNumeric(.Fields("ConsigneeID"))
                    mlngAddressID = gCheckNullNumeric(.Fields("AddressID"))
                    mlngShipperID = gCheckNullNumeric(.Fields("ShipperID"))
                    mstrConsigneeName = gCheckNull(.Fields("ConsigneeNameCH"))
                    mstrConsigneeKanaName = gCheckNull(.Fields("ConsigneeKanaNameCH"))
                    ' The date becomes a 14-character string from year to seconds. This is the
                    ' same layout the delete methods write into DeletionTimeCH.
                    mstrCreated = Format(gCheckNullDate(.Fields("CreatedDT")), "yyyyMMddHHmmss")
                    mstrDeletionTime = gCheckNull(.Fields("DeletionTimeCH"))
                    mstrLogName = gCheckNull(.Fields("LogNameCH"))
                    '<------2013/11/06 
                    mstrAttention = gCheckNull(.Fields("AttentionCH"))
                    mstrAddress1 = gCheckNull(.Fields("Address1CH"))
                    mstrAddress2 = gCheckNull(.Fields("Address2CH"))
                    mstrAddress3 = gCheckNull(.Fields("Address3CH"))
                    mstrAddress4 = gCheckNull(.Fields("Address4CH"))
                    mstrPostalNumber = gCheckNull(.Fields("PostalNumberCH"))
                    mstrTelephone = gCheckNull(.Fields("TelephoneCH"))
                    mstrFax = gCheckNull(.Fields("FaxCH"))
                    mstrMobile = gCheckNull(.Fields("MobileCH"))
                    mstrEMail = gCheckNull(.Fields("EMailCH"))
                    mstrHomepage = gCheckNull(.Fields("HomepageCH"))
                    mstrCountry = gCheckNull(.Fields("CountryCH"))
                    mstrCreatorName = gCheckNull(.Fields("CreatorNameCH"))
                    mstrLanguageType = gCheckNull(.Fields("LanguageTypeCH"))
                    mstrEmailType = gCheckNull(.Fields("EmailTypeCH"))
                    '------2013/11/06
                End With
            Else
                ' On no match, every field is cleared before the message, so IsFound is False and
                ' the IDs become 0.
                Call ClearProperties()
                MsgBox("Record not found!", MsgBoxStyle.Critical, "Error")
            End If
            objRS.Close()
            objRS = Nothing
        Else
            ' If the recordset could not be opened, fields are cleared without any message.
            Call ClearProperties()
        End If
    End Sub
	
	'========================================================================================
	'= DeleteRecord
	'========================================================================================
	Public Sub DeleteRecord()
        'Address
		mblnIsSaved = False
		' The address row is stamped first. The consignee row is stamped only if that step set
		' IsSaved.
		Call DeleteRecordAddress()

		If CBool(IsSaved) Then
            'Consignee
			mblnIsSaved = False
            Call DeleteRecordConsignee()
        End If
    End Sub
    Public Sub DeleteRecordAddress()
		
		Dim strSQL As String
		
		Try
            mblnIsFound = False
            Call SelectID()

			If mblnIsFound Then
                strSQL = ""
                strSQL = strSQL & " UPDATE AddressT"
                ' The timestamp comes from the client clock through Now(), while inserts take
                ' CreatedDT from the server's GETDATE(). The two clocks can differ.
                strSQL = strSQL & " SET DeletionTimeCH = ^^" & Format(Now(), "yyyyMMddHHmmss") & "^^ "
                strSQL = strSQL & ",LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
                strSQL = strSQL & " WHERE AddressID = " & mlngAddressID
                strSQL = gCheckSQL(strSQL)
                ' Runs directly on the connection without parameters, because every value is
                ' inlined: the formatted timestamp, clsSystemYSHIP.WSIDCH and an integer ID.
                mobjADOConnection.Execute(strSQL)
                mblnIsSaved = True
            Else
                Call ClearProperties()
            End If
        Catch ex As System.Exception

            Call WriteErrorLog("clsConsignee", "DeleteRecordAddress", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
    Public Sub DeleteRecordConsignee()

        Dim strSQL As String

        Try
            mblnIsFound = False
            Call SelectID()

            ' As with the address update, this check uses mlngConsigneeID. A miss clears all
            ' fields, including the AddressID the caller may still need.
            If mblnIsFound Then
                strSQL = ""
                strSQL = strSQL & " UPDATE ConsigneeT "
                strSQL = strSQL & " SET DeletionTimeCH = ^^" & Format(Now(), "yyyyMMddHHmmss") & "^^ "
                strSQL = strSQL & ",LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
                strSQL = strSQL & "WHERE ConsigneeID = " & mlngConsigneeID
                strSQL = gCheckSQL(strSQL)
                mobjADOConnection.Execute(strSQL)

                mblnIsSaved = True
            Else
                Call ClearProperties()
            End If
        Catch ex As System.Exception

            Call WriteErrorLog("clsConsignee", "DeleteRecordConsignee", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
    '========================================================================================
    '= SelectID
    '========================================================================================
    Public Sub SelectID()
        'UPGRADE_NOTE: オブジェクト objRS をクリーンアップします。 話:'ms-help://MS.VSCC/commoner/redir/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'をクリックしてください。
        Dim objRS As ADODB.Recordset
        ' SelectID only sets IsFound, loading nothing else. It has no Try block, so a query error
        ' surfaces in the calling method's Catch and is logged under that method's name.
        Dim strSQL As String
        '------------------------------------------------------------------------------------------------------------
        mblnIsFound = False
        '------------------------------------------------------------------------------------------------------------
        strSQL = ""
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & " ConsigneeT.ConsigneeID"
        strSQL = strSQL & " FROM ConsigneeT"
        strSQL = strSQL & " INNER JOIN AddressT"
        strSQL = strSQL & " ON ConsigneeT.AddressID = AddressT.AddressID"
        strSQL = strSQL & " WHERE ConsigneeT.ConsigneeID = " & mlngConsigneeID
        ' The join to AddressT means a consignee whose AddressID has no matching address row is
        ' reported as not found.
        strSQL = strSQL & " AND ConsigneeT.DeletionTimeCH = ^^^^ "
        '------------------------------------------------------------------------------------------------------------
        strSQL = gCheckSQL(strSQL)
        ' If gADOMakeRecordset returns False, IsFound stays False and no message is shown here.
        If gADOMakeRecordset(mobjADOConnection, objRS, strSQL, False, False) = True Then
            If objRS.BOF = False Or objRS.EOF = False Then
                '------------------------------------------------------------------------------------------------------------
                mblnIsFound = True
                '------------------------------------------------------------------------------------------------------------
            Else
                ' The user sees this message before the calling update or delete clears all
                ' fields.
                MsgBox("Record not found!", MsgBoxStyle.Critical, "Error")
            End If
            objRS.Close()
            objRS = Nothing
        End If
    End Sub
    '========================================================================================
    '= SelectCode
    '========================================================================================
    Public Sub SelectCode()
        'UPGRADE_NOTE: オブジェクト objRS をクリーンアップします。 話:'ms-help://MS.VSCC/commoner/redir/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'をクリックしてください。
        Dim objRS As ADODB.Recordset
        ' Duplicate lookup used before inserting a consignee. It matches on name, ShipperID and
        ' AddressID rather than on ConsigneeID.
        Dim strSQL As String

        Try

            mblnIsFound = False

            strSQL = ""
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & " ConsigneeT.ConsigneeID"
            strSQL = strSQL & " FROM ConsigneeT"
            strSQL = strSQL & " WHERE ConsigneeT.ConsigneeNameCH = ? "
            ' ShipperID and AddressID are inlined between ^^ markers, unlike the other queries,
            ' where integer IDs are concatenated bare.
            strSQL = strSQL & " AND ConsigneeT.ShipperID = ^^" & mlngShipperID & "^^ "
            strSQL = strSQL & " AND ConsigneeT.AddressID = ^^" & mlngAddressID & "^^ "
            strSQL = strSQL & " AND ConsigneeT.DeletionTimeCH = ^^^^ "

            strSQL = gCheckSQL(strSQL)
            Dim objSelectCmd As ADODB.Command = CreateCommand(strSQL)
            ' Only the name is bound, as Unicode, matching how InsertRecordConsignee writes
            ' ConsigneeNameCH.
            AddTextParameter(objSelectCmd, mstrConsigneeName, True)
            ' Command.Execute returns the result rows directly, without going through
            ' gADOMakeRecordset, so the Nothing check below stands in for that helper's return
            ' flag.
            objRS = objSelectCmd.Execute()
            If objRS IsNot Nothing Then
                If objRS.BOF = False Or objRS.EOF = False Then
                    mblnIsFound = True
                    ' Only the first matching row's ID is kept. Any further duplicates are
                    ' ignored.
                    mlngConsigneeID = gCheckNullNumeric(objRS.Fields("ConsigneeID"))

                End If
                objRS.Close()
                objRS = Nothing
            End If
        Catch ex As System.Exception

            Call WriteErrorLog("clsConsignee", "SelectCode", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Sub
    '========================================================================================
    '= ClearProperties
    '========================================================================================
    Public Sub ClearProperties()

        ' Resets every data field to 0 or "" and both flags to False. The connection and EntryMode
        ' are kept, so the object can be reused on the same connection.
        mlngConsigneeID = 0
        mlngAddressID = 0
        mlngShipperID = 0
        mstrConsigneeName = ""
        mstrConsigneeKanaName = ""
        mstrEmailType = ""
        mstrLanguageType = ""
        mstrCreated = ""
        mstrDeletionTime = ""
        mstrLogName = ""

        mstrPostalNumber = ""
        mstrAttention = ""
        mstrAddress1 = ""
        mstrAddress2 = ""
        mstrAddress3 = ""
        mstrAddress4 = ""
        mstrTelephone = ""
        mstrFax = ""
        mstrMobile = ""
        mstrEMail = ""
        mstrHomepage = ""
        mstrCountry = ""
        mstrCreatorName = ""

        mblnIsSaved = False
        mblnIsFound = False
    End Sub
End Class
