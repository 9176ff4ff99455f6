' Holds shared connection settings and opens SQL Server connections through SqlClient or ADO, with
' helpers that build ADO recordsets, escape SQL text and turn database values into plain strings,
' numbers or dates. The public server, database, user and password fields must be set before
' connecting, since both connect paths build strConn from them. ConnectADODB writes strConn and
' gADOConnectToDB then reads it, so that order matters.
Option Explicit On


Imports System.Data.SqlClient
Imports ADODB

Public Module DBCONN

    ''' <summary>
    ''' Last connection string built by either connect function; gADOConnectToDB opens whatever is
    ''' stored here.
    ''' </summary>
    Public strConn As String = ""
    Public DBDRIVER As String = ""
    Public DBSERVER As String = ""
    Public DBNAME As String = ""
    Public DBUSER As String = ""
    Public DBPASS As String = ""

    ''' <summary>
    ''' Opens con with a string built from the shared settings and binds cmd to it; any exception is
    ''' printed to debug output and returned as False.
    ''' </summary>
    Public Function Connect(ByRef con As SqlConnection, ByRef cmd As SqlCommand) As Boolean
        Dim Err As Exception

        Debug.Print("--- SqlClient Connect ---")
        Debug.Print(DBSERVER)
        Debug.Print(DBNAME)

        Try
            strConn = "server=" & DBSERVER & ";database=" & DBNAME & ";uid=" & DBUSER & ";pwd=" & DBPASS & ""
            con.ConnectionString = strConn
            con.Open()
            cmd.Connection = con
        Catch Err
            Debug.Print(Err.Message)
            Return False
        End Try
        Return True
    End Function

    Public Function ConnectADODB(ByVal cDB As ADODB.Connection) As Boolean
        Debug.Print("--- ADODB Connect ---")
        Debug.Print(DBSERVER)
        Debug.Print(DBNAME)

        ' OLE DB form of the same settings, stored in strConn so the next call uses it.
        strConn = "Provider=SQLOLEDB; Password=" & DBPASS & ";Persist Security Info=True;User ID=" & DBUSER & ";Initial Catalog=" & DBNAME & ";Data Source=" & DBSERVER & ""

        Return gADOConnectToDB(cDB)
    End Function

    Public Function gADOConnectToDB(ByRef aCn As ADODB.Connection) As Boolean
        ' Any failure while setting the mode or opening jumps to L0, so callers only see True or
        ' False.
        On Error GoTo L0
        aCn.Mode = ConnectModeEnum.adModeReadWrite
        aCn.ConnectionString = strConn
        aCn.Open()
        gADOConnectToDB = True
        On Error GoTo 0
        Exit Function
L0:
        gADOConnectToDB = False
    End Function

    ''' <summary>
    ''' Replaces aRs with a new client-side keyset recordset over astrSQL; the lock type comes from
    ''' the two flags, and pessimistic is ignored unless writable is set. Errors appear in a message
    ''' box and return False.
    ''' </summary>
    Public Function gADOMakeRecordset(ByRef aCn As ADODB.Connection, ByRef aRs As ADODB.Recordset, ByRef astrSQL As String, Optional ByVal ablnWritable As Boolean = False, Optional ByVal ablnPessimistic As Boolean = False) As Boolean
        Dim Err As Exception
        Try
            aRs = New ADODB.Recordset()
            With aRs
                .ActiveConnection = aCn
                .CursorLocation = CursorLocationEnum.adUseClient
                .CursorType = CursorTypeEnum.adOpenKeyset
                If ablnWritable Then
                    If ablnPessimistic Then
                        .LockType = LockTypeEnum.adLockPessimistic
                    Else
                        .LockType = LockTypeEnum.adLockOptimistic
                    End If
                Else
                    .LockType = LockTypeEnum.adLockReadOnly
                End If
                .Properties("IRowsetIdentity").Value = True
                .Open(astrSQL, , , , CommandTypeEnum.adCmdText)
            End With

            gADOMakeRecordset = True
        Catch Err
            MsgBox(Err.Message)
            gADOMakeRecordset = False
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a SQL literal, then turns each "^^"
    ''' into one quote. For example, O'Neil^^s becomes O''Neil's.
    ''' </summary>
    Public Function gCheckSQL(ByVal astrCheckSQL As String) As String
        Dim anIndex
        anIndex = 1

        Do While anIndex <> 0
            anIndex = InStr(anIndex, astrCheckSQL, "'", CompareMethod.Text)
            If anIndex <> 0 Then
                astrCheckSQL = Left$(astrCheckSQL, anIndex - 1) & "''" & Right$(astrCheckSQL, Len(astrCheckSQL) - anIndex)
                ' Skips past the inserted pair so it is not matched again.
                anIndex = anIndex + 2
            End If
        Loop

        anIndex = 1
        Do While anIndex <> 0
            anIndex = InStr(anIndex, astrCheckSQL, "^^", CompareMethod.Text)
            If anIndex <> 0 Then
                astrCheckSQL = Left$(astrCheckSQL, anIndex - 1) & "'" & Right$(astrCheckSQL, Len(astrCheckSQL) - anIndex - 1)
                anIndex = anIndex + 1
            End If
        Loop

        gCheckSQL = astrCheckSQL
    End Function

    ''' <summary>
    ''' Returns trimmed text, or an empty string for Nothing, DBNull, a Field holding DBNull, or
    ''' whitespace.
    ''' </summary>
    Public Function gCheckNull(ByVal vntType As Object) As String
        If vntType Is Nothing Then
            gCheckNull = ""
        ElseIf VarType(vntType) = VariantType.Null Then
            gCheckNull = ""
        ElseIf Trim(getValueOfAdoDbField(vntType).ToString) = "" Then
            gCheckNull = ""
        Else
            gCheckNull = Trim(getValueOfAdoDbField(vntType).ToString)
        End If
    End Function

    ''' <summary>
    ''' Despite the name, returns text: values that Val reads as zero become "0", and anything else
    ''' is returned untrimmed.
    ''' </summary>
    Public Function gCheckNullNumeric(ByVal vntType As Object) As String
        If vntType Is Nothing Then
            gCheckNullNumeric = 0
        ElseIf VarType(vntType) = VariantType.Null Then
            gCheckNullNumeric = 0
        ElseIf Val(getValueOfAdoDbField(vntType).ToString) = 0 Then
            gCheckNullNumeric = 0
        Else
            gCheckNullNumeric = getValueOfAdoDbField(vntType).ToString
        End If
    End Function

    Public Function gCheckNullDouble(ByVal vntType As Object) As Double
        ' Empty text is caught before CDbl, so a Field holding DBNull yields 0.
        If vntType Is Nothing OrElse getValueOfAdoDbField(vntType).ToString = "" Then
            gCheckNullDouble = 0
        ElseIf VarType(vntType) = VariantType.Null Then
            gCheckNullDouble = 0
        ElseIf Val(CDbl(getValueOfAdoDbField(vntType).ToString)) = 0 Then
            gCheckNullDouble = 0
        Else
            gCheckNullDouble = CDbl(getValueOfAdoDbField(vntType).ToString)
        End If
    End Function

    ''' <summary>
    ''' Nothing, DBNull or blank text map to a fixed sentinel date; other values are trimmed and
    ''' converted from text using current culture rules.
    ''' </summary>
    Public Function gCheckNullDate(ByVal vntType As Object) As DateTime
        If vntType Is Nothing Then
            gCheckNullDate = "01/01/1900"
        ElseIf VarType(vntType) = VariantType.Null Then
            gCheckNullDate = "01/01/1900"
        ElseIf Trim(getValueOfAdoDbField(vntType).ToString) = "" Then
            gCheckNullDate = "01/01/1900"
        Else
            gCheckNullDate = Trim(getValueOfAdoDbField(vntType).ToString)
        End If
    End Function

    ''' <summary>
    ''' Unwraps an ADO Field to its Value so the helpers above accept fields and plain values alike.
    ''' </summary>
    Private Function getValueOfAdoDbField(ByVal objArg As Object) As Object
        If TypeOf objArg Is ADODB.Field Then
            getValueOfAdoDbField = DirectCast(objArg, ADODB.Field).Value
        Else
            getValueOfAdoDbField = objArg
        End If
    End Function

End Module
