Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Restart after an update: GalteNex.exe runs as a child process from a copy in a temp folder.
''' Its message boxes are closed through the X display the tests run on (as a user closing the
''' window), after which it writes the message to its console.
''' </summary>
Public Class GalteNexTests

    ''' <summary>
    ''' Each Xlib function is bound from the native libX11 library, so these tests need an X server;
    ''' XOpenDisplay given a null name connects to the one named by the DISPLAY environment
    ''' variable.
    ''' </summary>
    <DllImport("libX11")> Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11")> Private Shared Function XDefaultRootWindow(ByVal display As IntPtr) As IntPtr
    End Function
    <DllImport("libX11")> Private Shared Function XQueryTree(ByVal display As IntPtr, ByVal window As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    End Function
    <DllImport("libX11")> Private Shared Function XFetchName(ByVal display As IntPtr, ByVal window As IntPtr, ByRef name As IntPtr) As Integer
    End Function
    <DllImport("libX11")> Private Shared Function XInternAtom(ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11")> Private Shared Function XSendEvent(ByVal display As IntPtr, ByVal window As IntPtr, ByVal propagate As Boolean, ByVal mask As IntPtr, ByRef e As XClientMessageEvent) As Integer
    End Function
    <DllImport("libX11")> Private Shared Function XFree(ByVal data As IntPtr) As Integer
    End Function
    <DllImport("libX11")> Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function

    ''' <summary>Xlib's XClientMessageEvent, in an XEvent-sized buffer.</summary>
    <StructLayout(LayoutKind.Sequential, Size:=192)>
    Private Structure XClientMessageEvent
        ''' <summary>
        ''' Sequential layout with an IntPtr for each C long and pointer keeps the Xlib field
        ''' offsets on Linux, and data0 is the first long of the event's data union.
        ''' </summary>
        Public type As Integer
        Public serial As IntPtr
        Public send_event As Integer
        Public display As IntPtr
        Public window As IntPtr
        Public message_type As IntPtr
        Public format As Integer
        Public data0 As IntPtr
    End Structure

    ''' <summary>Asks every top-level window with the title to close, as its close box does.</summary>
    Private Shared Sub CloseWindows(ByVal strTitle As String)
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim root, parent, children As IntPtr
        Dim count As Integer
        ' Only direct children of the root window are examined; XQueryTree returns a native array
        ' of window IDs, which is read one pointer-sized entry at a time and freed with XFree
        ' afterwards.
        XQueryTree(display, XDefaultRootWindow(display), root, parent, children, count)
        For i As Integer = 0 To count - 1
            Dim window As IntPtr = Marshal.ReadIntPtr(children, i * IntPtr.Size)
            Dim name As IntPtr
            ' XFetchName returns zero for a window without a name, and then nothing was allocated,
            ' so the loop skips the XFree below.
            If XFetchName(display, window, name) = 0 OrElse name = IntPtr.Zero Then Continue For
            If Marshal.PtrToStringAnsi(name) = strTitle Then
                ' Type 33 is Xlib's ClientMessage and format 32 makes the data a list of longs; a
                ' WM_PROTOCOLS message whose first item is WM_DELETE_WINDOW is the request a
                ' window manager sends when the close box is clicked.
                Dim e As New XClientMessageEvent With {.type = 33, .window = window, .format = 32,
                    .message_type = XInternAtom(display, "WM_PROTOCOLS", False), .data0 = XInternAtom(display, "WM_DELETE_WINDOW", False)}
                ' With an empty event mask, the X server delivers the event to the client that
                ' created the window, which is the GalteNex process.
                XSendEvent(display, window, False, IntPtr.Zero, e)
            End If
            XFree(name)
        Next
        If children <> IntPtr.Zero Then XFree(children)
        ' XCloseDisplay flushes the queued XSendEvent requests, so the close requests reach the
        ' server before this returns.
        XCloseDisplay(display)
    End Sub

    ''' <summary>A temp folder holding a copy of GalteNex.exe and its config.</summary>
    Private Shared Function Install() As String
        Dim strRoot As String = AppDomain.CurrentDomain.BaseDirectory
        ' The loop walks up from the test binaries' folder until a parent holds the GalteNex
        ' project folder, and then copies that project's Debug net48 build, so the build has to
        ' exist before the tests run.
        While Not Directory.Exists(Path.Combine(strRoot, "GalteNex"))
            strRoot = Path.GetDirectoryName(strRoot.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim strFolder As String = ReportMasterTests.NewFolder()
        For Each strFile In {"GalteNex.exe", "GalteNex.exe.config"}
            File.Copy(Path.Combine(strRoot, "GalteNex", "bin", "Debug", "net48", strFile), Path.Combine(strFolder, strFile))
        Next
        Return strFolder
    End Function

    ''' <summary>
    ''' Runs GalteNex.exe from the folder with the arguments, closes its message boxes until it ends,
    ''' and returns what it wrote to its console.
    ''' </summary>
    Private Shared Function RunGalteNex(ByVal strFolder As String, ParamArray args() As String) As String
        ' Each argument is wrapped in double quotes so that one with a space, such as "b c",
        ' reaches GalteNex as a single argument.
        Dim psi As New ProcessStartInfo("mono", "GalteNex.exe " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
            .WorkingDirectory = strFolder, .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            ' Reading the output asynchronously before waiting keeps the child from blocking on a
            ' full pipe while the loop polls it.
            Dim output = p.StandardOutput.ReadToEndAsync()
            Dim until As DateTime = DateTime.Now.AddSeconds(60)
            ' Every half second the loop closes any window titled GalteNex, which dismisses each
            ' message box; after 60 seconds the process is killed, and the loop ends once it has
            ' exited.
            While Not p.WaitForExit(500)
                If DateTime.Now > until Then p.Kill()
                CloseWindows("GalteNex")
            End While
            ' Result blocks until standard output reaches its end, and gives an empty string if
            ' GalteNex wrote nothing.
            Return output.Result
        End Using
    End Function

    ''' <summary>An extracted update: a new app.sh that writes its arguments to started.txt beside it.</summary>
    Private Shared Function Update(ByVal strFolder As String, ByVal strVersion As String) As String
        Dim strExtract As String = ReportMasterTests.NewFolder()
        ' The script writes its version word and then its arguments into started.txt in the
        ' install folder, so Update(folder, "new") run with a, "b c", d writes "new a b c d".
        File.WriteAllText(Path.Combine(strExtract, "app.sh"), "#!/bin/sh" & vbLf & "echo " & strVersion & " ""$@"" > """ & Path.Combine(strFolder, "started.txt") & """" & vbLf)
        ' The code waits for chmod because the script must be executable before GalteNex starts
        ' it.
        Process.Start("chmod", "+x """ & Path.Combine(strExtract, "app.sh") & """").WaitForExit()
        Return strExtract
    End Function

    ''' <summary>
    ''' GalteNex receives the process ID to wait for, a wait limit of 20000 ms, the program path in
    ''' the install folder, the extracted folder, and then the arguments to pass on.
    ''' </summary>
    <Fact>
    Public Sub RestartWaitsForTheProgramCopiesTheUpdateAndStartsIt()
        Dim strFolder As String = Install()
        ' The install folder starts with the "old" script, so "new" in started.txt shows that the
        ' extracted copy replaced it.
        File.Copy(Path.Combine(Update(strFolder, "old"), "app.sh"), Path.Combine(strFolder, "app.sh"))
        Dim strExtract As String = Update(strFolder, "new")
        ' sleep 3 plays the running application, and GalteNex copies only after it has ended,
        ' which is why the run must take at least 3000 ms.
        Using program As Process = Process.Start("sleep", "3")
            Dim watch = Stopwatch.StartNew()
            Assert.Equal("", RunGalteNex(strFolder, program.Id.ToString(), "20000", Path.Combine(strFolder, "app.sh"), strExtract, "a", "b c", "d"))
            Assert.True(program.HasExited)
            Assert.InRange(watch.ElapsedMilliseconds, 3000, 15000)
        End Using
        Assert.False(Directory.Exists(strExtract))
        Dim strStarted As String = Path.Combine(strFolder, "started.txt")
        ' The restarted script runs apart from GalteNex, so started.txt is polled for up to 50 ×
        ' 100 ms, which is five seconds.
        For i As Integer = 1 To 50
            If File.Exists(strStarted) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("new a b c d", File.ReadAllText(strStarted).Trim())
    End Sub

    ''' <summary>
    ''' Each of the first three calls has one bad argument: too few arguments, a wait above 300000
    ''' ms, and an extract folder that does not exist.
    ''' </summary>
    <Fact>
    Public Sub BadArgumentsAndAProgramThatDoesNotEndAreReportedAndNothingIsCopied()
        Dim strFolder As String = Install()
        Dim strExtract As String = Update(strFolder, "new")
        Dim strExe As String = Path.Combine(strExtract, "app.sh")
        Assert.Equal("Invalid command line parameters.", RunGalteNex(strFolder, "1", "1000", strExe))
        Assert.Equal("Max waite time is 5 minutes.", RunGalteNex(strFolder, "1", "300001", strExe, strExtract, "a", "b", "c"))
        Assert.Equal("There is no copy files.", RunGalteNex(strFolder, "1", "1000", strExe, strExtract & "-none", "a", "b", "c"))
        Using program As Process = Process.Start("sleep", "30")
            ' A 500 ms wait is far shorter than sleep 30, so GalteNex stops waiting and reports
            ' that it cannot stop the program.
            Assert.Equal("Cannot stop application.", RunGalteNex(strFolder, program.Id.ToString(), "500", strExe, strExtract))
            program.Kill()
        End Using
        ' After these failures the script is still only in the extract folder, and nothing was
        ' copied or started.
        Assert.True(File.Exists(strExe))
        Assert.False(File.Exists(Path.Combine(strFolder, "app.sh")))
        Assert.False(File.Exists(Path.Combine(strFolder, "started.txt")))
        ' A copy that fails is reported and keeps the extracted update
        Dim ended As Process = Process.Start("true")
        ' true exits at once, so its ID names a process that has already ended, and GalteNex goes
        ' on to the copy.
        ended.WaitForExit()
        File.WriteAllText(Path.Combine(strExtract, "lib"), "")
        ' A file named lib in the update and a folder named lib in the install folder make the
        ' copy fail; the output is then non-empty and the extracted script stays.
        Directory.CreateDirectory(Path.Combine(strFolder, "lib"))
        Assert.NotEqual("", RunGalteNex(strFolder, ended.Id.ToString(), "1000", strExe, strExtract))
        Assert.True(File.Exists(strExe))
    End Sub

End Class
