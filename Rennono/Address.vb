''' <summary>
''' Holds one address record as string fields and produces SQL text for the AddressT table. Neither
''' method touches a database, so the returned strings have to be executed elsewhere. Property
''' setters fill the private fields, which start as empty strings, and CreateAdrsInsertSql reads the
''' address and contact fields when it is called, so values must be set before the statement is
''' built. The INSERT fills the creator, created-time, deletion and log columns itself rather than
''' from the matching properties. GetNewAddressID returns a query for the highest AddressID among
''' rows whose DeletionTimeCH holds the empty ^^^^ value, and it uses no instance state.
''' </summary>
Public Class Address
#Region "Properities"
    ''' <summary>
    ''' Every field starts as an empty string, so a field that is never set still goes into the
    ''' INSERT as ^^^^ rather than being left out. _AddressID is not written by CreateAdrsInsertSql.
    ''' </summary>
    Private _AddressID As String = ""
    Private _PostalNumberCH As String = ""
    Private _AttentionCH As String = ""
    Private _Address1CH As String = ""
    Private _Address2CH As String = ""
    Private _Address3CH As String = ""
    Private _Address4CH As String = ""
    Private _TelephoneCH As String = ""
    Private _FaxCH As String = ""
    Private _MobileCH As String = ""
    Private _EMailCH As String = ""
    Private _HomepageCH As String = ""
    Private _CountryCH As String = ""
    Private _CreatorNameCH As String = ""
    Private _CreatedDT As String = ""
    Private _DeletionTimeCH As String = ""
    Private _LogNameCH As String = ""

#End Region

#Region "Methods"
    '***************************************
    '* CreateAdrsInsertSql 
    '* Purpose 生成AddressT 的插入Sql 语句
    '***************************************
    Public Function CreateAdrsInsertSql() As String
        Dim sSql As String
        sSql = ""

        ' Each value is placed between ^^ markers exactly as stored, one per line, in the same
        ' order as the column list, and AddressID is not among the columns. CreatorNameCH and
        ' LogNameCH both take clsSystemYSHIP.WSIDCH. CreatedDT takes Now, turned to text by the &
        ' operator under the current culture. DeletionTimeCH takes the empty ^^^^ pair. As a
        ' result the _CreatorNameCH, _CreatedDT, _DeletionTimeCH and _LogNameCH fields have no
        ' effect here.
        sSql = " INSERT INTO AddressT " & vbNewLine _
             & "     ( " & vbNewLine _
             & "       PostalNumberCH " & vbNewLine _
             & "      ,AttentionCH " & vbNewLine _
             & "      ,Address1CH " & vbNewLine _
             & "      ,Address2CH " & vbNewLine _
             & "      ,Address3CH " & vbNewLine _
             & "      ,Address4CH " & vbNewLine _
             & "      ,TelephoneCH " & vbNewLine _
             & "      ,FaxCH " & vbNewLine _
             & "      ,MobileCH " & vbNewLine _
             & "      ,EMailCH " & vbNewLine _
             & "      ,HomepageCH " & vbNewLine _
             & "      ,CountryCH " & vbNewLine _
             & "      ,CreatorNameCH " & vbNewLine _
             & "      ,CreatedDT " & vbNewLine _
             & "      ,DeletionTimeCH " & vbNewLine _
             & "      ,LogNameCH " & vbNewLine _
             & "     ) " & vbNewLine _
             & "VALUES" & vbNewLine _
             & "     ( " & vbNewLine _
             & "       ^^" & _PostalNumberCH & "^^" & vbNewLine _
             & "      ,^^" & _AttentionCH & "^^" & vbNewLine _
             & "      ,^^" & _Address1CH & "^^" & vbNewLine _
             & "      ,^^" & _Address2CH & "^^" & vbNewLine _
             & "      ,^^" & _Address3CH & "^^" & vbNewLine _
             & "      ,^^" & _Address4CH & "^^" & vbNewLine _
             & "      ,^^" & _TelephoneCH & "^^" & vbNewLine _
             & "      ,^^" & _FaxCH & "^^" & vbNewLine _
             & "      ,^^" & _MobileCH & "^^" & vbNewLine _
             & "      ,^^" & _EMailCH & "^^" & vbNewLine _
             & "      ,^^" & _HomepageCH & "^^" & vbNewLine _
             & "      ,^^" & _CountryCH & "^^" & vbNewLine _
             & "      ,^^" & clsSystemYSHIP.WSIDCH & "^^" & vbNewLine _
             & "      ,^^" & Now & "^^" & vbNewLine _
             & "      ,^^^^ " & vbNewLine _
             & "      ,^^" & clsSystemYSHIP.WSIDCH & "^^" & vbNewLine _
             & "     ) " & vbNewLine


        Return sSql
    End Function

    '***************************************
    '* GetNewAddressID 
    '* Purpose GetNewAddressID 生成新的addressID
    '***************************************
    Public Function GetNewAddressID() As String
        Dim sSql As String
        Dim dr As DataRow

        sSql = ""
        dr = Nothing

        ' The query returns the highest AddressID only among rows whose DeletionTimeCH is the
        ' empty ^^^^ value. The method returns this text without running it or deriving a new ID
        ' from the result. WITH(NOLOCK) is the SQL Server hint that reads without shared locks, so
        ' rows from uncommitted transactions can be counted. When no rows match, MAX yields a
        ' single row holding NULL.
        sSql = " SELECT MAX(AddressID) AS AddressID " & vbNewLine _
             & "  FROM AddressT WITH(NOLOCK) " & vbNewLine _
             & " WHERE DeletionTimeCH = ^^^^ " & vbNewLine

        Return sSql
    End Function
#End Region

#Region "Getter/Setter"
    ''' <summary>
    ''' AddressID is only stored and returned here; neither method in this class reads it.
    ''' </summary>
    Public Property AddressID() As String
        Get
            Return _AddressID
        End Get
        Set(ByVal value As String)
            _AddressID = value
        End Set
    End Property

    Public Property PostalNumberCH() As String
        Get
            Return _PostalNumberCH
        End Get
        Set(ByVal value As String)
            _PostalNumberCH = value
        End Set
    End Property
    Public Property AttentionCH() As String
        Get
            Return _AttentionCH
        End Get
        Set(ByVal value As String)
            _AttentionCH = value
        End Set
    End Property
    Public Property Address1CH() As String
        Get
            Return _Address1CH
        End Get
        Set(ByVal value As String)
            _Address1CH = value
        End Set
    End Property
    Public Property Address2CH() As String
        Get
            Return _Address2CH
        End Get
        Set(ByVal value As String)
            _Address2CH = value
        End Set
    End Property
    Public Property Address3CH() As String
        Get
            Return _Address3CH
        End Get
        Set(ByVal value As String)
            _Address3CH = value
        End Set
    End Property
    Public Property Address4CH() As String
        Get
            Return _Address4CH
        End Get
        Set(ByVal value As String)
            _Address4CH = value
        End Set
    End Property

    Public Property TelephoneCH() As String
        Get
            Return _TelephoneCH
        End Get
        Set(ByVal value As String)
            _TelephoneCH = value
        End Set
    End Property
    Public Property FaxCH() As String
        Get
            Return _FaxCH
        End Get
        Set(ByVal value As String)
            _FaxCH = value
        End Set
    End Property
    Public Property MobileCH() As String
        Get
            Return _MobileCH
        End Get
        Set(ByVal value As String)
            _MobileCH = value
        End Set
    End Property
    Public Property EMailCH() As String
        Get
            Return _EMailCH
        End Get
        Set(ByVal value As String)
            _EMailCH = value
        End Set
    End Property
    Public Property HomepageCH() As String
        Get
            Return _HomepageCH
        End Get
        Set(ByVal value As String)
            _HomepageCH = value
        End Set
    End Property
    Public Property CountryCH() As String
        Get
            Return _CountryCH
        End Get
        Set(ByVal value As String)
            _CountryCH = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this property does not change the INSERT, which writes clsSystemYSHIP.WSIDCH to
    ''' CreatorNameCH instead.
    ''' </summary>
    Public Property CreatorNameCH() As String
        Get
            Return _CreatorNameCH
        End Get
        Set(ByVal value As String)
            _CreatorNameCH = value
        End Set
    End Property
    Public Property CreatedDT() As String
        Get
            Return _CreatedDT
        End Get
        Set(ByVal value As String)
            _CreatedDT = value
        End Set
    End Property
    ''' <summary>
    ''' The INSERT always writes the empty ^^^^ pair to DeletionTimeCH regardless of this value,
    ''' which matches the filter that GetNewAddressID applies.
    ''' </summary>
    Public Property DeletionTimeCH() As String
        Get
            Return _DeletionTimeCH
        End Get
        Set(ByVal value As String)
            _DeletionTimeCH = value
        End Set
    End Property
    Public Property LogNameCH() As String
        Get
            Return _LogNameCH
        End Get
        Set(ByVal value As String)
            _LogNameCH = value
        End Set
    End Property
#End Region
End Class
