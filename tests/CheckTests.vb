''' <summary>
''' The Check menu, check in and out, the trailer screens, location update and inventory transfer,
''' with scanner reads and typed input.
''' </summary>
<Collection("Database")>
Public Class CheckTests
    ''' <summary>
    ''' xUnit builds a new test instance for each test, so each test gets its own menu, which the
    ''' constructor shows.
    ''' </summary>
    Private ReadOnly Menu As New frmMenu_Check

    Public Sub New(ByVal Db As Database)
        ' Runs before every test: 4001 and 4002 sit at the user's location 1 and 4009 at location
        ' 2; F-01 is a finished-goods bin and TR1 a trailer bin; the last four rows back the
        ' trailer tests.
        Database.Reset("INSERT INTO Part (ID,Name) VALUES (30,'SOFA1');" & _
            "INSERT INTO PartSN (ID,PartID,LocationID,ALU) VALUES (4001,30,1,'FA401'),(4002,30,1,'FA402'),(4009,30,2,'FA409');" & _
            "INSERT INTO BinLocation (LocationID,Code,BinType) VALUES (1,'F-01','FG'),(1,'TR1','Trailer');" & _
            "INSERT INTO MAS_CALVEFEN.dbo.PM_WorkTicketHeader VALUES ('000001234567','SOFA1',5);" & _
            "INSERT INTO MAS_PLF.dbo.WO1_WorkOrderMaster VALUES ('1234567','SOFA1',5);" & _
            "INSERT INTO MAS_Reports.dbo.ShipLoadManualSN VALUES ('ABC123','PHONE1');")
        Menu.Show()
    End Sub

    ''' <summary>
    ''' The table and barcode are pasted into the SQL text; Nothing comes back when no row matches.
    ''' </summary>
    Private Shared Function Trailer(ByVal Table As String, ByVal BC As String) As Object
        Return Database.Sql("SELECT Trailer FROM " & Table & " WHERE BC='" & BC & "'")
    End Function

    <Fact>
    Public Sub CheckInPutsSerialsInStockAtAFinishedGoodsLocation()
        Dim CheckIn As frmCheckIn = Database.Open(Of frmCheckIn)(Menu.btnCheckIn)
        CheckIn.chkRetainLocation.Checked = True
        Database.Scan("LOF-01")
        Database.Scan("SN4001")
        Database.Enter(CheckIn.txtPartNumber, "SN4002")
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM PartSN WHERE Bin='F-01' AND ScannedDate IS NOT NULL"))
        ' TR1 is a trailer bin, so the next serial is refused with a message box.
        Database.Enter(CheckIn.txtLocation, "LOTR1")
        Assert.Equal({"Invalide Location: Invalid Location."}, Database.Answer(Sub() Database.Enter(CheckIn.txtPartNumber, "SN4001")))
        Database.Close(CheckIn)
        ' Open returns the newest screen of its type, so Count is the second of three, and
        ' pressing the main menu button must dispose it.
        Database.Close(Database.Open(Of frmCount)(Menu.btnCount))
        Dim Count As frmCount = Database.Open(Of frmCount)(Menu.btnCount)
        Database.Open(Of frmCount)(Menu.btnCount)
        Menu.btnMainMenu.PerformClick()
        Assert.True(Count.IsDisposed)
    End Sub

    <Fact>
    Public Sub CheckOutTakesSerialsToALine()
        Database.Sql("UPDATE PartSN SET ScannedDate=GETDATE()")
        ' No menu opens this screen, so it is activated directly and its scanner is switched on by
        ' hand.
        Dim CheckOut As frmCheckOut = Database.Activate(New frmCheckOut)
        CheckOut.EnableScanner()
        ' Scan pumps the UI for about 300 ms so each read, raised through BeginInvoke, is handled
        ' before the next one; the batch ends with COMPLETE.
        Database.Scan("LOF-01")
        Database.Scan("LIN5")
        Database.Scan("4001")
        Database.Scan("COMPLETE")
        ' The same check-out again, this time by filling the boxes and pressing the button.
        CheckOut.txtLocation.Text = "F-01"
        CheckOut.txtPartNumber.Text = "4002"
        CheckOut.btnCheckIn.PerformClick()
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM PartSN WHERE ScheduleID='5' AND Bin='F-01'"))
        ' 4009 is the one serial seeded at location 2, and it is refused.
        Assert.Equal({"Invalid BC: Invalid Barcode Scanned."}, Database.Answer(Sub() Database.Scan("4009")))
        Database.Close(CheckOut)
        Dim CheckIn As frmCheckIn = Database.Open(Of frmCheckIn)(Menu.btnCheckIn)
        Database.Scan("LOF-01")
        Database.Scan("SN4001")
        Database.Close(CheckIn)
        CheckOut = Database.Activate(New frmCheckOut)
        CheckOut.EnableScanner()
        Assert.Empty(Database.Answer(Sub() Array.ForEach({"LOF-01", "LIN6", "4001", "COMPLETE"}, AddressOf Database.Scan)))
        Assert.Equal("6", Database.Sql("SELECT ScheduleID FROM PartSN WHERE ID=4001"))
        Database.Close(CheckOut)
    End Sub

    <Fact>
    Public Sub AddSNToTrailerLoadsWorkOrderAndManualSerials()
        Dim Add As frmAddSNToTrailer = Database.Activate(New frmAddSNToTrailer)
        ' The trailer is scanned in lower case, kept for each serial, and stored upper-cased.
        Add.chkRetainTrailer.Checked = True
        Database.Scan("tr1")
        Database.Scan("1234567002")
        Database.Enter(Add.txtSN, "ABC123")
        Assert.Equal("TR1", Trailer("MAS_Reports.dbo.ScannerTrailerData", "1234567002"))
        Assert.Equal("PHONE1", Database.Sql("SELECT SKU FROM MAS_Reports.dbo.ScannerTrailerData WHERE BC='ABC123'"))
        ' These are refused: an unknown work order, a short number, and the seeded work order with
        ' another suffix.
        For Each Serial As String In {"9999999001", "12345", "1234567009"}
            Assert.Equal({"Invalid SN: Invalid SN Entered."}, Database.Answer(Sub() Database.Enter(Add.txtSN, Serial)))
        Next
        ' Focus decides which box a scan fills; TR9 has no bin row.
        Add.txtTrailer.Focus()
        Assert.Equal({"Invalid Trailer: Invalid Trailer Scanned: TR9"}, Database.Answer(Sub() Database.Scan("TR9")))
        Database.Close(Add)
    End Sub

    <Fact>
    Public Sub DeleteSNFromTrailerRemovesSerials()
        ' Both barcodes are put on the trailer in the table that this screen deletes from.
        Database.Sql("INSERT INTO MAS_JALLANIX.dbo.ScannerTrailerData (BC,Trailer) VALUES ('1234567002','TR1'),('ABC123','TR1')")
        Dim Delete As frmDeleteSNFromTrailer = Database.Activate(New frmDeleteSNFromTrailer)
        Database.Scan("1234567002")
        Database.Enter(Delete.txtSN, "ABC123")
        Assert.Equal(0L, Database.Sql("SELECT COUNT(*) FROM MAS_JALLANIX.dbo.ScannerTrailerData"))
        ' A serial with no trailer row passes without a message.
        Assert.Empty(Database.Answer(Sub() Database.Enter(Delete.txtSN, "1234567003")))
        Assert.Equal({"Invalid SN: Invalid SN Entered."}, Database.Answer(Sub() Database.Enter(Delete.txtSN, "XYZ")))
        Database.Close(Delete)
    End Sub

    <Fact>
    Public Sub LocationUpdateUnloadsSerialsToALocation()
        ' An unloaded trailer row in the default database, whose Unloaded flag the screen sets.
        Database.Sql("INSERT INTO ScannerTrailerData (BC,Trailer,Unloaded) VALUES ('1234567002','TR1',0)")
        Dim Update As frmLocationUpdate = Database.Activate(New frmLocationUpdate)
        Update.chkRetainLocation.Checked = True
        Database.Scan("f-01")
        Database.Scan("1234567002")
        Database.Enter(Update.txtPartNumber, "ABC123")
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM MAS_Reports.dbo.ScannerFGLocation WHERE Location='F-01'"))
        ' The bit column comes back as a Boolean.
        Assert.Equal(True, Database.Sql("SELECT Unloaded FROM ScannerTrailerData"))
        Update.txtLocation.Focus()
        Assert.Equal({"Invalid Location: Invalid Location Scanned: X-1"}, Database.Answer(Sub() Database.Scan("X-1")))
        Database.Close(Update)
    End Sub

    <Fact>
    Public Sub TransferInventoryRecordsSerials()
        ' The two locations are set before the screen is activated, and both transfers record
        ' them.
        Dim Transfer As New frmTransferInventory
        Transfer.SetLocations("F-01", "F-02")
        Database.Activate(Transfer)
        Database.Scan("FG1234567002")
        Database.Enter(Transfer.txtSN, "FGABC123")
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM MAS_Reports.dbo.ScannerTransfers WHERE FromLocation='F-01' AND ToLocation='F-02'"))
        Assert.Equal({"Invalid SN: Invalid SN Entered."}, Database.Answer(Sub() Database.Scan("FG9999999001")))
        Database.Close(Transfer)
    End Sub
End Class
