''' <summary>The database paths every job rests on, through YSHIPDB, DBCONN and clsWorkStation.</summary>
Public Class YshipdbTests

    <Fact>
    Public Sub YshipdbReturnsWhatTheDatabaseHoldsAndRollsBackAFailedBatch()
        Ui.Reset()
        Dim db As New YSHIPDB_Common.YSHIPDB(True)
        Assert.True(db.ConnectLocalDB())
        Dim strErr As String = ""
        Assert.True(db.DbExecute("INSERT INTO WorkStationT (WSIDCH, CompanyNameCH) VALUES ('WS0007', NULL), ('WS0008', 'ACME')", strErr))
        Dim intRows, intCols As Integer
        Dim data = db.DbSelect("SELECT WSIDCH, CompanyNameCH FROM WorkStationT ORDER BY WSIDCH", intRows, intCols, strErr)
        Assert.Equal({2, 2}, {intRows, intCols})
        Assert.Equal({"WS0007", "", "WS0008", "ACME"}, {data(0, 0), data(0, 1), data(1, 0), data(1, 1)})
        ' A query that cannot be opened comes back empty and with a message, not as a grid of blanks.
        data = Ui.Run(Function() db.DbSelect("SELECT * FROM NoSuchT", intRows, intCols, strErr))
        Assert.Equal({0, 0, 0}, {intRows, intCols, data.Length})
        Assert.NotEqual("", strErr)

        ' A failing statement rolls back the whole batch, and the server's message reaches the caller.
        Assert.False(db.DbExecute("DELETE FROM WorkStationT; INSERT INTO NoSuchT VALUES (1)", strErr))
        Assert.Contains("nosucht", strErr.ToLower())
        Dim rs As ADODB.Recordset = Nothing
        Assert.True(YSHIPDB_Common.DBCONN.gADOMakeRecordset(db.cDB, rs, "SELECT COUNT(*) AS N FROM WorkStationT"))
        Assert.Equal(2, CInt(rs.Fields("N").Value))
        rs.Close()

        ' clsWorkStation binds the code as a parameter, so a quote in it is data, not SQL.
        Dim ws As New clsWorkStation With {.ADOConnection = db.cDB, .WSID = "WS0008"}
        Assert.Equal(CStr(Ui.Scalar("SELECT WSID FROM WorkStationT WHERE WSIDCH = 'WS0008'")), ws.GetWSIDSeq())
        ws.WSID = "x' OR 'a' = 'a"
        ws.SelectCode()
        Assert.False(CBool(ws.IsFound))
        db.Disconnect()
    End Sub

End Class
