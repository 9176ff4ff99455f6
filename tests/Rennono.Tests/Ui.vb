Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test harness: runs the program's forms on one UI thread, answers the message boxes and modal
''' dialogs they open, and resets the database and the config file between tests.
''' </summary>
Public Module Ui

    ''' <summary>Texts of the message boxes answered since the last Reset.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Handlers for modal forms by type name, run once when such a form is visible.</summary>
    Public ReadOnly Dialogs As New Dictionary(Of String, Action(Of Form))

    Private mThread As Thread
    Private mHost As Control
    Private ReadOnly mConfig As String = "Galdenex-ship.config"

    Private Sub EnsureThread()
        If mHost IsNot Nothing Then Return
        ' Mono's file dialog falls back to the Desktop folder and stops on a message box when it is missing.
        Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Desktop"))
        Dim ready As New ManualResetEvent(False)
        mThread = New Thread(Sub()
                                 mHost = New Control()
                                 mHost.CreateControl()
                                 Dim h = mHost.Handle
                                 Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
                                 AddHandler t.Tick, AddressOf AnswerDialogs
                                 t.Start()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        mThread.SetApartmentState(ApartmentState.STA)
        mThread.IsBackground = True
        mThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs an action on the UI thread, then lets the forms it opened settle.</summary>
    Public Sub Run(ByVal action As Action)
        EnsureThread()
        Dim err As Exception = Nothing
        mHost.Invoke(New Action(Sub()
                                    Try
                                        action()
                                    Catch ex As Exception
                                        err = ex
                                    End Try
                                End Sub))
        Pump()
        If err IsNot Nothing Then Throw New Exception("UI action failed: " & err.ToString(), err)
    End Sub

    Public Function Run(Of T)(ByVal func As Func(Of T)) As T
        Dim result As T = Nothing
        Run(Sub() result = func())
        Return result
    End Function

    ''' <summary>Processes pending window messages for a moment on the UI thread.</summary>
    Public Sub Pump(Optional ByVal ms As Integer = 300)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            mHost.Invoke(New Action(Sub() Application.DoEvents()))
            Thread.Sleep(20)
        End While
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            Dim name As String = f.GetType().Name
            If name = "MessageBoxForm" Then
                Dim text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                Messages.Add(text)
                Dim buttons = CType(f.GetType().GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), MessageBoxButtons)
                f.DialogResult = If(buttons = MessageBoxButtons.YesNo OrElse buttons = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
            ElseIf Dialogs.ContainsKey(name) AndAlso f.Modal Then
                Dim handler = Dialogs(name)
                Dialogs.Remove(name)
                handler(f)
            End If
        Next
    End Sub

    ''' <summary>The open form of type T, or Nothing.</summary>
    Public Function Open(Of T As Form)() As T
        Return Run(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
    End Function

    ''' <summary>A control or field of a form, by name (the designer's Friend fields).</summary>
    Public Function Ctl(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim fi = owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If fi IsNot Nothing Then Return CType(fi.GetValue(owner), T)
        Dim pi = owner.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        Return CType(pi.GetValue(owner, Nothing), T)
    End Function

    ''' <summary>Clicks a button of a form on the UI thread.</summary>
    Public Sub Click(ByVal owner As Form, ByVal button As String)
        Run(Sub() Ctl(Of Button)(owner, button).PerformClick())
    End Sub

    ''' <summary>Closes every form and forgets the session, as a new start of the program.</summary>
    Public Sub CloseAll()
        EnsureThread()
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Dispose()
                Next
                ' The session module starts with "", 0 and False in every field.
                For Each fi In GetType(frmLogin).Assembly.GetType("Rennono.clsSystemYSHIP").GetFields(BindingFlags.NonPublic Or BindingFlags.Static)
                    If fi.IsLiteral Then Continue For
                    fi.SetValue(Nothing, If(fi.FieldType Is GetType(String), CObj(""), Activator.CreateInstance(fi.FieldType)))
                Next
            End Sub)
        Messages.Clear()
        Dialogs.Clear()
    End Sub

    ''' <summary>Closes every form, restores the config file and recreates the database.</summary>
    Public Sub Reset()
        CloseAll()
        If Not File.Exists(mConfig & ".orig") Then File.Copy(mConfig, mConfig & ".orig")
        File.Copy(mConfig & ".orig", mConfig, True)
        RunScript("YSHIP.sql")
        RunScript("provision.sql")
    End Sub

    ''' <summary>Runs a GO-separated T-SQL script through the SQL Server stand-in.</summary>
    Public Sub RunScript(ByVal path As String)
        Using con As New SqlConnection("server=localhost;database=master;uid=sa;pwd=x")
            con.Open()
            For Each batch In System.Text.RegularExpressions.Regex.Split(File.ReadAllText(path), "^\s*GO\s*$", System.Text.RegularExpressions.RegexOptions.Multiline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If batch.Trim() = "" Then Continue For
                Using cmd As New SqlCommand(batch, con)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>First value of a query against the program's database.</summary>
    Public Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using con As New SqlConnection("server=localhost;database=YSHIP;uid=sa;pwd=x")
            con.Open()
            Using cmd As New SqlCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
