''' <summary>Log in, first start.</summary>
Public Class LoginTests

    <Fact>
    Public Sub FirstStartRegistersTheWorkstationAndOpensTheMenu()
        ' First start adds one WorkStationT row for the session's WSID, stores that WSID in the
        ' config with PDF as the printer driver, and opens the menu.
        Dim menu = Session.FirstStart()
        Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM WorkStationT WHERE WSIDCH = @p0", Session.WSID)))
        Assert.Equal(Session.WSID, YSHIPDB_Common.basRennoNo.GetConfigValue("login", "WSID", "value"))
        Assert.Equal("PDF", YSHIPDB_Common.basRennoNo.GetConfigValue("printer", "LLeaserDriver", "value"))
        Assert.True(Ui.Run(Function() menu.btnSIDataImport.Enabled))
    End Sub

    <Fact>
    Public Sub LoginChecksEachInputThenOpensTheMenu()
        Session.FirstStart()
        Ui.CloseAll()
        Dim login = Session.StartLogin()
        ' The four bad logins give, in order, an empty ID, an unknown ID, an empty password and a
        ' wrong password, and none of them opens the menu.
        Session.TypeLogin(login, "", "x")
        Session.TypeLogin(login, "WS-01", "x")
        Session.TypeLogin(login, Session.WSID, "")
        Session.TypeLogin(login, Session.WSID, "wrong")
        Assert.Equal({ERRMSG_LOGIN_ID_EMPTY, ERRMSG_LOGIN_ID_CHECK, ERRMSG_LOGIN_PW_EMPTY, ERRMSG_LOGIN_FAIL}, Ui.Messages.ToArray())
        Assert.Null(Ui.Open(Of frmMenu)())
        Session.TypeLogin(login, Session.WSID, Session.PASSWORD)
        Session.WaitFor(Of frmMenu)()
    End Sub

    <Fact>
    Public Sub SkipLoginOpensTheMenuOnTheNextStart()
        ' The password is any text, quote marks too.
        Session.FirstStart("PASS^^'01")
        Ui.CloseAll()
        ' The last argument asks to skip login, so the next StartLogin goes straight to the menu
        ' even with ^^ and a quote mark in the password.
        Session.TypeLogin(Session.StartLogin(), Session.WSID, "PASS^^'01", True)
        Session.WaitFor(Of frmMenu)()
        Ui.CloseAll()
        Session.StartLogin()
        Session.WaitFor(Of frmMenu)()
    End Sub

End Class
