''' <summary>
''' The Fabric menu and its five screens, with typed input and scanner reads.
''' </summary>
<Collection("Database")>
Public Class FabricTests
    Private ReadOnly Menu As New frmMenu_Fabric

    Public Sub New(ByVal Db As Database)
        ' Rolls 101 and 102 hold 50 and 40 at the user's location 1, and 109 sits at location 2;
        ' R-01 and R-02 are fabric bins, and M-01 is not.
        Database.Reset("INSERT INTO Part (ID,Name,Description,Description2) VALUES (10,'FAB100','Blue Denim','Denim 60in');" & _
            "INSERT INTO PartSN (ID,PartID,LocationID,ALU,Qty,ScannedDate) VALUES (101,10,1,'ALU101',50,GETDATE()),(102,10,1,'ALU102',40,GETDATE()),(109,10,2,'ALU109',40,GETDATE());" & _
            "INSERT INTO BinLocation (LocationID,Code,BinType) VALUES (1,'R-01','Fabric'),(1,'R-02','Fabric'),(1,'M-01','MT');")
        Menu.Show()
    End Sub

    <Fact>
    Public Sub CheckOutGivesRollsToASchedule()
        ' With the location retained, one typed roll and one scanned roll both go to schedule S500
        ' from bin R-01.
        Dim CheckOut As frmFabricCheckOut = Database.Open(Of frmFabricCheckOut)(Menu.btnCheckOut)
        CheckOut.chkRetainLocation.Checked = True
        Database.Enter(CheckOut.txtLocation, "LOR-01")
        Database.Enter(CheckOut.txtSID, "S500")
        Database.Enter(CheckOut.txtSN, "FR101")
        Database.Scan("FR102")
        Assert.Equal("S500", Database.Sql("SELECT ScheduleID FROM PartSN WHERE ID=102"))
        Assert.Equal("R-01", Database.Bin(101))
        ' A roll that already has a schedule is refused, and 109, seeded at location 2, is not
        ' found.
        Assert.Equal({"Error: Unable to Check Out Fabric. Reason: Roll Already Checked Out."}, Database.Answer(Sub() Database.Enter(CheckOut.txtSN, "FR101")))
        Assert.Equal({"Error: Unable to Check Out Fabric. Reason: Roll Not Found."}, Database.Answer(Sub() Database.Enter(CheckOut.txtSN, "FR109")))
        ' Clearing 101's schedule frees it again; the bare location R-02 is accepted too, and the
        ' roll moves to it.
        Database.Sql("UPDATE PartSN SET ScheduleID=NULL WHERE ID=101")
        Assert.Empty(Database.Answer(Sub() Database.Enter(CheckOut.txtLocation, "R-02")))
        Assert.Empty(Database.Answer(Sub() Database.Enter(CheckOut.txtSN, "FR101")))
        Assert.Equal("S500", Database.Sql("SELECT ScheduleID FROM PartSN WHERE ID=101"))
        Assert.Equal("R-02", Database.Bin(101))
        ' M-01 is not a fabric bin, so the next roll is refused.
        Database.Enter(CheckOut.txtLocation, "LOM-01")
        Assert.Equal({"Invalide Location: Invalid Location."}, Database.Answer(Sub() Database.Enter(CheckOut.txtSN, "FR109")))
        Database.Close(CheckOut)
    End Sub

    <Fact>
    Public Sub EmptyRollEmptiesRollsOnce()
        Dim EmptyRoll As frmFabricEmptyRoll = Database.Open(Of frmFabricEmptyRoll)(Menu.btnEmptyRoll)
        Database.Enter(EmptyRoll.txtSN, "FR101")
        Database.Scan("FR102")
        ' Qty is read back as a Double, hence 0.0; both rolls got an empty date.
        Assert.Equal(0.0, Database.Sql("SELECT Qty FROM PartSN WHERE ID=102"))
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM PartSN WHERE EmptyDate IS NOT NULL"))
        Assert.Equal({"Error: Unable to Check In Empty Roll. Reason: Roll Already Empty."}, Database.Answer(Sub() Database.Enter(EmptyRoll.txtSN, "FR101")))
        ' CheckOutFabric is called directly, and for a roll already emptied it returns the refusal
        ' reason as text.
        Assert.Equal("Roll Is Empty.", MainMod.CheckOutFabric("101", "R-01", "S1"))
        Database.Close(EmptyRoll)
    End Sub

    <Fact>
    Public Sub SetLocationMovesRollsInEitherOrder()
        Dim SetLocation As frmFabricSetLocation = Database.Open(Of frmFabricSetLocation)(Menu.btnSetLocation)
        ' One roll is typed and one scanned, each serial before its location, and each lands in
        ' the bin given after it.
        Database.Enter(SetLocation.txtSN, "FR101")
        Database.Enter(SetLocation.txtLocation, "LOR-02")
        Database.Scan("FR102")
        Database.Scan("LOR-01")
        Assert.Equal("R-02", Database.Bin(101))
        Assert.Equal("R-01", Database.Bin(102))
        Database.Close(SetLocation)
    End Sub

    <Fact>
    Public Sub CountRecordsRollsAtTheLocationScannedFirst()
        Dim Count As frmFabricCount = Database.Open(Of frmFabricCount)(Menu.btnCount)
        ' The location scanned first is kept for the count, and typing it again shows no message
        ' either.
        Assert.Empty(Database.Answer(Sub() Database.Scan("LOR-02")))
        Database.Scan("FR102")
        Assert.Empty(Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "LOR-02")))
        ' The serial is appended to whatever the box holds after the last entry.
        Database.Enter(Count.txtPartNumber, Count.txtPartNumber.Text & "FR101")
        Assert.Equal("R-02", Database.Bin(101))
        Assert.Equal("R-02", Database.Bin(102))
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM PartSN WHERE CountedDate IS NOT NULL"))
        Assert.Equal({"Error: Unable to Count Part. Reason: Roll Not Found."}, Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "FR109")))
        Database.Close(Count)
    End Sub

    <Fact>
    Public Sub LookupShowsARoll()
        Dim Lookup As frmFabricLookup = Database.Open(Of frmFabricLookup)(Menu.btnLookup)
        Database.Enter(Lookup.txtItem, "FR101")
        ' The grid is bound to a DataTable named PartLocation whose first row is the roll.
        Dim Rolls As DataTable = Lookup.dgParts.DataSource
        Assert.Equal("PartLocation", Rolls.TableName)
        Assert.Equal("FAB100", Rolls.Rows(0)("Item"))
        Database.Scan("FR102")
        ' After the scan, the grid's first row shows 102's quantity of 40.
        Assert.Equal(40.0, CType(Lookup.dgParts.DataSource, DataTable).Rows(0)("Qty"))
        ' Both lookup screens are deactivated, which stops their readers, before the main menu
        ' button closes the menu; the first must be disposed by then.
        Database.Leave(Lookup)
        Database.Leave(Database.Open(Of frmFabricLookup)(Menu.btnLookup))
        Menu.btnMainMenu.PerformClick()
        Assert.True(Lookup.IsDisposed)
    End Sub
End Class
