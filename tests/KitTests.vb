''' <summary>
''' The Kit menu and its screens (Pallet Load and Status Update opened directly), with scanner reads
''' and typed input.
''' </summary>
<Collection("Database")>
Public Class KitTests
    ''' <summary>
    ''' One menu per test class instance, shown by the constructor before any button is pressed.
    ''' </summary>
    Private ReadOnly Menu As New frmMenu_Kit

    Public Sub New(ByVal Db As Database)
        ' Three locations, three statuses, two kits and two cartons are seeded. Only T1 is treated
        ' as a table location by the check-in rule tested below.
        Database.Reset("INSERT INTO LOCS VALUES ('FL','Floor',1,1,1,1),('T1','Table 1',1,0,1,1),('WH','Warehouse',1,1,1,1);" & _
            "INSERT INTO STATUS VALUES ('AT','At Table',1,0,1),('CI','Checked In',1,0,1),('CO','Checked Out',0,1,1);" & _
            "INSERT INTO KIT_ITEMS (ITEM_NO,KIT_TYPE) VALUES ('K100','KIT'),('K101','KIT'),('C200','CARTON'),('C201','CARTON');")
        Menu.Show()
    End Sub

    ''' <summary>
    ''' Reads one column of one kit item. Tests pass only fixed literals for both arguments.
    ''' </summary>
    Private Shared Function Item(ByVal Number As String, ByVal Column As String) As Object
        Return Database.Sql("SELECT " & Column & " FROM KIT_ITEMS WHERE ITEM_NO='" & Number & "'")
    End Function

    <Fact>
    Public Sub CheckInKeepsTheTableRule()
        Dim CheckIn As frmKitCheckIn = Database.Open(Of frmKitCheckIn)(Menu.btnCheckIn)
        ' "KLO" followed by a location code sets the location. A kit number scanned next is
        ' checked in there.
        Database.Scan("KLOWH")
        Database.Scan("K100")
        CheckIn.txtPartNumber.Text = "C200"
        CheckIn.btnCheckIn.PerformClick()
        Assert.Equal("WH", Item("K100", "LOC_ID"))
        Assert.Equal("CI", Item("C200", "STATUS_ID"))
        ' Status "At Table" is set by the KSTAT scan while the location is still WH, so checking
        ' in K101 is refused.
        Assert.Equal({"Error: Unable to Check In Kit. Reason: You have chose a Status of 'At Table' but you have selected a Nontable Location."}, Database.Answer(Sub()
                                                                                                                                                                 Database.Scan("KSTAT")
                                                                                                                                                                 Database.Scan("K101")
                                                                                                                                                             End Sub))
        ' After switching to table T1, the same kit is accepted with status AT.
        Database.Scan("KLOT1")
        Database.Scan("K101")
        Assert.Equal("AT", Item("K101", "STATUS_ID"))
        ' The check-in button needs a part number, location and status; here the part number is
        ' empty.
        Assert.Equal({"Invalid Info: You must enter Part Number, Location, & Status."}, Database.Answer(Sub() CheckIn.btnCheckIn.PerformClick()))
        ' The screen is left and activated again, and scans after that still update items: K101
        ' moves to WH.
        Database.Leave(CheckIn)
        Database.Activate(CheckIn)
        Database.Scan("KSTCI")
        Database.Scan("KLOWH")
        Database.Scan("K101")
        Assert.Equal("WH", Item("K101", "LOC_ID"))
        ' K999 is not a seeded item, so the scan is rejected.
        Assert.Equal({"Invalid BC: Invalid Barcode Scanned."}, Database.Answer(Sub() Database.Scan("K999")))
        Database.Close(CheckIn)
    End Sub

    <Fact>
    Public Sub CheckOutPutsKitsOnTheUsersPallet()
        Dim CheckOut As frmKitCheckOut = Database.Open(Of frmKitCheckOut)(Menu.btnCheckOut)
        ' A scanned kit and a typed carton both go onto the current user's pallet, with status CO.
        Database.Scan("K100")
        CheckOut.txtCartonKit.Text = "C200"
        CheckOut.btnCheckIn.PerformClick()
        Assert.Equal("Pjsmith", Item("K100", "PALLET_NO"))
        Assert.Equal("CO", Item("C200", "STATUS_ID"))
        ' Checking in by pallet updates each item on it, so carton C200 moves to WH. An unknown
        ' pallet returns a message instead of an empty string.
        Assert.Equal("", MainMod.CheckInBCPallet("Pjsmith", "WH", "CI"))
        Assert.Equal("WH", Item("C200", "LOC_ID"))
        Assert.Equal("Pallet Not Found.", MainMod.CheckInBCPallet("P999", "WH", "CI"))
        Database.Close(CheckOut)
    End Sub

    <Fact>
    Public Sub InventoryCountsAndRemoveTakesACountBack()
        ' Only the screen opening runs under a day-first culture. The screen must still show
        ' today's date, and Finally restores the thread's culture even if opening throws, so later
        ' tests are unaffected.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Dim Inventory As frmKitInventory
        Try
            Inventory = Database.Open(Of frmKitInventory)(Menu.btnInventory)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Equal(Today, Inventory.dtDate.Value)
        Database.Scan("KLOWH")
        Database.Scan("K100")
        Database.Enter(Inventory.txtPartNumber, "c200")
        ' One scanned kit and one typed carton (lowercase accepted) give two count rows at WH.
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM KIT_COUNTS WHERE LOC_ID='WH'"))
        Inventory.MenuItem2.PerformClick()
        ' MenuItem2 opens the remove screen, and the test takes the newest open instance of it.
        Dim Remove As frmKitInventoryRemove = Database.Activate(Application.OpenForms.OfType(Of frmKitInventoryRemove).Last())
        Remove.txtKit.Text = "K101"
        ' K101 was never counted, so there is nothing to remove.
        Assert.Equal({"Error: Unable to Remove Carton/Kit. Reason: Count Not Found."}, Database.Answer(Sub() Remove.btnProcessKit.PerformClick()))
        Assert.Equal({"Invalid BC: Invalid Barcode Scanned."}, Database.Answer(Sub() Database.Scan("K999")))
        ' Scanning a counted kit removes its row, 2 → 1, and the remove screen hides itself.
        Database.Scan("K100")
        Assert.Equal(1L, Database.Sql("SELECT COUNT(*) FROM KIT_COUNTS"))
        Assert.False(Remove.Visible)
        Database.Close(Remove)
        Database.Close(Inventory)
    End Sub

    <Fact>
    Public Sub PalletLoadAndStatusUpdateMoveCartons()
        Dim Load As New frmKitPalletLoad
        Load.Show()
        Load.EnableScanner()
        ' A "P" number scan sets the pallet. Cartons scanned or typed afterwards are put on it.
        Database.Scan("P500")
        Database.Scan("C200")
        Load.txtCarton.Text = "C201"
        Load.btnAddCarton.PerformClick()
        Assert.Equal("P500", Item("C201", "PALLET_NO"))
        ' Kit K100 is refused on the pallet screen; only cartons are loaded.
        Assert.Equal({"Invalid BC: Invalid Barcode Scanned."}, Database.Answer(Sub() Database.Scan("K100")))
        Assert.Equal("Carton Not Found.", MainMod.PalletLoad("P500", "C999"))
        Database.Close(Load)
        Dim Update As New frmKitStatusUpdate
        Update.Show()
        Update.EnableScanner()
        Database.Scan("KLOFL")
        Database.Scan("KSTCO")
        ' A pallet scan applies the scanned location and status to every carton on that pallet, so
        ' both C200 and C201 change.
        Database.Scan("P500")
        Assert.Equal("CO", Item("C200", "STATUS_ID"))
        Assert.Equal("FL", Item("C201", "LOC_ID"))
        ' Index 2 of the location list is WH, as the following assertion shows. A typed kit is
        ' updated through the button.
        Update.cmbLocation.SelectedIndex = 2
        Update.cmbStatus.SelectedIndex = 1
        Update.txtPartNumber.Text = "K100"
        Update.btnCheckIn.PerformClick()
        Assert.Equal("WH", Item("K100", "LOC_ID"))
        Database.Close(Update)
    End Sub

    <Fact>
    Public Sub KitPrepPutsKitsAtATable()
        Dim Prep As frmKitPrep = Database.Open(Of frmKitPrep)(Menu.btnKitPrep)
        ' Index 0 is T1; each prepped kit goes there with status AT. The lowercase "k100" is
        ' accepted.
        Prep.cmbLocation.SelectedIndex = 0
        For Each Kit As String In {"k100", "K101"}
            Prep.txtKit.Text = Kit
            Prep.btnPrep.PerformClick()
        Next
        Assert.Equal("T1", Item("K100", "LOC_ID"))
        Assert.Equal("AT", Item("K101", "STATUS_ID"))
        Prep.txtKit.Text = "C200"
        ' C200 is a carton, not a kit, so prep refuses it.
        Assert.Equal({"Invalid Info: Invalid Kit Number."}, Database.Answer(Sub() Prep.btnPrep.PerformClick()))
        Database.Close(Prep)
    End Sub

    <Fact>
    Public Sub ScreensShowThatTheDatabaseIsOutOfReach()
        Dim Server As String = frmMainMenu.ConnectionString
        ' ConnectionString is shared state. Pointing it at a closed local port with a 2-second
        ' timeout makes every listed screen show at least one message when shown, and Finally
        ' restores it for later tests.
        frmMainMenu.ConnectionString = "Data Source=127.0.0.1,1;Connect Timeout=2;User ID=test;Password=test;Encrypt=False"
        Try
            For Each Screen As Form In {New frmKitCheckIn, New frmKitCheckOut, New frmKitInventory, New frmKitStatusUpdate, New frmKitPrep}
                Assert.NotEmpty(Database.Answer(Sub() Screen.Show()))
                Screen.Dispose()
            Next
        Finally
            frmMainMenu.ConnectionString = Server
        End Try
    End Sub

    <Fact>
    Public Sub StatusCheckShowsWhereItemsAre()
        ' Every item is put at WH, CI and pallet P500, so lookups by kit and by pallet both find
        ' data.
        Database.Sql("UPDATE KIT_ITEMS SET LOC_ID='WH',STATUS_ID='CI',PALLET_NO='P500'")
        Dim Check As frmKitStatusCheck = Database.Open(Of frmKitStatusCheck)(Menu.btnKitStatusCheck)
        Database.Scan("K100")
        ' The screen shows the location's name, "Warehouse", not its code.
        Assert.Equal("Warehouse", Check.txtLocation.Text)
        Check.txtPartNumber.Text = "P500"
        Check.btnCheck.PerformClick()
        Assert.Equal("Checked In", Check.txtStatus.Text)
        Check.txtPartNumber.Text = "K999"
        ' An item number, pallet or carton that doesn't exist gives one not-found message.
        Assert.Equal({"Not Found: Pallet/Carton/Kit Not Found."}, Database.Answer(Sub() Check.btnCheck.PerformClick()))
        Database.Close(Check)
    End Sub
End Class
