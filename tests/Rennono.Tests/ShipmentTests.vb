''' <summary>Shipping history, enter or edit a shipment, and the entry rules its save rests on.</summary>
Public Class ShipmentTests

    <Fact>
    Public Sub HistoryFindsShipmentsByEachCriterionAndDeletesPackages()
        Session.FirstStart()
        ' Two packages make HIST-A show up as two rows, one per package.
        ShipmentEntry.CreateSavedShipment("HIST-A", 2)
        Dim search = ShipmentEntry.CreateSavedShipment("HIST-B")
        ' HIST-B is moved to ten days ago, so a range of days −11 to −9 finds only it.
        Ui.Scalar("UPDATE ShipmentT SET ShipDateCH = @p0, ConsigneeNameCH = 'HANAKO SATO' WHERE ReferenceNumberCH = 'HIST-B'", DateTime.Now.AddDays(-10).ToString("yyyyMMdd"))
        ' MIN(PackageID) is HIST-A's first package, so only that package has scan and send log
        ' rows.
        Ui.Scalar("INSERT INTO ScanLogT (PackageID, ScanTimeCH, LogNameCH) SELECT MIN(PackageID), '20200101', 'T' FROM PackageT")
        Ui.Scalar("INSERT INTO SendLogT (PackageID, SendTimeCH, LogNameCH) SELECT MIN(PackageID), '20200101', 'T' FROM PackageT")

        Assert.Equal({"HIST-A", "HIST-A"}, Find(search, Sub() search.txtReferenceNo.Text = "HIST-A"))
        Assert.Equal({"HIST-B"}, Find(search, Sub()
                                                 search.dtpFromDate.Value = DateTime.Now.AddDays(-11)
                                                 search.dtpToDate.Value = DateTime.Now.AddDays(-9)
                                             End Sub))
        Assert.Equal({"HIST-B"}, Find(search, Sub() search.txtConsigneeName.Text = "HANA"))
        ' Of the three packages only the first has log rows. The assertions expect print status
        ' index 1 to list the two without a scan log, and transmit status index 2 to list the one
        ' with a send log.
        Assert.Equal({"HIST-A", "HIST-B"}, Find(search, Sub() search.cmbPrintStatus.SelectedIndex = 1))
        Assert.Equal({"HIST-A"}, Find(search, Sub() search.cmbTransmitStatus.SelectedIndex = 2))

        Find(search, Sub() search.txtReferenceNo.Text = "HIST-A")
        ' Row 1 is HIST-A's second package; deleting it leaves the shipment with one package.
        Ui.Run(Sub() search.dgvSearchResult.Rows(1).Cells(1).Value = True)
        Ui.Click(search, "btnDelete")
        Assert.Equal({"HIST-A", "HIST-B"}, Ui.Run(Function() Refs(search)))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM PackageT p JOIN ShipmentT s ON s.ShipmentID = p.ShipmentID WHERE ReferenceNumberCH = 'HIST-A'")))
        ' Deleting HIST-A's last package removes the shipment row too, so only HIST-B remains.
        Ui.Run(Sub() search.dgvSearchResult.Rows(0).Cells(1).Value = True)
        Ui.Click(search, "btnDelete")
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM ShipmentT WHERE ReferenceNumberCH = 'HIST-A'")))
        Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM ShipmentT")))
    End Sub

    ''' <summary>Clears the criteria, sets some, searches, and returns the references listed.</summary>
    Private Shared Function Find(ByVal search As frmShipmentSearch, ByVal criteria As Action) As String()
        ' Clearing first keeps criteria from an earlier call from adding to the new ones.
        Ui.Click(search, "btnClear")
        Ui.Run(criteria)
        Ui.Click(search, "btnSerach")
        Return Ui.Run(Function() Refs(search))
    End Function

    Private Shared Function Refs(ByVal search As frmShipmentSearch) As String()
        ' Column 5 holds the reference; the grid has one row per package.
        Return search.dgvSearchResult.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(5).Value)).ToArray()
    End Function

    <Fact>
    Public Sub NewShipmentFromTheMastersIsSavedThenEdited()
        Session.FirstStart()
        ' The address and consignee are linked through MAX(AddressID), with shipper ID 1, the
        ' shipper that owns the entry screen's masters.
        Ui.Scalar("INSERT INTO AddressT (PostalNumberCH, Address1CH, Address2CH, Address3CH, Address4CH, TelephoneCH, EMailCH, CountryCH, DeletionTimeCH) " &
                  "VALUES ('1500002', 'TOKYO', 'SHIBUYA-KU', 'SHIBUYA', '2-21-1', '0398765432', '', 'JP', '')")
        Ui.Scalar("INSERT INTO ConsigneeT (AddressID, ShipperID, ConsigneeNameCH, ConsigneeKanaNameCH, LanguageTypeCH, EmailTypeCH, DeletionTimeCH) " &
                  "SELECT MAX(AddressID), 1, 'KENJI ITO', '', 'ENG', '', '' FROM AddressT")
        Ui.Scalar("INSERT INTO ItemT (ItemCH, ShipperID, ItemNameCH, OriginOfCountryCH, UnitPriceFL, UnitOfMeasureCH, DeletionTimeCH) " &
                  "VALUES ('M-77', 1, 'WOOL SCARF', 'GB', 30, 'PCS', '')")
        Dim input = ShipmentEntry.NewShipment(ShipmentEntry.OpenHistory())
        Ui.Run(Sub() input.txtRefNo.Text = "ENTRY-1")
        ' Picks the only consignee, which fills the name, phone, postal code and fourth address
        ' line checked next.
        ShipmentEntry.Answer("frmConsigneeMasterSelect", Sub(f) ShipmentEntry.Pick(CType(f, frmConsigneeMasterSelect).dgvResult, CType(f, frmConsigneeMasterSelect).btnOK))
        Ui.Click(input, "btnSearch")
        Assert.Equal({"KENJI ITO", "0398765432", "1500002", "2-21-1"}, Ui.Run(Function() {input.txtConsigneeName.Text, input.txtConsigneePhone.Text, input.txtConsigneeZip.Text, input.txtConsigneeAdd4.Text}))
        ShipmentEntry.AddPackage(input, "P1", "2.0")
        ShipmentEntry.AddPackage(input, "P2", "3.5")
        ShipmentEntry.AddItem(input, "P1", "A1", "COTTON SHIRT", "10", "2", "CN")
        ShipmentEntry.AddItem(input, "P2", "A2", "LEATHER BELT", "25", "1", "IT")
        ShipmentEntry.Answer("frmItemEntry", Sub(f)
                                                   Dim d = CType(f, frmItemEntry)
                                                   d.cmbProductID.SelectedItem = "P2"
                                                   ' Picking M-77 from the item master fills in its
                                                   ' name, origin GB and price 30; only the piece count
                                                   ' is typed.
                                                   ShipmentEntry.Answer("frmItemMasterSelect", Sub(m) ShipmentEntry.Pick(CType(m, frmItemMasterSelect).dgvResult, CType(m, frmItemMasterSelect).btnOK))
                                                   d.btnSearchItem.PerformClick()
                                                   ShipmentEntry.Tab(d.txtPcs, "3")
                                                   ShipmentEntry.Press(d.btnOK)
                                               End Sub)
        Ui.Click(input, "btnAddItem")
        ' Worked total: 10 × 2 + 25 × 1 + 30 × 3 = 135.
        Assert.Equal("135.00", Ui.Run(Function() input.txtTotalValue.Text))
        Dim search = ShipmentEntry.Save(input)

        Assert.Equal(2, CInt(Ui.Scalar("SELECT COUNT(*) FROM PackageT")))
        Assert.Equal("M-77 WOOL SCARF GB 30 3 P2", Ui.Scalar("SELECT CONCAT(ItemCH, ' ', ItemNameCH, ' ', CountryOfOriginCH, ' ', UnitPriceFL, ' ', QuantityShippedIN, ' ', PackageNumberCH) FROM DetailT d JOIN PackageT p ON p.PackageID = d.PackageID WHERE ItemCH = 'M-77'"))
        Assert.Equal("KENJI ITO US0001", Ui.Scalar("SELECT CONCAT(ConsigneeNameCH, ' ', ShipperCH) FROM ShipmentT WHERE ReferenceNumberCH = 'ENTRY-1'"))

        Assert.Equal({"ENTRY-1", "ENTRY-1"}, Find(search, Sub() search.txtReferenceNo.Text = "ENTRY-1"))
        input = EditFirst(search)
        ' One item row per line: A1, A2 and M-77.
        Assert.Equal(3, Ui.Run(Function() input.dgvItem.RowCount))
        ' Row 1 of the package grid is P2, the package EDIT PKG changes.
        Ui.Run(Sub() input.dgvPackage.CurrentCell = input.dgvPackage.Rows(1).Cells(1))
        ShipmentEntry.Answer("frmPackageEntry", Sub(f)
                                                    ShipmentEntry.Tab(CType(f, frmPackageEntry).txtPkgGWT, "4.7")
                                                    ShipmentEntry.Tab(CType(f, frmPackageEntry).txtHC, "0")
                                                    ShipmentEntry.Press(CType(f, frmPackageEntry).btnOK)
                                                End Sub)
        Ui.Click(input, "btnEditPkg")
        ' Row 0 of the item grid is A1.
        Ui.Run(Sub() input.dgvItem.CurrentCell = input.dgvItem.Rows(0).Cells(1))
        ShipmentEntry.Answer("frmItemEntry", Sub(f)
                                                 ShipmentEntry.Tab(CType(f, frmItemEntry).txtItemName, "SILK SHIRT")
                                                 ShipmentEntry.Tab(CType(f, frmItemEntry).txtItemValue, "40")
                                                 ShipmentEntry.Tab(CType(f, frmItemEntry).txtPcs, "2")
                                                 ShipmentEntry.Answer("frmOriginMasterSelect", Sub(o)
                                                                                                   CType(o, frmOriginMasterSelect).txtCountryCode.Text = "JP"
                                                                                                   ShipmentEntry.Pick(CType(o, frmOriginMasterSelect).dgvResult, CType(o, frmOriginMasterSelect).btnOK)
                                                                                               End Sub)
                                                 CType(f, frmItemEntry).btnSearchOrigin.PerformClick()
                                                 ShipmentEntry.Press(CType(f, frmItemEntry).btnOK)
                                             End Sub)
        Ui.Click(input, "btnEditItem")
        ShipmentEntry.Save(input)

        ' CONCAT turns the stored number into text for the comparison.
        Assert.Equal("4.7", Ui.Scalar("SELECT CONCAT(GrossWeightFL) FROM PackageT WHERE PackageNumberCH = 'P2'"))
        Assert.Equal("SILK SHIRT 40 JP", Ui.Scalar("SELECT CONCAT(ItemNameCH, ' ', UnitPriceFL, ' ', CountryOfOriginCH) FROM DetailT WHERE ItemCH = 'A1'"))
        Assert.Equal(3, CInt(Ui.Scalar("SELECT COUNT(*) FROM DetailT")))
        Assert.Empty(Ui.Messages)
    End Sub

    ''' <summary>Checks the first shipment listed and presses EDIT.</summary>
    Private Shared Function EditFirst(ByVal search As frmShipmentSearch) As frmShipmentInput
        Ui.Run(Sub()
                   ' The row is both made current and ticked, so whichever one EDIT reads points
                   ' at the first shipment.
                   search.dgvSearchResult.CurrentCell = search.dgvSearchResult.Rows(0).Cells(1)
                   search.dgvSearchResult.Rows(0).Cells(1).Value = True
               End Sub)
        Ui.Click(search, "btnEdit")
        Return Session.WaitFor(Of frmShipmentInput)()
    End Function

    <Fact>
    Public Sub EditThatChangesTheConsigneeAlsoSavesAnAddedPackage()
        Session.FirstStart()
        Dim search = ShipmentEntry.CreateSavedShipment("EDIT-1")
        Find(search, Sub() search.txtReferenceNo.Text = "EDIT-1")
        Dim input = EditFirst(search)
        ' Tab sets the phone through the focus, so its Leave check runs when the focus moves on.
        Ui.Run(Sub() ShipmentEntry.Tab(input.txtConsigneePhone, "0399999999"))
        ShipmentEntry.AddPackage(input, "P2", "2.5")
        ShipmentEntry.Save(input)
        ' Both the package saved earlier and the one added while editing must be stored.
        Assert.Equal("P1 P2", Ui.Scalar("SELECT GROUP_CONCAT(PackageNumberCH ORDER BY PackageNumberCH SEPARATOR ' ') FROM PackageT"))
        Assert.Equal("0399999999", Ui.Scalar("SELECT ConsigneePhoneCH FROM ShipmentT"))
    End Sub

    <Fact>
    Public Sub SaveRefusesAMissingItemADuplicateReferenceAndAShipDateOver30DaysAhead()
        Session.FirstStart()
        ShipmentEntry.CreateSavedShipment("RULE-1")
        Dim input = ShipmentEntry.NewShipment(Ui.Open(Of frmShipmentSearch)())
        Ui.Run(Sub() input.txtRefNo.Text = "RULE-1")
        ShipmentEntry.TypeConsignee(input)
        ' The postal code 1000005 fills the first three address lines when its field is left.
        Assert.Equal({"TOKYO", "CHIYODA-KU", "MARUNOUCHI"}, Ui.Run(Function() {input.txtConsigneeAdd1.Text, input.txtConsigneeAdd2.Text, input.txtConsigneeAdd3.Text}))
        ShipmentEntry.AddPackage(input, "P1", "1.0")
        Ui.Click(input, "btnSave")
        ' A single message is expected to hold both errors, so SAVE checks every rule before it
        ' reports.
        Assert.Contains("REFERENCE NO. is already registered.", Ui.Messages.Single())
        Assert.Contains("No item information.", Ui.Messages.Single())

        Ui.Messages.Clear()
        ShipmentEntry.AddItem(input, "P1", "A1", "COTTON SHIRT", "10", "2", "CN")
        Ui.Run(Sub()
                   input.txtRefNo.Text = "RULE-2"
                   input.dtpShippingDate.Value = DateTime.Now.AddDays(31)
               End Sub)
        Ui.Click(input, "btnSave")
        ' Thirty-one days ahead is refused, and nothing new is stored.
        Assert.StartsWith("Please enter a date within 30 days from today for SHIPPING DATE.", Ui.Messages.Single())
        Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM ShipmentT")))

        ' Exactly 30 days ahead is accepted, and the date is saved as yyyyMMdd.
        Ui.Run(Sub() input.dtpShippingDate.Value = DateTime.Now.AddDays(30))
        ShipmentEntry.Save(input)
        Assert.Equal(DateTime.Now.AddDays(30).ToString("yyyyMMdd"), Ui.Scalar("SELECT ShipDateCH FROM ShipmentT WHERE ReferenceNumberCH = 'RULE-2'"))
    End Sub

End Class

''' <summary>
''' Keys shipments in through the history screen and the entry form, as a user does; other tests
''' (printing, sending) can use CreateSavedShipment to have a saved shipment to work on.
''' </summary>
Public Module ShipmentEntry

    ''' <summary>
    ''' From the menu (Session.FirstStart) or the history screen: NEW, a typed consignee, the given
    ''' number of packages (P1, P2 ...) with one item each, SAVE. Returns the history screen.
    ''' </summary>
    Public Function CreateSavedShipment(ByVal strRef As String, Optional ByVal intPackages As Integer = 1) As frmShipmentSearch
        ' Goes through the history screen, opening it from the menu if needed, then NEW.
        Dim input = NewShipment(OpenHistory())
        Ui.Run(Sub() input.txtRefNo.Text = strRef)
        TypeConsignee(input)
        For i As Integer = 1 To intPackages
            ' Packages are numbered P1, P2 and so on, each given one item line, A1, A2 and so on,
            ' of 4 × 12.5.
            AddPackage(input, "P" & i, "1.5")
            AddItem(input, "P" & i, "A" & i, "COTTON SHIRT", "12.5", "4", "CN")
        Next
        Return Save(input)
    End Function

    ''' <summary>The open history screen, or the one the menu's history button opens.</summary>
    Public Function OpenHistory() As frmShipmentSearch
        ' An open history screen is reused, so the menu is only needed the first time.
        Dim search = Ui.Open(Of frmShipmentSearch)()
        If search IsNot Nothing Then Return search
        Ui.Click(Session.WaitFor(Of frmMenu)(), "btnHistoryAddSIData")
        Return Session.WaitFor(Of frmShipmentSearch)()
    End Function

    Public Function NewShipment(ByVal search As frmShipmentSearch) As frmShipmentInput
        Ui.Click(search, "btnNew")
        Return Session.WaitFor(Of frmShipmentInput)()
    End Function

    ''' <summary>Types a consignee; the JP postal code fills the address lines when the field is left.</summary>
    Public Sub TypeConsignee(ByVal input As frmShipmentInput)
        Ui.Run(Sub()
                   Tab(input.txtConsigneeName, "TARO YAMADA")
                   Tab(input.txtConsigneePhone, "0312345678")
                   Tab(input.txtConsigneeZip, "1000005")
                   Tab(input.txtConsigneeAdd4, "1-1")
               End Sub)
    End Sub

    Public Sub AddPackage(ByVal input As frmShipmentInput, ByVal strID As String, ByVal strGWT As String)
        ' The volume weight and handling charge are cleared, so only the gross weight counts.
        Answer("frmPackageEntry", Sub(f)
                                      Dim d = CType(f, frmPackageEntry)
                                      Tab(d.txtPkgID, strID)
                                      Tab(d.txtPkgGWT, strGWT)
                                      Tab(d.txtPkgVWT, "")
                                      Tab(d.txtHC, "")
                                      Press(d.btnOK)
                                  End Sub)
        Ui.Click(input, "btnAddPkg")
    End Sub

    Public Sub AddItem(ByVal input As frmShipmentInput, ByVal strPkg As String, ByVal strCode As String, ByVal strName As String,
                       ByVal strValue As String, ByVal strPcs As String, ByVal strOrigin As String)
        Answer("frmItemEntry", Sub(f)
                                   Dim d = CType(f, frmItemEntry)
                                   ' The package is chosen first, so the item is attached to it.
                                   d.cmbProductID.SelectedItem = strPkg
                                   Tab(d.txtItemCode, strCode)
                                   Tab(d.txtItemName, strName)
                                   Tab(d.txtItemValue, strValue)
                                   Tab(d.txtUtMeasure, "PCS")
                                   Tab(d.txtPcs, strPcs)
                                   Tab(d.txtOrigin, strOrigin)
                                   Press(d.btnOK)
                               End Sub)
        Ui.Click(input, "btnAddItem")
    End Sub

    ''' <summary>Presses SAVE and returns the history screen it goes back to.</summary>
    Public Function Save(ByVal input As frmShipmentInput) As frmShipmentSearch
        Ui.Click(input, "btnSave")
        ' Waiting for the history screen is how the helper knows the save finished; a refused save
        ' times out here.
        Return Session.WaitFor(Of frmShipmentSearch)()
    End Function

    ''' <summary>Answers a modal form once it shows; posted, so the answer may open further modal forms.</summary>
    Public Sub Answer(ByVal strForm As String, ByVal action As Action(Of Form))
        ' Unlike ReportMasterTests.Answer, this neither catches failures nor cancels a form left
        ' open.
        Ui.Dialogs(strForm) = Sub(f) f.BeginInvoke(New Action(Sub() action(f)))
    End Sub

    ''' <summary>Focuses a field and types into it, so the field the focus leaves runs its Leave check.</summary>
    Public Sub Tab(ByVal c As Control, ByVal strText As String)
        c.Focus()
        ' The text is set after the focus moves, so this field's own Leave check runs at the next
        ' Tab or Press.
        c.Text = strText
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a button as the mouse does: the field the focus leaves runs its Leave check first.</summary>
    Public Sub Press(ByVal b As Button)
        b.Focus()
        ' Pumping messages before the click lets the previous field's Leave check finish first.
        Application.DoEvents()
        b.PerformClick()
    End Sub

    ''' <summary>Picks the first row of a master list and presses OK.</summary>
    Public Sub Pick(ByVal grid As DataGridView, ByVal ok As Button)
        ' Row 0 must exist; CurrentCell on column 2 selects it before OK.
        grid.CurrentCell = grid.Rows(0).Cells(2)
        Press(ok)
    End Sub

End Module
