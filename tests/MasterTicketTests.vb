''' <summary>
''' The Master Tickets menu and its seven screens, with typed input and scanner reads.
''' </summary>
<Collection("Database")>
Public Class MasterTicketTests
    ''' <summary>
    ''' One menu per test class instance, shown by the constructor.
    ''' </summary>
    Private ReadOnly Menu As New frmMenu_MasterTickets

    ''' <summary>
    ''' Tickets 201 (10) and 202 (8) for part 20 are at M-01. Ticket 203 is deleted. Ticket 204 is
    ''' part 22 at M-02. Ticket 205, part 21 with ALU B0205, is at M-01. Lines A and B belong to
    ''' location 1. Transfer 300 needs 12 of part 20, and its line for part 21 is already fully
    ''' shipped (5 of 5).
    ''' </summary>
    Public Sub New(ByVal Db As Database)
        Database.Reset("INSERT INTO PartCategory (ID,Name,Fabric) VALUES (1,'Fabric',1),(2,'Frames',0);" & _
            "INSERT INTO Part (ID,Name,Description,CategoryID) VALUES (20,'MTP1','Cushion Cover',1),(21,'MTP2','Frame',2),(22,'MTP3','Spring',2);" & _
            "INSERT INTO PartSNMasterTicket (ID,PartID,LocationID,ALU,Qty,Location,Deleted) VALUES (201,20,1,'KA201',10,'M-01',0),(202,20,1,'KA202',8,'M-01',0),(203,21,1,'KA203',5,'M-02',1),(204,22,1,'KA204',5,'M-02',0),(205,21,1,'B0205',5,'M-01',0);" & _
            "INSERT INTO LinesUpholstery (ID,LocationID,Name) VALUES (1,1,'Line A'),(2,1,'Line B'),(3,2,'Other Plant');" & _
            "INSERT INTO AdjustmentReason (ID,Name) VALUES (1,'Damaged'),(2,'Recount');" & _
            "INSERT INTO BinLocation (LocationID,Code,BinType) VALUES (1,'M-01','MT'),(1,'M-02','MT'),(1,'F-01','FG');" & _
            "INSERT INTO Transfers (ID,LocationFromID,LocationToID) VALUES (300,1,2);" & _
            "INSERT INTO TransferItems (ID,TransferID,Row,PartID,TransferQty,ShippedQty) VALUES (1,300,1,20,12,0),(2,300,2,21,5,5);")
        Menu.Show()
    End Sub

    Private Shared Function TicketQty(ByVal ID As Integer) As Double
        Return Database.Sql("SELECT Qty FROM PartSNMasterTicket WHERE ID=" & ID)
    End Function

    <Fact>
    Public Sub CheckOutAndCheckInChangeTheTicketQty()
        Dim CheckOut As frmCheckOutMT = Database.Open(Of frmCheckOutMT)(Menu.btnCheckOut)
        ' Only the two lines at location 1 are offered; Other Plant at location 2 is left out.
        Assert.Equal(2, CheckOut.cmbWorkstation.Items.Count)
        CheckOut.chkRetainWorkstation.Checked = True
        CheckOut.cmbWorkstation.SelectedIndex = 0
        ' Leading zeros in "MT000201" still find ticket 201. The quantity field is prefilled with
        ' the full ticket quantity, 10.
        Database.Enter(CheckOut.txtSN, "MT000201")
        Assert.Equal("10", CheckOut.txtCheckOutQty.Text)
        Database.Enter(CheckOut.txtCheckOutQty, "4")
        Database.Scan("KA202")
        ' A scanner ALU read shows the ticket ID, 202, in the serial field.
        Assert.Equal("202", CheckOut.txtSN.Text)
        CheckOut.btnCheckOut.PerformClick()
        Assert.Equal(6.0, TicketQty(201))
        ' Checking out 4 leaves 10 − 4 = 6 on ticket 201. Ticket 202's prefilled full 8 leaves 0.
        Assert.Equal(0.0, TicketQty(202))
        ' Because the workstation was retained, both check-outs log Line A.
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM ScanDataLog WHERE TranType='O' AND LocNew='Line A'"))
        Dim CheckIn As frmCheckInMT = Database.Open(Of frmCheckInMT)(Menu.btnCheckIn)
        CheckIn.cmbWorkstation.SelectedIndex = 1
        Database.Scan("MT201")
        Database.Enter(CheckIn.txtCheckInQty, "3")
        ' Checking in 3 at Line B brings ticket 201 back from 6 to 9, logged as one "I" row of 3.
        Assert.Equal(9.0, TicketQty(201))
        Assert.Equal(3.0, Database.Sql("SELECT Qty FROM ScanDataLog WHERE TranType='I'"))
        Assert.Equal("Master Ticket Deleted.", MainMod.CheckOutMT("203", "21", "5", "1", 1, "Line A"))
        ' Ticket 201 now holds 9; a call passing 10 alongside 9 is refused by the range rule.
        Assert.Equal("Check Out Qty must be more than 0 and no more than the Master Ticket Qty.", MainMod.CheckOutMT("201", "20", "9", "10", 1, "Line A"))
        Assert.Equal("Master Ticket Not Found.", MainMod.CheckInMT("999", "20", "9", "1", 1, "Line A"))
        Database.Close(CheckOut)
        Database.Close(CheckIn)
    End Sub

    <Fact>
    Public Sub TransferTakesTicketsForTheTransferLines()
        Dim Transfer As frmTransferMT = Database.Open(Of frmTransferMT)(Menu.btnTransfer)
        Assert.Empty(Database.Answer(Sub() Database.Enter(Transfer.txtTransferID, "TR300")))
        Dim Lines As DataTable = Transfer.dgParts.DataSource
        ' Column 1 is the quantity still to send: 12 for part 20, and 0 for the line already
        ' shipped 5 of 5.
        Assert.Equal({12.0, 0.0}, Lines.Rows.Cast(Of DataRow).Select(Function(R) CDbl(R(1))))
        Database.Enter(Transfer.txtSN, "MT201")
        Database.Enter(Transfer.txtTransferQty, "4")
        Assert.Equal(8.0, CType(Transfer.dgParts.DataSource, DataTable).Rows(0)(1))
        ' Sending 4 from ticket 201 lowers both the line (12 → 8) and the ticket (10 → 6).
        Assert.Equal(6.0, TicketQty(201))
        Database.Scan("KA202")
        Transfer.txtTransferQty.Text = "8"
        Assert.Equal({"Transfer Complete: This Transfer is complete."}, Database.Answer(Sub() Transfer.btnTransfer.PerformClick()))
        ' The 8 from ticket 202 completes the line. QtyShort for part 20 at location 1 becomes 4 +
        ' 8 = 12.
        Assert.Equal(12.0, Database.Sql("SELECT QtyShort FROM PartQty WHERE PartID=20 AND LocationID=1"))
        Assert.Equal({"Part Not Found on Load: This Part was not found on this Transfer."}, Database.Answer(Sub() Database.Enter(Transfer.txtSN, "MT204")))
        ' Part 21 is on the transfer, but that line is already fully shipped, so it gets its own
        ' message.
        Assert.Equal({"Part Quantity Already Scanned: Part was found on Transfer but all quantities have already beend scanned."}, Database.Answer(Sub() Database.Enter(Transfer.txtSN, "MT205")))
        ' Deleted ticket 203 raises the SN prompt; answering No adds nothing.
        Assert.Equal("SN Problem", Database.Answer(Sub() Database.Enter(Transfer.txtSN, "MT203"), DialogResult.No)(0).Split(":"c)(0))
        Assert.Equal({"Transfer Not Found: Transfer not found. Please try again."}, Database.Answer(Sub() Database.Enter(Transfer.txtTransferID, "TR999")))
        Database.Close(Transfer)
    End Sub

    <Fact>
    Public Sub LocationUpdateMovesTicketsToAKnownLocation()
        Dim Update As frmLocationUpdateMT = Database.Open(Of frmLocationUpdateMT)(Menu.btnLocationUpdate)
        Update.chkRetainLocation.Checked = True
        Database.Enter(Update.txtLocation, "LOM-02")
        ' Without a reason chosen, the serial is refused even though a location is set.
        Assert.Equal({"Invalid Info: You must enter a Reason, SN, and Location."}, Database.Answer(Sub() Database.Enter(Update.txtSN, "MT201")))
        Update.cmbReason.SelectedIndex = 0
        Database.Enter(Update.txtSN, "MT201")
        ' With the location retained, ticket 205, read by its ALU, moves without any message.
        Assert.Empty(Database.Answer(Sub() Database.Scan("B0205")))
        Assert.Equal("M-02", Database.Sql("SELECT Location FROM PartSNMasterTicket WHERE ID=201"))
        Assert.Equal("M-02", Database.Sql("SELECT Location FROM PartSNMasterTicket WHERE ID=205"))
        ' Each move logs one "LU" row from M-01 to M-02.
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM ScanDataLog WHERE TranType='LU' AND LocOrig='M-01' AND LocNew='M-02' AND SN IN ('201','205')"))
        Database.Enter(Update.txtLocation, "LOF-01")
        ' F-01 is an FG bin, so it is not a valid location for a master ticket.
        Assert.Equal({"Invalide Location: Invalid Location."}, Database.Answer(Sub() Database.Enter(Update.txtSN, "MT201")))
        Assert.Equal("Master Ticket Deleted.", MainMod.UpdateLocationMT("203", "M-01", 1))
        Database.Close(Update)
    End Sub

    <Fact>
    Public Sub QuantityUpdateSetsTheTicketQty()
        Dim Update As frmQuantityUpdateMT = Database.Open(Of frmQuantityUpdateMT)(Menu.btnQuantityUpdate)
        Update.cmbReason.SelectedIndex = 1
        Database.Enter(Update.txtSN, "MT201")
        ' Reason index 1 is used to set ticket 201 to 15, regardless of its 10 before.
        Database.Enter(Update.txtNewQty, "15")
        Assert.Equal(15.0, TicketQty(201))
        Update.cmbReason.SelectedIndex = 0
        Database.Scan("KA202")
        Database.Enter(Update.txtNewQty, "0")
        Assert.Equal(0.0, TicketQty(202))
        ' Setting ticket 202 from 8 to 0 logs the change as -8.
        Assert.Equal(-8.0, Database.Sql("SELECT Qty FROM ScanDataLog WHERE TranType='QU' AND TranID=1"))
        ' A negative new quantity is refused, and so is any update to a deleted ticket.
        Assert.Equal("New Qty must be a number of 0 or more.", MainMod.UpdateQuantityMT("201", "20", "15", "-1", 1))
        Assert.Equal("Master Ticket Deleted.", MainMod.UpdateQuantityMT("203", "21", "5", "4", 1))
        Database.Close(Update)
    End Sub

    <Fact>
    Public Sub CountRecordsTicketsAtALocation()
        Dim Count As frmCountMT = Database.Open(Of frmCountMT)(Menu.btnCount)
        Count.chkRetainLocation.Checked = True
        Database.Enter(Count.txtLocation, "LOM-02")
        Database.Enter(Count.txtSN, "MT201")
        ' The quantity field is prefilled with the ticket's current 10, and entering 7 records the
        ' count.
        Assert.Equal("10", Count.txtMasterTicketQty.Text)
        Database.Enter(Count.txtMasterTicketQty, "7")
        Database.Scan("B0205")
        ' Scanning another ticket clears the quantity field, ready for that ticket's count.
        Assert.Equal("", Count.txtMasterTicketQty.Text)
        Assert.Empty(Database.Answer(Sub() Database.Enter(Count.txtMasterTicketQty, "3")))
        Assert.Equal(7.0, TicketQty(201))
        Assert.Equal(3.0, TicketQty(205))
        ' Counting also moves ticket 205 to the counted location M-02 and stamps CountedDate on
        ' both tickets.
        Assert.Equal("M-02", Database.Sql("SELECT Location FROM PartSNMasterTicket WHERE ID=205"))
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM PartSNMasterTicket WHERE CountedDate IS NOT NULL"))
        Database.Enter(Count.txtLocation, "LOX-99")
        Database.Enter(Count.txtSN, "MT202")
        ' Location X-99 is not a known bin. The refusal comes only when the quantity is entered,
        ' not when the location or serial is.
        Assert.Equal({"Invalide Location: Invalid Location."}, Database.Answer(Sub() Database.Enter(Count.txtMasterTicketQty, "8")))
        Database.Close(Count)
    End Sub

    <Fact>
    Public Sub LookupShowsWhereAPartsTicketsAre()
        Dim Lookup As frmLookupMT = Database.Open(Of frmLookupMT)(Menu.btnLookup)
        Database.Enter(Lookup.txtPartNumber, "MTP1")
        Dim Parts As DataTable = Lookup.dgParts.DataSource
        Assert.Equal("PARTS", Parts.TableName)
        Assert.Equal("M-01", Parts.Rows(0)("Location"))
        ' The first row groups part 20's tickets in M-01: 2 tickets totalling 10 + 8 = 18.
        Assert.Equal(2L, Parts.Rows(0)("Tickets"))
        Assert.Equal(18.0, Parts.Rows(0)("Qty"))
        Assert.Equal({"No Parts Found: No Parts Found."}, Database.Answer(Sub() Database.Enter(Lookup.txtPartNumber, "NOPART")))
        Database.Close(Lookup)
    End Sub
End Class
