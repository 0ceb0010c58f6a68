''' <summary>
''' The main menu's Login and Inventory Menu jobs: login, logout, count and lookup.
''' </summary>
<Collection("Database")>
Public Class InventoryTests
    ''' <summary>
    ''' FAB100 has rolls 101 and 102 in good order. Roll 103 was never scanned (ScannedDate NULL),
    ''' 104 is shipped, 105 is deleted, and 109 is at location 2.
    ''' </summary>
    Public Sub New(ByVal Db As Database)
        Database.Reset("INSERT INTO Part (ID,Name,Description,Description2) VALUES (10,'FAB100','Blue Denim','Denim 60in');" & _
            "INSERT INTO PartSN (ID,PartID,LocationID,ALU,Qty,ScannedDate,Shipped,Deleted) VALUES (101,10,1,'ALU101',50,GETDATE(),0,0),(102,10,1,'ALU102',40,GETDATE(),0,0)," & _
            "(103,10,1,'ALU103',30,NULL,0,0),(104,10,1,'ALU104',30,GETDATE(),1,0),(105,10,1,'ALU105',30,GETDATE(),0,1),(109,10,2,'ALU109',30,GETDATE(),0,0);")
    End Sub

    <Fact>
    Public Sub LoginScreenLogsInAKnownUserOnly()
        ' Logging out first makes the empty current user independent of what earlier tests left in
        ' the shared main-menu state.
        MainMod.UserLogout()
        Assert.Equal("", frmMainMenu.CurrentUser)
        Dim Login As New frmLogin
        Login.Show()
        ' Both an unknown ID and an empty ID are refused, and neither sets a current user.
        Assert.Equal({"Error: Unable to Login. Reason: Unknown User ID."}, Database.Answer(Sub() Database.Enter(Login.txtUserID, "nobody")))
        Assert.Equal({"No User ID: Enter a User ID."}, Database.Answer(Sub() Database.Enter(Login.txtUserID, "")))
        Assert.Equal("", frmMainMenu.CurrentUser)
        Database.Enter(Login.txtUserID, "JSmith")
        Assert.Equal("JSmith", frmMainMenu.CurrentUser)
        ' A successful login sets the user's location to "1" and hides the login form. Logging out
        ' clears the location again.
        Assert.Equal("1", frmMainMenu.LocationID)
        Assert.False(Login.Visible)
        MainMod.UserLogout()
        Assert.Equal("", frmMainMenu.LocationID)
        Login.Dispose()
    End Sub

    <Fact>
    Public Sub CountRecordsTheBinOfRollsAndTheirItem()
        Dim Count As New frmCount
        Count.Show()
        Count.EnableScanner()
        ' Count's single field takes "LO"-prefixed location scans, "SN"-prefixed serials and ALU
        ' codes, telling them apart by their form.
        Assert.Empty(Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "LOA-01")))
        Database.Enter(Count.txtPartNumber, "SN101")
        Database.Enter(Count.txtPartNumber, "ALU102")
        Assert.Equal("A-01", Database.Bin(101))
        Assert.Equal("A-01", Database.Bin(102))
        ' With chkUpdateItem checked, counting a roll also writes its bin onto the item's own Part
        ' row.
        Assert.Equal("A-01", Database.Sql("SELECT Bin FROM Part WHERE ID=10"))
        Count.chkUpdateItem.Checked = False
        Database.Enter(Count.txtPartNumber, "LOB-02")
        Database.Enter(Count.txtPartNumber, "SN101")
        Assert.Equal("B-02", Database.Bin(101))
        ' With chkUpdateItem unchecked, roll 101 still moves to B-02 but the item keeps A-01.
        Assert.Equal("A-01", Database.Sql("SELECT Bin FROM Part WHERE ID=10"))
        Count.Dispose()
    End Sub

    <Fact>
    Public Sub CountOffersToMendEachRollStatusAndRefusesTheRest()
        Dim Count As New frmCount
        Count.Show()
        ' A roll cannot be counted before a location has been scanned.
        Assert.Equal({"Error: Unable to Count Part. Reason: No Location Scanned."}, Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "SN101")))
        Assert.Equal("Roll Not Found.", MainMod.CountBC("A-01", "109", False))
        ' ValidPartNumber gives 1 for never received (103), 2 for shipped (104), 3 for deleted
        ' (105), 0 for a good roll and -1 for a roll at another location (109).
        Assert.Equal(1, MainMod.ValidPartNumber("103"))
        ' Answering Yes to each status prompt mends that roll, which is why all three then return
        ' 0.
        Assert.Equal("Roll Not Received", Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "SN103"), DialogResult.Yes)(0).Split(":"c)(0))
        Assert.Equal(2, MainMod.ValidPartNumber("104"))
        Assert.Equal("Roll Already Shipped", Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "ALU104"), DialogResult.Yes)(0).Split(":"c)(0))
        Assert.Equal(3, MainMod.ValidPartNumber("105"))
        ' Answering No leaves roll 105 deleted, still code 3.
        Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "SN105"), DialogResult.No)
        Assert.Equal(3, MainMod.ValidPartNumber("105"))
        Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "SN105"), DialogResult.Yes)
        For Each SN As String In {"103", "104", "105"}
            Assert.Equal(0, MainMod.ValidPartNumber(SN))
        Next
        Assert.Equal(-1, MainMod.ValidPartNumber("109"))
        ' An unknown serial gets the generic invalid-barcode message, not a status prompt.
        Assert.Equal({"Invalide BC: Invalid Barcodes Scanned."}, Database.Answer(Sub() Database.Enter(Count.txtPartNumber, "SN999")))
        Count.Dispose()
    End Sub

    <Fact>
    Public Sub LookupListsTheRollsOfAnItemOrASerial()
        Dim Lookup As New frmLookup
        Lookup.Show()
        ' Lowercase item input still matches. Rows 101–103 are listed: 103 is included though
        ' never received, while shipped 104, deleted 105 and location-2 roll 109 are left out.
        Database.Enter(Lookup.txtItem, "fab100")
        Dim Rolls As DataTable = Lookup.dgParts.DataSource
        Assert.Equal("RollLocation", Rolls.TableName)
        Assert.Equal({101L, 102L, 103L}, Rolls.Rows.Cast(Of DataRow).Select(Function(R) CLng(R(0))))
        Assert.Equal(120, Lookup.dgParts.TableStyles(0).GridColumnStyles(1).Width)
        ' Looking up a single serial replaces the grid's data with one row, roll 102 with its Qty
        ' of 40.
        Database.Enter(Lookup.txtSN, "SN102")
        Rolls = Lookup.dgParts.DataSource
        Assert.Equal(1, Rolls.Rows.Count)
        Assert.Equal(40.0, Rolls.Rows(0)("Qty"))
        Lookup.Dispose()
    End Sub
End Class
