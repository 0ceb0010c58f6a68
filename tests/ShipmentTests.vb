''' <summary>
''' The main menu's Shipment Menu jobs: shipment load against a picklist, and lookup.
''' </summary>
<Collection("Database")>
Public Class ShipmentTests
    ''' <summary>
    ''' Reseeds the shared database before each test. Load 500 orders 80 of part 10 and 30 of part
    ''' 11. Rolls 107 and 108 already carry ShipmentID 3 and 4, the LoadItems rows of loads 600 and
    ''' 700. Part 12 has the same Description2 as part 11.
    ''' </summary>
    Public Sub New(ByVal Db As Database)
        Database.Reset("INSERT INTO Part (ID,Name,Description,Description2) VALUES (10,'FAB100','Blue Denim','Denim 60in'),(11,'FAB200','Red Canvas','Canvas 60in'),(12,'FAB201','Red Canvas Roll','Canvas 60in');" & _
            "INSERT INTO LoadItems (ID,LoadID,PartID,Qty) VALUES (1,500,10,80),(2,500,11,30),(3,600,10,10),(4,700,10,10);" & _
            "INSERT INTO PartSN (ID,PartID,LocationID,ALU,Qty,ScannedDate,ShipmentID) VALUES (101,10,1,'ALU101',50,GETDATE(),NULL),(102,10,1,'ALU102',40,GETDATE(),NULL)," & _
            "(106,12,1,'ALU106',30,GETDATE(),NULL),(107,10,1,'ALU107',10,GETDATE(),3),(108,10,1,'ALU108',10,GETDATE(),4);")
    End Sub

    Private Shared Function ScanQty(ByVal Load As frmShipmentLoad, ByVal Row As Integer) As Double
        ' Column 3 of a picklist row is read here as the quantity scanned against that line.
        Return CType(Load.dgParts.DataSource, DataTable).Rows(Row)(3)
    End Function

    <Fact>
    Public Sub ShipmentLoadAddsRollsToThePicklist()
        Dim Load As New frmShipmentLoad
        Load.Show()
        Load.EnableScanner()
        Assert.Empty(Database.Answer(Sub() Database.Enter(Load.txtOrder, "PT500")))
        Assert.Equal("PICKLIST", CType(Load.dgParts.DataSource, DataTable).TableName)
        ' Roll 101 joins LoadItems row 1, part 10 on load 500.
        Database.Enter(Load.txtSN, "SN101")
        Assert.Equal(1L, Database.Sql("SELECT ShipmentID FROM PartSN WHERE ID=101"))
        Assert.Equal(50.0, ScanQty(Load, 0))
        ' 50 scanned + 40 is over the 80 ordered: refused, then accepted.
        Assert.Equal("Qty Over", Database.Answer(Sub() Database.Enter(Load.txtSN, "ALU102"), DialogResult.No)(0).Split(":"c)(0))
        ' Declining the over-quantity prompt leaves the line at roll 101's 50.
        Assert.Equal(50.0, ScanQty(Load, 0))
        Database.Answer(Sub() Database.Enter(Load.txtSN, "ALU102"), DialogResult.Yes)
        ' 50 + 40 = 90 is kept even though only 80 were ordered.
        Assert.Equal(90.0, ScanQty(Load, 0))
        ' A roll of another item with the same second description is offered as a substitute.
        Dim Shown As List(Of String) = Database.Answer(Sub() Database.Enter(Load.txtSN, "SN106"), DialogResult.Yes)
        ' Part 12 is not on load 500, but its Description2 "Canvas 60in" matches FAB200's.
        Assert.Equal("Item Substitution: This Roll was not an exact match, would you like to use it in place of Item: FAB200?", Shown(0))
        ' With 90 of 80 and 30 of 30 scanned, every line is filled.
        Assert.Equal("Shipment Complete", Shown(1).Split(":"c)(0))
        Assert.Equal(2L, Database.Sql("SELECT ShipmentID FROM PartSN WHERE ID=106"))
        Load.Dispose()
    End Sub

    <Fact>
    Public Sub ShipmentLoadRemovesOrRefusesRollsOnOrders()
        Dim Load As New frmShipmentLoad
        Load.Show()
        Assert.Equal({"No Picklist Loaded: No Picklist Loaded."}, Database.Answer(Sub() Database.Enter(Load.txtSN, "SN101")))
        Assert.Equal({"Order Not Found: Order not found. Please try again."}, Database.Answer(Sub() Database.Enter(Load.txtOrder, "PT999")))
        ' Load 700's only line, 10 of part 10, is already covered by roll 108's 10.
        Assert.Equal({"Shipment Complete: This shipment is complete."}, Database.Answer(Sub() Database.Enter(Load.txtOrder, "PT700")))
        Database.Answer(Sub() Database.Enter(Load.txtOrder, "PT600"))
        Assert.Equal("600", MainMod.GetScanOrderID("107"))
        ' Answering Yes for a roll already on this order unlinks it, so its order ID becomes "0"
        ' and the line falls back to zero.
        Database.Answer(Sub() Database.Enter(Load.txtSN, "SN107"), DialogResult.Yes)
        Assert.Equal("0", MainMod.GetScanOrderID("107"))
        Assert.Equal(0.0, ScanQty(Load, 0))
        ' Roll 108 belongs to load 700's line, not to load 600.
        Assert.Equal({"Roll Scanned for Differnt Order: This Roll has been scanned to another Order."}, Database.Answer(Sub() Database.Enter(Load.txtSN, "SN108")))
        ' Part 12's "Canvas 60in" differs from FAB100's "Denim 60in", so no substitute is offered.
        Assert.Equal({"SKU Not On Order: This SKU cannot be found on this Order."}, Database.Answer(Sub() Database.Enter(Load.txtSN, "SN106")))
        ' Called directly, the failure comes back as returned text rather than a dialog.
        Assert.Equal("Roll or Picklist Entry Not Found.", MainMod.AddRollToShipment("600", "1", "101"))
        Load.Dispose()
    End Sub

    <Fact>
    Public Sub ShipmentLookupFindsRollsByItemDescriptionOrSerial()
        Dim Load As New frmShipmentLoad
        Load.Show()
        Database.Enter(Load.txtOrder, "PT500")
        Load.MenuItem2.PerformClick()
        ' Single() requires that no earlier lookup form is still open, hence the disposals at the
        ' end of each test.
        Dim Lookup As frmLookup2 = Application.OpenForms.OfType(Of frmLookup2).Single()
        Dim Rolls As DataTable = Lookup.dgParts.DataSource
        ' Every part 10 roll is listed, including 107 and 108, which are tied to other orders.
        Assert.Equal({101L, 102L, 107L, 108L}, Rolls.Rows.Cast(Of DataRow).Select(Function(R) CLng(R(0))))
        Assert.Equal(600L, Rolls.Rows(2)("OrderID"))
        Lookup.txtSN.Text = "SN106"
        Lookup.btnLookup.PerformClick()
        Rolls = Lookup.dgParts.DataSource
        Assert.Equal("FAB201", Rolls.Rows(0)("Item"))
        Lookup.txtSN.Text = "S"
        Database.Enter(Lookup.txtItem, "FAB100")
        ' Entering the item runs the search, and it yields all four part 10 rolls while "S"
        ' remains in the serial box.
        Assert.Equal(4, CType(Lookup.dgParts.DataSource, DataTable).Rows.Count)
        Load.Dispose()
        Lookup.Dispose()
    End Sub
End Class
