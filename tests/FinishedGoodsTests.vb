''' <summary>
''' The Finished Goods menu and its screens, with typed input and scanner reads.
''' </summary>
<Collection("Database")>
Public Class FinishedGoodsTests
    ''' <summary>
    ''' One menu instance per test class instance; the constructor shows it, and every test opens
    ''' its screen by pressing one of this menu's buttons.
    ''' </summary>
    Private ReadOnly Menu As New frmMenu_FinishedGoods

    ''' <summary>
    ''' The seed runs again for each test. Part 30 has serials 401 and 402 in bin F-01 at location
    ''' 1, and 409 at location 2. Part 31 has serial 403. F-01 and F-02 are FG bins and M-01 is an
    ''' MT bin. Transfer 600 runs from location 1 to 2 and transfer 601 the other way, each with one
    ''' line for 2 of part 30. Load 700 has item 7: 3 of part 30, 1 shipped, 0 back ordered.
    ''' </summary>
    Public Sub New(ByVal Db As Database)
        Database.Reset("INSERT INTO Part (ID,Name,Description) VALUES (30,'SOFA1','Sofa'),(31,'CHAIR1','Chair');" & _
            "INSERT INTO PartSN (ID,PartID,LocationID,ALU,Qty,Bin,ScannedDate) VALUES (401,30,1,'FA401',1,'F-01',GETDATE()),(402,30,1,'FA402',1,'F-01',GETDATE()),(403,31,1,'FA403',1,'F-01',GETDATE()),(409,30,2,'FA409',1,'F-01',GETDATE());" & _
            "INSERT INTO BinLocation (LocationID,Code,BinType) VALUES (1,'F-01','FG'),(1,'F-02','FG'),(1,'M-01','MT');" & _
            "INSERT INTO AdjustmentReason (ID,Name) VALUES (1,'Moved');" & _
            "INSERT INTO Transfers (ID,LocationFromID,LocationToID) VALUES (600,1,2),(601,2,1);" & _
            "INSERT INTO TransferItems (ID,TransferID,Row,PartID,TransferQty) VALUES (6,600,1,30,2),(8,601,1,30,2);" & _
            "INSERT INTO LoadItems (ID,LoadID,Stop,LO,PartID,Qty,ShipQty,BOQty) VALUES (7,700,1,1,30,3,1,0);")
        Menu.Show()
    End Sub

    <Fact>
    Public Sub CountRecordsSerialsAtAKnownLocation()
        ' With the location retained, an "LO"-prefixed entry sets the bin. An "FG"-prefixed entry
        ' or a scanner ALU read then counts that serial into it, so both 401 and 402 end up in
        ' F-02.
        Dim Count As frmCountFG = Database.Open(Of frmCountFG)(Menu.btnCount)
        Count.chkRetainLocation.Checked = True
        Database.Enter(Count.txtLocation, "LOF-02")
        Database.Enter(Count.txtSN, "FG401")
        Database.Scan("FA402")
        Assert.Equal("F-02", Database.Bin(401))
        Assert.Equal("F-02", Database.Bin(402))
        ' A bare bin code without the "LO" prefix is also accepted without any message, and the
        ' next count moves 401 back to F-01.
        Assert.Empty(Database.Answer(Sub() Database.Enter(Count.txtLocation, "F-01")))
        Database.Enter(Count.txtSN, "FG401")
        Assert.Equal("F-01", Database.Bin(401))
        ' Serial 409 exists but sits at location 2 while the other serials are at location 1, so
        ' the count reports it as not found.
        Assert.Equal({"Error: Unable to Count Piece. Reason: Roll Not Found."}, Database.Answer(Sub() Database.Enter(Count.txtSN, "FG409")))
        ' M-01 is an MT bin, not an FG bin, so counting a finished-goods serial into it is
        ' refused.
        Database.Enter(Count.txtLocation, "LOM-01")
        Assert.Equal({"Invalide Location: Invalid Location."}, Database.Answer(Sub() Database.Enter(Count.txtSN, "FG403")))
        Database.Close(Count)
    End Sub

    <Fact>
    Public Sub LocationUpdateMovesSerialsWithAReason()
        Dim Update As frmLocationUpdateFG = Database.Open(Of frmLocationUpdateFG)(Menu.btnLocationUpdate)
        Update.chkRetainLocation.Checked = True
        ' A reason must be chosen. Every move is logged with that reason in ScanDataLog as an FG
        ' "LU" row.
        Update.cmbReason.SelectedIndex = 0
        Database.Enter(Update.txtLocation, "LOF-02")
        Database.Enter(Update.txtSN, "FG401")
        Database.Scan("FA402")
        Assert.Equal("F-02", Database.Bin(401))
        Assert.Equal("F-02", Database.Bin(402))
        ' Each of the two moves writes one log row holding the old bin F-01 and the new bin F-02,
        ' giving a count of 2.
        Assert.Equal(2L, Database.Sql("SELECT COUNT(*) FROM ScanDataLog WHERE PartType='FG' AND TranType='LU' AND SN IN ('401','402') AND PartID=30 AND LocOrig='F-01' AND LocNew='F-02'"))
        Assert.Empty(Database.Answer(Sub() Database.Enter(Update.txtLocation, "F-01")))
        Database.Enter(Update.txtSN, "FG401")
        Assert.Equal("F-01", Database.Bin(401))
        ' Calling the module directly with location 1 for serial 409, which belongs to location 2,
        ' gives the same not-found text the screen shows.
        Assert.Equal("Roll Not Found.", MainMod.UpdateLocationFG("409", "F-02", 1))
        Database.Close(Update)
    End Sub

    <Fact>
    Public Sub LookupCountsSerialsByLocation()
        Dim Lookup As frmLookupFG = Database.Open(Of frmLookupFG)(Menu.btnLookup)
        ' The first row counts 2 for SOFA1 even though part 30 has three serials in F-01, because
        ' 409 at location 2 is left out.
        Database.Enter(Lookup.txtPartNumber, "SOFA1")
        Dim Parts As DataTable = Lookup.dgParts.DataSource
        Assert.Equal("PARTS", Parts.TableName)
        Assert.Equal(2L, Parts.Rows(0)("Qty"))
        Database.Close(Lookup)
    End Sub

    <Fact>
    Public Sub TransferOutTakesSerialsForTheTransfer()
        Dim Transfer As frmTransferFG = Database.Open(Of frmTransferFG)(Menu.btnTransferOut)
        ' Transfer 600 leaves location 1, so the outgoing screen loads it without any message.
        ' Column 1 of its grid holds the quantity still to send, starting at 2.
        Assert.Empty(Database.Answer(Sub() Database.Enter(Transfer.txtTransferID, "TR600")))
        Database.Enter(Transfer.txtSN, "FG401")
        Assert.Equal(1.0, CType(Transfer.dgParts.DataSource, DataTable).Rows(0)(1))
        Database.Tap(Transfer.dgParts, 0, 2)
        ' Only the message title is checked, by taking the text before the first colon.
        Assert.Equal("Transfer Complete", Database.Answer(Sub() Database.Scan("FA402"))(0).Split(":"c)(0))
        ' Sending both serials of the 2-unit line leaves QtyShort for part 30 at 2.
        Assert.Equal(2.0, Database.Sql("SELECT QtyShort FROM PartQty WHERE PartID=30"))
        Assert.Equal({"Part Not Found on Load: This Part was not found on this Transfer."}, Database.Answer(Sub() Database.Enter(Transfer.txtSN, "FG403")))
        ' Re-entering 401, already taken for this transfer, raises a prompt. Answering Yes takes
        ' it back off, so QtyShort drops from 2 to 1.
        Database.Answer(Sub() Database.Enter(Transfer.txtSN, "FG401"), DialogResult.Yes)
        Assert.Equal(1.0, Database.Sql("SELECT QtyShort FROM PartQty WHERE PartID=30"))
        Database.Close(Transfer)
    End Sub

    <Fact>
    Public Sub LoadSheetAndBackOrderRules()
        Dim Lines As DataTable = MainMod.GetLoadSheetDS("700").Tables(0)
        Assert.Equal("PICKLIST", Lines.TableName)
        ' Column 2 is the quantity still to load: Qty 3 minus ShipQty 1 minus BOQty 0 gives 2.
        Assert.Equal(2.0, Lines.Rows(0)(2))
        ' An empty string means success. With BOQty now 1, the remaining quantity becomes 3 − 1 −
        ' 1 = 1.
        Assert.Equal("", MainMod.ChangeBOQty(30, 7, 1))
        Assert.Equal(1.0, MainMod.GetLoadSheetDS("700").Tables(0).Rows(0)(2))
        ' A value of -1 is refused with a message instead of being stored.
        Assert.Equal("Back Order Qty cannot be below 0.", MainMod.ChangeBOQty(30, 7, -1))
        ' Part 31 does not match load item 7, so the item counts as not found; both the part and
        ' the item must agree.
        Assert.Equal("Load Item Not Found.", MainMod.ChangeBOQty(31, 7, 1))
    End Sub
    <Fact>
    Public Sub TransferInReceivesSerialsForTheTransfer()
        Dim Transfer As frmTransferFGIn = Database.Open(Of frmTransferFGIn)(Menu.btnTransferIn)
        ' Transfer 600 leaves location 1 rather than arriving there, so the incoming screen does
        ' not find it. Transfer 601 (from 2 to 1) is the one it accepts.
        Assert.Equal({"Transfer Not Found: Transfer not found. Please try again."}, Database.Answer(Sub() Database.Enter(Transfer.txtTransferID, "TR600")))
        Database.Enter(Transfer.txtTransferID, "TR601")
        Database.Enter(Transfer.txtSN, "FG401")
        Assert.Equal(1.0, CType(Transfer.dgParts.DataSource, DataTable).Rows(0)(1))
        Database.Tap(Transfer.dgParts, 0, 2)
        Assert.Equal({"Transfer Complete: This Transfer is complete."}, Database.Answer(Sub() Database.Scan("FA402")))
        ' Receiving both serials moves QtyShort for part 30 to -2, the opposite sign to sending
        ' out.
        Assert.Equal(-2.0, Database.Sql("SELECT QtyShort FROM PartQty WHERE PartID=30"))
        Assert.Equal({"Part Not Found on Load: This Part was not found on this Transfer."}, Database.Answer(Sub() Database.Enter(Transfer.txtSN, "FG403")))
        ' Serial 499 was never seeded, so it is rejected as an invalid SN rather than as a part
        ' missing from the transfer.
        Assert.Equal({"Invalid SN: Invalid SN Entered."}, Database.Answer(Sub() Database.Enter(Transfer.txtSN, "FG499")))
        ' Answering Yes for the already-received 402 takes it back, so the line again shows 1
        ' remaining.
        Database.Answer(Sub() Database.Enter(Transfer.txtSN, "FG402"), DialogResult.Yes)
        Assert.Equal(1.0, CType(Transfer.dgParts.DataSource, DataTable).Rows(0)(1))
        Database.Sql("UPDATE PartSN SET Deleted=1 WHERE ID=402")
        ' Once 402 is flagged deleted, entering it asks whether to use it anyway. Answering No
        ' leaves the transfer as it was.
        Assert.Equal({"SN Problem: This Serial Number was deleted, do you want to use it anyway?"}, Database.Answer(Sub() Database.Enter(Transfer.txtSN, "FG402"), DialogResult.No))
        Database.Close(Transfer)
    End Sub

    <Fact>
    Public Sub ShipmentLoadTransferLoadsSerialsAndChangesBackOrders()
        Dim Load As frmShipmentLoadTxfr = Database.Open(Of frmShipmentLoadTxfr)(Menu.btnShipmentLoadTxfr)
        ' The load and the transfer are set before any serial; each scanned serial counts against
        ' both.
        Database.Enter(Load.txtLoadID, "SL700")
        Database.Enter(Load.txtTransferID, "TR600")
        Database.Enter(Load.txtSN, "FG401")
        ' ShipQty goes from 1 to 3 after two serials, matching item 7's Qty of 3, which completes
        ' the load.
        Assert.Equal({"Load Complete: This load is complete."}, Database.Answer(Sub() Database.Scan("FA402")))
        Assert.Equal(3.0, Database.Sql("SELECT ShipQty FROM LoadItems WHERE ID=7"))
        ' The serial's ShipmentID is set to the load item ID 7, not to load number 700.
        Assert.Equal(7L, Database.Sql("SELECT ShipmentID FROM PartSN WHERE ID=402"))
        ' The same two serials also use up transfer 600's 2-unit line, leaving 0.
        Assert.Equal(0.0, MainMod.GetTransferDSOut("600").Tables(0).Rows(0)(1))
        Assert.Equal({"Part Not Found on Load: This Part was not found on this load."}, Database.Answer(Sub() Database.Enter(Load.txtSN, "FG403")))
        ' Answering Yes for the already-loaded 402 takes it off the load, so ShipQty falls back
        ' from 3 to 2.
        Database.Answer(Sub() Database.Enter(Load.txtSN, "FG402"), DialogResult.Yes)
        Assert.Equal(2.0, Database.Sql("SELECT ShipQty FROM LoadItems WHERE ID=7"))
        ' Three "SL" rows for item 7 are expected: two loads and one removal.
        Assert.Equal(3L, Database.Sql("SELECT COUNT(*) FROM ScanDataLog WHERE TranType='SL' AND TranID=7"))
        Database.Enter(Load.txtTransferID, "TR999")
        ' With an unknown transfer, entering 401 is refused even when answered Yes. Its ShipmentID
        ' stays 7 and ShipQty stays 2.
        Assert.Equal("Part Not On Transfer", Database.Answer(Sub() Database.Enter(Load.txtSN, "FG401"), DialogResult.Yes)(0).Split(":"c)(0))
        Assert.Equal(7L, Database.Sql("SELECT ShipmentID FROM PartSN WHERE ID=401"))
        Assert.Equal(2.0, Database.Sql("SELECT ShipQty FROM LoadItems WHERE ID=7"))
        ' Taps the first row, then raises the grid's protected OnDoubleClick through reflection,
        ' because it cannot be called from outside the control. The back-order prompt is answered
        ' with the given choice, and the messages shown are returned.
        Dim BackOrder As Func(Of DialogResult, List(Of String)) = Function(Choice)
                                                                      Database.Tap(Load.dgParts, 0, 2)
                                                                      Return Database.Answer(Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Load.dgParts, New Object() {EventArgs.Empty}), Choice)
                                                                  End Function
        ' Yes raises BOQty from 0 to 1.
        BackOrder(DialogResult.Yes)
        Assert.Equal(1.0, Database.Sql("SELECT BOQty FROM LoadItems WHERE ID=7"))
        ' No lowers BOQty by one, from 1 to 0. A second No would take it to -1, so the second
        ' message refuses it and BOQty stays at 0.
        BackOrder(DialogResult.No)
        Assert.Equal("Cannot Change BO Qty: Cannot change Back Order Qty to negative.", BackOrder(DialogResult.No)(1))
        Assert.Equal(0.0, Database.Sql("SELECT BOQty FROM LoadItems WHERE ID=7"))
        Database.Close(Load)
    End Sub
End Class
