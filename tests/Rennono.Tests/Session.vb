''' <summary>
''' Starts the program the way a user does: frmLogin first, the first start through frmLoading and
''' frmPrinterSetting, then the menu with the provisioned shipper chosen.
''' </summary>
Public Module Session

    ''' <summary>The workstation code stubs/SqlServer/provision.sql links to its shipper.</summary>
    Public Const WSID As String = "WS0001"
    Public Const PASSWORD As String = "PASS01"

    ''' <summary>Opens frmLogin as the program's start does and returns it.</summary>
    Public Function StartLogin() As frmLogin
        Return Ui.Run(Function()
                          Dim f As New frmLogin()
                          f.Show()
                          Return f
                      End Function)
    End Function

    ''' <summary>Types the WSID and password on the login form and presses LOGIN.</summary>
    Public Sub TypeLogin(ByVal login As frmLogin, ByVal strWSID As String, ByVal strPW As String, Optional ByVal blnSkip As Boolean = False)
        Ui.Run(Sub()
                   Ui.Ctl(Of TextBox)(login, "txtID").Text = strWSID
                   Ui.Ctl(Of TextBox)(login, "txtPW").Text = strPW
                   Ui.Ctl(Of CheckBox)(login, "chkLogin").Checked = blnSkip
               End Sub)
        Ui.Click(login, "btnLogin")
    End Sub

    ''' <summary>Waits until a form of type T is shown, and returns it.</summary>
    Public Function WaitFor(Of T As Form)(Optional ByVal seconds As Integer = 20) As T
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            Dim f As T = Ui.Open(Of T)()
            If f IsNot Nothing Then Return f
            Ui.Pump(200)
        Loop While DateTime.Now < until
        Throw New Exception(GetType(T).Name & " did not open. Messages: " & String.Join(" | ", Ui.Messages))
    End Function

    ''' <summary>
    ''' Resets everything and runs the first start: the printer setting is saved as shown, and the
    ''' menu opens with the provisioned shipper chosen.
    ''' </summary>
    Public Function FirstStart(Optional ByVal strPW As String = PASSWORD) As frmMenu
        Ui.Reset()
        Ui.Dialogs("frmPrinterSetting") = Sub(f) CType(f, frmPrinterSetting).btnSave.PerformClick()
        TypeLogin(StartLogin(), WSID, strPW)
        Dim menu As frmMenu = WaitFor(Of frmMenu)()
        ChooseShipper(menu)
        Return menu
    End Function

    ''' <summary>Chooses the first shipper of the menu's list.</summary>
    Public Sub ChooseShipper(ByVal menu As frmMenu)
        Ui.Run(Sub() menu.cmbShipper.SelectedIndex = 1)
    End Sub

End Module
