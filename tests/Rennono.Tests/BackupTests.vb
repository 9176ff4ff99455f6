Imports System.IO
Imports System.Reflection

''' <summary>Backup, reload and delete backup.</summary>
Public Class BackupTests

    ''' <summary>
    ''' Answers the next folder or file chooser (Mono's CommonDialog form) as a user choosing the
    ''' path does; Nothing cancels it.
    ''' </summary>
    Private Shared Sub Choose(ByVal strPath As String)
        ' Registers the answer for the next form named DialogForm; its private owner field holds
        ' the dialog being shown, and that dialog's type decides how the path is delivered.
        ReportMasterTests.Answer("DialogForm", Sub(f)
            Dim dlg = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            If strPath Is Nothing Then
                f.DialogResult = DialogResult.Cancel
            ElseIf TypeOf dlg Is FolderBrowserDialog Then
                CType(dlg, FolderBrowserDialog).SelectedPath = strPath
                f.DialogResult = DialogResult.OK
            Else
                ' A file dialog gets no path property here: the path is typed into its private
                ' name box and its private open/save handler is invoked, as a click on that button
                ' would do.
                CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ComboBox).Text = strPath
                GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
            End If
        End Sub)
    End Sub

    Private Shared Function OpenBackup(ByVal menu As frmMenu) As frmBackupReload
        Ui.Click(menu, "btnBackupReload")
        Return Session.WaitFor(Of frmBackupReload)()
    End Function

    ''' <summary>The file names the backup list shows (the screen rebuilds its controls after each button).</summary>
    Private Shared Function Listed(ByVal screen As frmBackupReload) As String()
        Return Ui.Run(Function() screen.BackupLogListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
    End Function

    Private Shared Function References() As String
        Dim refs As New List(Of String)
        ' Walks every ID from 1 to the highest, so a gap shows as "n=" instead of being skipped;
        ' after the reload, for example, the result is "1=REF-A,2=REF-B".
        For i As Integer = 1 To CInt(Ui.Scalar("SELECT MAX(ShipmentID) FROM ShipmentT"))
            refs.Add(i & "=" & CStr(If(Ui.Scalar("SELECT ReferenceNumberCH FROM ShipmentT WHERE ShipmentID = @p0", i), "")))
        Next
        Return String.Join(",", refs)
    End Function

    <Fact>
    Public Sub BackupReloadAndDeleteBackup()
        Dim menu = Session.FirstStart()
        ReportMasterTests.AddShipment("REF-A", "20240305", "ITEM-1")
        ReportMasterTests.AddShipment("REF-B", "20240306", "ITEM-2")
        ' A mapping row outside the shipment tables, so the reload check covers more than
        ' shipments.
        Ui.Scalar("INSERT INTO MappingBodyT (MappingHeaderID, StructureKE1ID, FixedValueVC) VALUES (1, 3, 'FIXED')")
        Dim screen = OpenBackup(menu)
        Dim strFolder As String = ReportMasterTests.NewFolder()
        Choose(strFolder)
        Ui.Click(screen, "BackupButton")
        ' Single fails the test unless the backup wrote exactly one file into the chosen folder.
        Dim strFile As String = Directory.GetFiles(strFolder).Single()
        Assert.Equal({Path.GetFileName(strFile)}, Listed(screen))

        ' Both changes come after the backup, so the reload below must discard them.
        ReportMasterTests.AddShipment("REF-C", "20240307", "ITEM-3")
        Ui.Scalar("UPDATE MappingBodyT SET FixedValueVC = 'CHANGED'")
        Choose(strFile)
        Ui.Click(screen, "ReloadButton")
        Assert.Equal("1=REF-A,2=REF-B", References())
        Assert.Equal("FIXED", Ui.Scalar("SELECT FixedValueVC FROM MappingBodyT"))
        ' REF-D getting ID 3, the next ID after REF-B, shows the reload also reset the ID counter
        ' to the backup's state.
        ReportMasterTests.AddShipment("REF-D", "20240308", "ITEM-4")
        Assert.Equal("1=REF-A,2=REF-B,3=REF-D", References())

        ' Selecting the only row is what lets Delete act; the confirmation is among the messages,
        ' and the file check below shows it went ahead.
        Ui.Run(Sub() screen.BackupLogListView.Items(0).Selected = True)
        Ui.Click(screen, "DeleteButton")
        Assert.Empty(Listed(screen))
        Assert.False(File.Exists(strFile))
        Assert.Equal({"Database Backup Completed", "Database Reload Completed", "Are you sure to delete the selected backup log?"}, Ui.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub ReloadWithoutAFileChangesNothingAndDeleteNeedsASelection()
        Dim menu = Session.FirstStart()
        ReportMasterTests.AddShipment("REF-A", "20240305", "ITEM-1")
        Dim screen = OpenBackup(menu)
        ' Cancels the file choice, so Reload has no file; the single message asserted below shows
        ' it neither reloads nor reports anything.
        Choose(Nothing)
        Ui.Click(screen, "ReloadButton")
        Ui.Click(screen, "DeleteButton")
        Assert.Equal({"Please select at least one of backup logs."}, Ui.Messages.ToArray())
        Assert.Equal("1=REF-A", References())

        ' BACKUP and RESTORE paths are the server's own, so the screen only works on the database PC.
        Ui.Click(screen, "BackButton")
        menu = Session.WaitFor(Of frmMenu)()
        ' With DB_SERVER set to LOCALHOST, the menu refuses to open the screen, stays on itself
        ' and shows the refusal as its last message.
        Call New clsCommonFuntions().SetConfigValue("db", "DB_SERVER", "value", "LOCALHOST")
        Ui.Click(menu, "btnBackupReload")
        Session.WaitFor(Of frmMenu)()
        Assert.Equal("Please use this function from database PC on Multi Account mode.", Ui.Messages.Last())
    End Sub

End Class
