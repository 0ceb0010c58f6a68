Imports System.Data.SqlClient
Imports CoreLab.Oracle

''' <summary>
''' The data functions that the screens call. Functions that change data return "" on success,
''' else the reason that the screen shows after "Reason: ".
''' </summary>
Module MainMod

#Region "Helpers"
    Private Function NewCommand(ByVal SQL As String, ByVal cn As SqlConnection, ByVal Params() As SqlParameter) As SqlCommand
        Dim cmd As New SqlCommand(SQL, cn)
        cmd.Parameters.AddRange(Params)
        cmd.Parameters.Add(New SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)
        Return cmd
    End Function

    ''' <summary>
    ''' Runs SQL that changes data. Affected is the number of rows it changed.
    ''' </summary>
    Private Function RunSQL(ByVal SQL As String, ByRef Affected As Integer, ByVal ParamArray Params() As SqlParameter) As String
        Dim cn As New SqlConnection
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            Affected = NewCommand(SQL, cn, Params).ExecuteNonQuery()
            Return ""
        Catch ex As SqlException
            Return ex.Message
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The first column of the first row, or Nothing when there is no row or the query fails.
    ''' </summary>
    Private Function GetScalar(ByVal SQL As String, ByVal ParamArray Params() As SqlParameter) As Object
        Dim ds As DataSet = GetDS(SQL, "Result", Params)
        If ds.Tables(0).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(0).Rows(0).Item(0)
    End Function

    Private Function GetDS(ByVal SQL As String, ByVal TableName As String, ByVal ParamArray Params() As SqlParameter) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(TableName)
        Dim cn As New SqlConnection
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            Dim da As New SqlDataAdapter(NewCommand(SQL, cn, Params))
            da.Fill(ds, TableName)
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "Database Error", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally
            cn.Close()
        End Try
        Return ds
    End Function

    Private Function Param(ByVal Name As String, ByVal Type As SqlDbType, ByVal Value As Object) As SqlParameter
        Dim p As New SqlParameter(Name, Type)
        p.Value = Value
        Return p
    End Function

    Private Function SNParam(ByVal SN As String) As SqlParameter
        Return Param("@SN", SqlDbType.VarChar, SN)
    End Function
#End Region

    ''' <summary>
    ''' The number in a text or a cell, 0 when it is blank or not a number.
    ''' </summary>
    Public Function GetValue(ByVal Value As Object) As Double
        If Value Is Nothing OrElse IsDBNull(Value) OrElse Not IsNumeric(Value) Then Return 0
        Return CDbl(Value)
    End Function

    ''' <summary>
    ''' What is typed into the box of one kind of barcode, with that kind's header as its scan has.
    ''' </summary>
    Public Function WithHeader(ByVal Header As String, ByVal Text As String) As String
        If Strings.Left(Text, Len(Header)) = Header Then Return Text
        Return Header & Text
    End Function

#Region "Login"
    Public Function UserLogin(ByVal UserID As String) As String
        Dim Location As Object = GetScalar("SELECT LocationID FROM Users WHERE UserID=@UserID", Param("@UserID", SqlDbType.VarChar, UserID))
        If Location Is Nothing Then Return "Unknown User ID."
        frmMainMenu.CurrentUser = UserID
        frmMainMenu.LocationID = CStr(Location)
        Return ""
    End Function

    Public Sub UserLogout()
        frmMainMenu.CurrentUser = ""
        frmMainMenu.LocationID = ""
    End Sub

    Public Sub CloseApplication()
        Application.Exit()
    End Sub
#End Region

#Region "Rolls"
    ''' <summary>
    ''' 0 the roll can be counted, 1 not received, 2 shipped, 3 deleted, -1 not found.
    ''' </summary>
    Public Function ValidPartNumber(ByVal SN As String) As Integer
        Dim ds As DataSet = GetDS("SELECT ISNULL(Deleted,0) AS Deleted,ISNULL(Shipped,0) AS Shipped,ScannedDate FROM PartSN WHERE CAST(ID AS VARCHAR)=@SN AND LocationID=@LocationID", "PartSN", SNParam(SN))
        If ds.Tables(0).Rows.Count = 0 Then Return -1
        Dim Row As DataRow = ds.Tables(0).Rows(0)
        If CBool(Row("Deleted")) Then Return 3
        If CBool(Row("Shipped")) Then Return 2
        If IsDBNull(Row("ScannedDate")) Then Return 1
        Return 0
    End Function

    ''' <summary>
    ''' The roll ID of a roll barcode (ALU), 0 when none.
    ''' </summary>
    Public Function GetRollID(ByVal BC As String) As Long
        Return GetValue(GetScalar("SELECT ID FROM PartSN WHERE ALU=@ALU AND LocationID=@LocationID", Param("@ALU", SqlDbType.VarChar, BC)))
    End Function

    Public Function CountBC(ByVal Location As String, ByVal SN As String, ByVal UpdateItemBin As Boolean) As String
        If Location = "" Then Return "No Location Scanned."
        Dim SQL As String = "UPDATE PartSN SET Bin=@Location,CountedDate=GETDATE(),EditedDate=GETDATE() WHERE (CAST(ID AS VARCHAR)=@SN OR ALU=@SN) AND LocationID=@LocationID;"
        If UpdateItemBin Then SQL &= "UPDATE Part SET Bin=@Location WHERE ID IN (SELECT PartID FROM PartSN WHERE (CAST(ID AS VARCHAR)=@SN OR ALU=@SN) AND LocationID=@LocationID);"
        Dim Affected As Integer
        Dim Msg As String = RunSQL(SQL, Affected, SNParam(SN), Param("@Location", SqlDbType.VarChar, Location))
        If Msg = "" And Affected = 0 Then Msg = "Roll Not Found."
        Return Msg
    End Function

    Public Function MarkRollReceived(ByVal SN As String) As String
        Return RunSQL("UPDATE PartSN SET ScannedDate=GetDATE(),EditedDate=GETDATE() WHERE ID=@SN;", 0, SNParam(SN))
    End Function

    Public Function MarkRollNotShipped(ByVal SN As String) As String
        Return RunSQL("UPDATE PartSN SET Shipped=0,EditedDate=GETDATE() WHERE ID=@SN;", 0, SNParam(SN))
    End Function

    Public Function MarkRollNotDeleted(ByVal SN As String) As String
        Return RunSQL("UPDATE PartSN SET Deleted=0,EditedDate=GETDATE() WHERE ID=@SN;", 0, SNParam(SN))
    End Function
#End Region

#Region "Lookup"
    ''' <summary>
    ''' The rolls in stock at the user's location that Where picks, as table RollLocation.
    ''' </summary>
    Private Function GetRollLocationDS(ByVal LastColumn As String, ByVal Where As String, ByVal Value As SqlParameter) As DataSet
        Return GetDS("SELECT PartSN.ID AS Roll,Part.Name AS Item,PartSN.Qty,PartSN.Bin AS Location," & LastColumn & _
            " FROM PartSN INNER JOIN Part ON PartSN.PartID=Part.ID LEFT JOIN LoadItems ON PartSN.ShipmentID=LoadItems.ID" & _
            " WHERE (" & Where & ") AND PartSN.LocationID=@LocationID AND ISNULL(PartSN.Deleted,0)=0 AND ISNULL(PartSN.Shipped,0)=0 ORDER BY PartSN.ID", "RollLocation", Value)
    End Function

    Public Function GetPartDS(ByVal Item As String) As DataSet
        Return GetRollLocationDS("Part.Description", "Part.Name=@Item", Param("@Item", SqlDbType.VarChar, Item))
    End Function

    Public Function GetPartDS_SN(ByVal SN As String) As DataSet
        Return GetRollLocationDS("Part.Description", "CAST(PartSN.ID AS VARCHAR)=@SN", SNParam(SN))
    End Function

    ''' <summary>
    ''' The shipment lookup matches the item name or description, and shows the order a roll is on.
    ''' </summary>
    Public Function GetPartDS2(ByVal Item As String) As DataSet
        Return GetRollLocationDS("LoadItems.LoadID AS OrderID", "Part.Name=@Item OR Part.Description=@Item", Param("@Item", SqlDbType.VarChar, Item))
    End Function

    Public Function GetPartDS2_SN(ByVal SN As String) As DataSet
        Return GetRollLocationDS("LoadItems.LoadID AS OrderID", "CAST(PartSN.ID AS VARCHAR)=@SN", SNParam(SN))
    End Function
#End Region

#Region "Shipment"
    ''' <summary>
    ''' The picklist of an order: its LoadItems, with the roll quantity scanned to each entry.
    ''' </summary>
    Public Function GetPickListDS(ByVal OrderID As String) As DataSet
        Return GetDS("SELECT LoadItems.ID AS EntryID,Part.Name AS Item,LoadItems.Qty AS OrderQty," & _
            "(SELECT ISNULL(SUM(Qty),0) FROM PartSN WHERE PartSN.ShipmentID=LoadItems.ID) AS ScanQty," & _
            "LoadItems.PartID AS ItemID,Part.Description AS ItemDescription,Part.Description,Part.Description2" & _
            " FROM LoadItems INNER JOIN Part ON LoadItems.PartID=Part.ID WHERE CAST(LoadItems.LoadID AS VARCHAR)=@OrderID ORDER BY LoadItems.ID", _
            "PICKLIST", Param("@OrderID", SqlDbType.VarChar, OrderID))
    End Function

    Private Function GetRollItem(ByVal Column As String, ByVal SN As String) As String
        Dim Value As Object = GetScalar("SELECT " & Column & " FROM PartSN LEFT JOIN Part ON PartSN.PartID=Part.ID LEFT JOIN LoadItems ON PartSN.ShipmentID=LoadItems.ID WHERE CAST(PartSN.ID AS VARCHAR)=@SN", SNParam(SN))
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return CStr(Value)
    End Function

    ''' <summary>
    ''' The order that the roll is scanned to, 0 when none.
    ''' </summary>
    Public Function GetScanOrderID(ByVal SN As String) As String
        Return CStr(GetValue(GetRollItem("LoadItems.LoadID", SN)))
    End Function

    Public Function GetItemID(ByVal SN As String) As String
        Return GetRollItem("PartSN.PartID", SN)
    End Function

    Public Function GetItemDescription(ByVal SN As String) As String
        Return GetRollItem("Part.Description2", SN)
    End Function

    Public Function GetItemQty(ByVal SN As String) As String
        Return GetRollItem("PartSN.Qty", SN)
    End Function

    Public Function AddRollToShipment(ByVal OrderID As String, ByVal EntryID As String, ByVal SN As String) As String
        Dim Affected As Integer
        Dim Msg As String = RunSQL("UPDATE PartSN SET ShipmentID=@EntryID,EditedDate=GETDATE() WHERE CAST(ID AS VARCHAR)=@SN AND @EntryID IN (SELECT ID FROM LoadItems WHERE CAST(LoadID AS VARCHAR)=@OrderID)", _
            Affected, SNParam(SN), Param("@EntryID", SqlDbType.BigInt, GetValue(EntryID)), Param("@OrderID", SqlDbType.VarChar, OrderID))
        If Msg = "" And Affected = 0 Then Msg = "Roll or Picklist Entry Not Found."
        Return Msg
    End Function

    Public Function RemoveRollFromShipment(ByVal SN As String) As String
        Return RunSQL("UPDATE PartSN SET ShipmentID=NULL,EditedDate=GETDATE() WHERE CAST(ID AS VARCHAR)=@SN", 0, SNParam(SN))
    End Function
#End Region

#Region "Locations and quantities"
    ''' <summary>
    ''' Whether Code is a bin location of that type ("MT", "FG", "Fabric") at the user's location.
    ''' </summary>
    Public Function ValidLocation(ByVal Code As String, ByVal Type As String) As Boolean
        Return GetValue(GetScalar("SELECT COUNT(*) FROM BinLocation WHERE Code=@Code AND BinType=@Type AND LocationID=@LocationID", _
            Param("@Code", SqlDbType.VarChar, Code), Param("@Type", SqlDbType.VarChar, Type))) > 0
    End Function

    ''' <summary>
    ''' Adds the changes to a part's quantities at a location, and notes the source and transaction.
    ''' </summary>
    Public Function UpdatePartQtyShort(ByVal PartID As Long, ByVal LocationID As Long, ByVal Source As String, ByVal TranID As Long, ByVal QtyOnHand As Double, ByVal QtyShort As Double, ByVal QtyOnOrder As Double) As String
        Return RunSQL("UPDATE PartQty SET QtyOnHand=QtyOnHand+@QtyOnHand,QtyShort=QtyShort+@QtyShort,QtyOnOrder=QtyOnOrder+@QtyOnOrder,Source=@Source,TranID=@TranID,EditedDate=GETDATE() WHERE PartID=@PartID AND LocationID=@PartLocationID" & _
            " IF @@ROWCOUNT=0 INSERT INTO PartQty (PartID,LocationID,QtyOnHand,QtyShort,QtyOnOrder,Source,TranID,EditedDate) VALUES (@PartID,@PartLocationID,@QtyOnHand,@QtyShort,@QtyOnOrder,@Source,@TranID,GETDATE())", 0, _
            Param("@PartID", SqlDbType.BigInt, PartID), Param("@PartLocationID", SqlDbType.BigInt, LocationID), Param("@Source", SqlDbType.VarChar, Source), Param("@TranID", SqlDbType.BigInt, TranID), _
            Param("@QtyOnHand", SqlDbType.Float, QtyOnHand), Param("@QtyShort", SqlDbType.Float, QtyShort), Param("@QtyOnOrder", SqlDbType.Float, QtyOnOrder))
    End Function

    Public Function GetTransferDSOut(ByVal TransferID As String) As DataSet
        Return GetTransferDS(TransferID, "LocationFromID")
    End Function

    ''' <summary>
    ''' The items of a transfer that leaves (Side LocationFromID) or comes to (LocationToID) the
    ''' user's location, as table TRANSFER: the quantity to transfer, the quantity still needed
    ''' (less what is shipped and the pending scans there: out -1, in +1 each), part number, description,
    ''' shipped quantity, TransferItems.ID and PartID.
    ''' </summary>
    Private Function GetTransferDS(ByVal TransferID As String, ByVal Side As String) As DataSet
        Return GetDS("SELECT TransferItems.TransferQty,TransferItems.TransferQty-ISNULL(TransferItems.ShippedQty,0)-ISNULL(Scans.ScanQty,0) AS QtyNeeded,Part.Name AS PartName,Part.Description AS PartDescription," & _
            "ISNULL(TransferItems.ShippedQty,0) AS ShippedQty,TransferItems.ID AS TransferItemsID,TransferItems.PartID" & _
            " FROM Transfers INNER JOIN TransferItems ON Transfers.ID=TransferItems.TransferID LEFT JOIN Part ON TransferItems.PartID=Part.ID" & _
            " LEFT JOIN (SELECT LocationID,TranID,SUM(Qty*" & If(Side = "LocationToID", "1", "-1") & ") AS ScanQty FROM ScanDataLog WHERE TranType='TX' AND TxfrLoaded=0 GROUP BY LocationID,TranID) Scans ON TransferItems.ID=Scans.TranID AND Transfers." & Side & "=Scans.LocationID" & _
            " WHERE CAST(Transfers.ID AS VARCHAR)=@TransferID AND Transfers." & Side & "=@LocationID ORDER BY TransferItems.Row", "TRANSFER", Param("@TransferID", SqlDbType.VarChar, TransferID))
    End Function
#End Region

#Region "Master Tickets"
    Private Const SCAN_LOG_SQL As String = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate)" & _
        " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"

    ''' <summary>
    ''' The parameters of SCAN_LOG_SQL.
    ''' </summary>
    Private Function ScanLogParams(ByVal PartType As String, ByVal TranType As String, ByVal TranID As Long, ByVal SN As String, ByVal PartID As Long, ByVal QtyOrig As Double, ByVal QtyNew As Double, ByVal Qty As Double, ByVal LocOrig As String, ByVal LocNew As String) As List(Of SqlParameter)
        Return New List(Of SqlParameter)(New SqlParameter() {Param("@PartType", SqlDbType.VarChar, PartType), Param("@TranType", SqlDbType.VarChar, TranType), Param("@TranID", SqlDbType.BigInt, TranID), _
            SNParam(SN), Param("@PartID", SqlDbType.BigInt, PartID), Param("@QtyOrig", SqlDbType.Float, QtyOrig), Param("@QtyNew", SqlDbType.Float, QtyNew), Param("@Qty", SqlDbType.Float, Qty), _
            Param("@LocOrig", SqlDbType.VarChar, LocOrig), Param("@LocNew", SqlDbType.VarChar, LocNew), Param("@ScannerID", SqlDbType.VarChar, frmMainMenu.ScannerID), Param("@EnteredBy", SqlDbType.VarChar, frmMainMenu.CurrentUser)})
    End Function

    ''' <summary>
    ''' The row of the ticket with that ID or barcode (ALU) at the user's location, or Nothing with
    ''' the reason when there is none or it is deleted.
    ''' </summary>
    Private Function GetMasterTicket(ByVal SN As String, ByRef Reason As String) As DataRow
        Dim ds As DataSet = GetDS("SELECT ID,PartID,Qty,ISNULL(Location,'') AS Location,ISNULL(Deleted,0) AS Deleted FROM PartSNMasterTicket WHERE (CAST(ID AS VARCHAR)=@SN OR ALU=@SN) AND LocationID=@LocationID", "PartSNMasterTicket", SNParam(SN))
        Reason = ""
        If ds.Tables(0).Rows.Count = 0 Then
            Reason = "Master Ticket Not Found."
        ElseIf CBool(ds.Tables(0).Rows(0)("Deleted")) Then
            Reason = "Master Ticket Deleted."
        Else
            Return ds.Tables(0).Rows(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the ticket's quantity (QtyNew, or as it is when Nothing) and location (LocNew, or as
    ''' it is when Nothing), and logs the change as TranType; a count (CT) also sets its counted date.
    ''' </summary>
    Private Function ChangeMasterTicket(ByVal SN As String, ByVal TranType As String, ByVal TranID As Long, ByVal QtyNew As Object, ByVal LocNew As String) As String
        Dim Reason As String = ""
        Dim Ticket As DataRow = GetMasterTicket(SN, Reason)
        If Ticket Is Nothing Then Return Reason
        If QtyNew Is Nothing Then QtyNew = Ticket("Qty")
        If LocNew Is Nothing Then LocNew = Ticket("Location")
        Dim Params As List(Of SqlParameter) = ScanLogParams("MT", TranType, TranID, CStr(Ticket("ID")), Ticket("PartID"), Ticket("Qty"), QtyNew, QtyNew - Ticket("Qty"), Ticket("Location"), LocNew)
        Params.Add(Param("@Location", SqlDbType.VarChar, LocNew))
        Return RunSQL(SCAN_LOG_SQL & " UPDATE PartSNMasterTicket SET Qty=@QtyNew,Location=@Location,EditedBy=@EnteredBy,EditedDate=GETDATE()" & If(TranType = "CT", ",CountedDate=GETDATE()", "") & " WHERE ID=@SN;", 0, Params.ToArray())
    End Function

    Public Function CheckOutMT(ByVal SN As String, ByVal PartID As String, ByVal TicketQty As String, ByVal Qty As String, ByVal WorkstationID As Long, ByVal WorkstationName As String) As String
        If GetValue(Qty) <= 0 Or GetValue(Qty) > GetValue(TicketQty) Then Return "Check Out Qty must be more than 0 and no more than the Master Ticket Qty."
        Return ChangeMasterTicket(SN, frmMainMenu.CHECKOUT_TYPE, WorkstationID, GetValue(TicketQty) - GetValue(Qty), WorkstationName)
    End Function

    Public Function CheckInMT(ByVal SN As String, ByVal PartID As String, ByVal TicketQty As String, ByVal Qty As String, ByVal WorkstationID As Long, ByVal WorkstationName As String) As String
        If GetValue(Qty) <= 0 Then Return "Check In Qty must be more than 0."
        Return ChangeMasterTicket(SN, frmMainMenu.CHECKIN_TYPE, WorkstationID, GetValue(TicketQty) + GetValue(Qty), WorkstationName)
    End Function

    Public Function UpdateLocationMT(ByVal SN As String, ByVal Location As String, ByVal ReasonID As Long) As String
        Return ChangeMasterTicket(SN, "LU", ReasonID, Nothing, Location)
    End Function

    Public Function UpdateQuantityMT(ByVal SN As String, ByVal PartID As String, ByVal TicketQty As String, ByVal NewQty As String, ByVal ReasonID As Long) As String
        If Not IsNumeric(NewQty) OrElse GetValue(NewQty) < 0 Then Return "New Qty must be a number of 0 or more."
        Return ChangeMasterTicket(SN, "QU", ReasonID, GetValue(NewQty), Nothing)
    End Function

    Public Function CountMT(ByVal SN As String, ByVal Location As String, ByVal Qty As Double) As String
        Return ChangeMasterTicket(SN, "CT", 0, Qty, Location)
    End Function

    ''' <summary>
    ''' Where a part's tickets are at the user's location, as table PARTS: location, tickets,
    ''' quantity and part.
    ''' </summary>
    Public Function GetMTPartByLocationDS(ByVal PartNumber As String) As DataSet
        Return GetDS("SELECT ISNULL(PartSNMasterTicket.Location,'') AS Location,COUNT(*) AS Tickets,SUM(PartSNMasterTicket.Qty) AS Qty,Part.Name AS Part" & _
            " FROM PartSNMasterTicket INNER JOIN Part ON PartSNMasterTicket.PartID=Part.ID WHERE Part.Name=@PartNumber AND PartSNMasterTicket.LocationID=@LocationID AND ISNULL(PartSNMasterTicket.Deleted,0)=0" & _
            " GROUP BY PartSNMasterTicket.Location,Part.Name ORDER BY PartSNMasterTicket.Location", "PARTS", Param("@PartNumber", SqlDbType.VarChar, PartNumber))
    End Function
#End Region

#Region "Fabric"
    ''' <summary>
    ''' Sets columns of a roll at the user's location; "Roll Not Found." when there is none, and
    ''' Refuse's reason when the roll's row as it was (ID, PartID, Bin, ScheduleID, EmptyDate) meets it.
    ''' </summary>
    Private Function UpdateRoll(ByVal SN As String, ByVal SetColumns As String, ByVal Refuse As Func(Of DataRow, String), ByVal ParamArray Params() As SqlParameter) As String
        Dim ds As DataSet = GetDS("SELECT ID,PartID,ISNULL(Bin,'') AS Bin,ScheduleID,EmptyDate FROM PartSN WHERE (CAST(ID AS VARCHAR)=@SN OR ALU=@SN) AND LocationID=@LocationID", "PartSN", SNParam(SN))
        If ds.Tables(0).Rows.Count = 0 Then Return "Roll Not Found."
        Dim Reason As String = Refuse(ds.Tables(0).Rows(0))
        If Reason <> "" Then Return Reason
        Dim AllParams As New List(Of SqlParameter)(Params)
        AllParams.Add(SNParam(SN))
        Return RunSQL("UPDATE PartSN SET " & SetColumns & ",EditedDate=GETDATE() WHERE (CAST(ID AS VARCHAR)=@SN OR ALU=@SN) AND LocationID=@LocationID", 0, AllParams.ToArray())
    End Function

    Private Function NotEmptyOrCheckedOut(ByVal Roll As DataRow) As String
        If Not IsDBNull(Roll("EmptyDate")) Then Return "Roll Is Empty."
        If Not IsDBNull(Roll("ScheduleID")) Then Return "Roll Already Checked Out."
        Return ""
    End Function

    Public Function FabricCountBC(ByVal Location As String, ByVal SN As String) As String
        Return CountBC(Location, SN, False)
    End Function

    Public Function FabricSetLocation(ByVal SN As String, ByVal Location As String) As String
        Return UpdateRoll(SN, "Bin=@Location", Function(Roll) "", Param("@Location", SqlDbType.VarChar, Location))
    End Function

    ''' <summary>
    ''' Checks a roll out at a location to a production schedule.
    ''' </summary>
    Public Function CheckOutFabric(ByVal SN As String, ByVal Location As String, ByVal ScheduleID As String) As String
        Return UpdateRoll(SN, "Bin=@Location,ScheduleID=@ScheduleID,CheckOutDate=GETDATE()", AddressOf NotEmptyOrCheckedOut, _
            Param("@Location", SqlDbType.VarChar, Location), Param("@ScheduleID", SqlDbType.VarChar, ScheduleID))
    End Function

    ''' <summary>
    ''' Checks in a roll that is used up: it is empty, with no quantity left.
    ''' </summary>
    Public Function CheckInFabricEmptyRoll(ByVal SN As String) As String
        Return UpdateRoll(SN, "Qty=0,EmptyDate=GETDATE()", Function(Roll) If(IsDBNull(Roll("EmptyDate")), "", "Roll Already Empty."))
    End Function

    ''' <summary>
    ''' A roll's item, location, quantity and schedule, as table PartLocation.
    ''' </summary>
    Public Function FabricGetPartDS(ByVal SN As String) As DataSet
        Return GetDS("SELECT Part.Name AS Item,PartSN.Bin AS Location,PartSN.Qty,PartSN.ScheduleID FROM PartSN INNER JOIN Part ON PartSN.PartID=Part.ID" & _
            " WHERE CAST(PartSN.ID AS VARCHAR)=@SN AND PartSN.LocationID=@LocationID", "PartLocation", SNParam(SN))
    End Function
#End Region

#Region "Finished Goods"
    Public Function GetTransferDSIn(ByVal TransferID As String) As DataSet
        Return GetTransferDS(TransferID, "LocationToID")
    End Function

    ''' <summary>
    ''' The lines of a load, as table PICKLIST: stop, LO, quantity still needed (less what is
    ''' shipped and back-ordered), part number, description, item ID, LoadItems.ID, Part.ID and
    ''' back-order quantity.
    ''' </summary>
    Public Function GetLoadSheetDS(ByVal LoadID As String) As DataSet
        Return GetDS("SELECT LoadItems.Stop,LoadItems.LO,LoadItems.Qty-ISNULL(LoadItems.ShipQty,0)-ISNULL(LoadItems.BOQty,0) AS QtyNeeded,Part.Name AS PartNumber,Part.Description," & _
            "LoadItems.PartID AS ItemID,LoadItems.ID AS LoadItemID,Part.ID AS PartID,ISNULL(LoadItems.BOQty,0) AS BOQty" & _
            " FROM LoadItems INNER JOIN Part ON LoadItems.PartID=Part.ID WHERE CAST(LoadItems.LoadID AS VARCHAR)=@LoadID ORDER BY LoadItems.Stop,LoadItems.LO", _
            "PICKLIST", Param("@LoadID", SqlDbType.VarChar, LoadID))
    End Function

    Public Function ChangeBOQty(ByVal PartID As Long, ByVal LoadItemID As Long, ByVal NewBO As Double) As String
        If NewBO < 0 Then Return "Back Order Qty cannot be below 0."
        Dim Affected As Integer
        Dim Msg As String = RunSQL("UPDATE LoadItems SET BOQty=@BOQty,EditedDate=GETDATE() WHERE ID=@LoadItemID AND PartID=@PartID", Affected, _
            Param("@BOQty", SqlDbType.Float, NewBO), Param("@LoadItemID", SqlDbType.BigInt, LoadItemID), Param("@PartID", SqlDbType.BigInt, PartID))
        If Msg = "" And Affected = 0 Then Msg = "Load Item Not Found."
        Return Msg
    End Function

    ''' <summary>
    ''' Moves a serial to a location, and logs its ID, part and the bin it had before.
    ''' </summary>
    Public Function UpdateLocationFG(ByVal SN As String, ByVal Location As String, ByVal ReasonID As Long) As String
        Dim Serial As DataRow = Nothing
        Dim Msg As String = UpdateRoll(SN, "Bin=@Location", Function(Roll)
                                                                Serial = Roll
                                                                Return ""
                                                            End Function, Param("@Location", SqlDbType.VarChar, Location))
        If Msg = "" Then Msg = RunSQL(SCAN_LOG_SQL, 0, ScanLogParams("FG", "LU", ReasonID, CStr(Serial("ID")), Serial("PartID"), 0, 0, 0, Serial("Bin"), Location).ToArray())
        Return Msg
    End Function

    Public Function CountFG(ByVal SN As String, ByVal Location As String) As String
        Return CountBC(Location, SN, False)
    End Function

    ''' <summary>
    ''' Where a part's serials are at the user's location, as table PARTS: location, quantity, part.
    ''' </summary>
    Public Function GetFGPartByLocationDS(ByVal PartNumber As String) As DataSet
        Return GetDS("SELECT ISNULL(PartSN.Bin,'') AS Location,COUNT(*) AS Qty,Part.Name AS Part FROM PartSN INNER JOIN Part ON PartSN.PartID=Part.ID" & _
            " WHERE Part.Name=@PartNumber AND PartSN.LocationID=@LocationID AND ISNULL(PartSN.Deleted,0)=0 AND ISNULL(PartSN.Shipped,0)=0" & _
            " GROUP BY PartSN.Bin,Part.Name ORDER BY PartSN.Bin", "PARTS", Param("@PartNumber", SqlDbType.VarChar, PartNumber))
    End Function
#End Region

#Region "Kits"
    ''' <summary>
    ''' Runs a statement on the kit tables through the Oracle client: "" when it changed a row,
    ''' NotFound when it changed none, else the error.
    ''' </summary>
    Private Function KitSQL(ByVal SQL As String, ByVal NotFound As String, ByVal ParamArray Params() As SqlParameter) As String
        Dim cn As New OracleConnection
        Dim cm As New OracleCommand
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            cm.CommandType = CommandType.Text
            cm.Connection = cn
            cm.CommandText = SQL
            cm.Parameters.AddRange(Params)
            cm.Parameters.Add(Param("@EDITED_BY", SqlDbType.VarChar, frmMainMenu.CurrentUser))
            Dim Affected As Integer = cm.ExecuteNonQuery()
            cn.Commit()
            If Affected = 0 Then Return NotFound
            Return ""
        Catch ex As OracleException
            Return ex.Message
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' KIT or CARTON for a kit item's number, "" when there is none.
    ''' </summary>
    Private Function KitType(ByVal Number As String) As String
        Dim cn As New OracleConnection
        Dim cm As New OracleCommand
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            cm.CommandType = CommandType.Text
            cm.Connection = cn
            cm.CommandText = "SELECT KIT_TYPE FROM KIT_ITEMS WHERE ITEM_NO=@ITEM_NO"
            cm.Parameters.Add(Param("@ITEM_NO", SqlDbType.VarChar, Number))
            Dim Found As Object = cm.ExecuteScalar()
            cn.Commit()
            Return UCase(CStr(If(Found, "")))
        Catch ex As OracleException
            Return ""
        Finally
            cn.Close()
        End Try
    End Function

    Public Function ValidKitNumber(ByVal Number As String) As Boolean
        Return KitType(Number) = "KIT"
    End Function

    Public Function ValidCartonNumber(ByVal Number As String) As Boolean
        Return KitType(Number) = "CARTON"
    End Function

    Public Function ValidPalletNumber(ByVal Number As String) As Boolean
        Return Mid(Number, frmMainMenu.KIT_PALLET_POS, 1) = frmMainMenu.KIT_PALLET_CHAR
    End Function

    ''' <summary>
    ''' Puts the kit item Number of type KitType, or with KitType "" every item on pallet Number, at
    ''' a location with a status, and on a pallet unless Pallet is Nothing.
    ''' </summary>
    Private Function KitMove(ByVal NotFound As String, ByVal Number As String, ByVal KitType As String, ByVal LocID As String, ByVal StatusID As String, ByVal Pallet As String) As String
        Return KitSQL("UPDATE KIT_ITEMS SET LOC_ID=@LOC_ID,STATUS_ID=@STATUS_ID," & If(Pallet Is Nothing, "", "PALLET_NO=@PALLET_NO,") & "EDITED_BY=@EDITED_BY,EDITED_DATE=GETDATE() WHERE " & _
            If(KitType = "", "PALLET_NO=@ITEM_NO", "ITEM_NO=@ITEM_NO AND KIT_TYPE=@KIT_TYPE"), NotFound, _
            Param("@ITEM_NO", SqlDbType.VarChar, Number), Param("@KIT_TYPE", SqlDbType.VarChar, KitType), Param("@LOC_ID", SqlDbType.VarChar, LocID), _
            Param("@STATUS_ID", SqlDbType.VarChar, StatusID), Param("@PALLET_NO", SqlDbType.VarChar, If(Pallet, "")))
    End Function

    Public Function CheckInBCKit(ByVal KitNo As String, ByVal LocID As String, ByVal StatusID As String) As String
        Return KitMove("Kit Not Found.", KitNo, "KIT", LocID, StatusID, Nothing)
    End Function

    Public Function CheckInBCCarton(ByVal CartonNo As String, ByVal LocID As String, ByVal StatusID As String) As String
        Return KitMove("Carton Not Found.", CartonNo, "CARTON", LocID, StatusID, Nothing)
    End Function

    ''' <summary>
    ''' Moves every carton and kit on the pallet.
    ''' </summary>
    Public Function CheckInBCPallet(ByVal PalletNo As String, ByVal LocID As String, ByVal StatusID As String) As String
        Return KitMove("Pallet Not Found.", PalletNo, "", LocID, StatusID, Nothing)
    End Function

    Public Function CheckOutBCKit(ByVal PalletNo As String, ByVal KitNo As String, ByVal LocID As String, ByVal StatusID As String) As String
        Return KitMove("Kit Not Found.", KitNo, "KIT", LocID, StatusID, PalletNo)
    End Function

    Public Function CheckOutBCCarton(ByVal PalletNo As String, ByVal CartonNo As String, ByVal LocID As String, ByVal StatusID As String) As String
        Return KitMove("Carton Not Found.", CartonNo, "CARTON", LocID, StatusID, PalletNo)
    End Function

    Public Function PalletLoad(ByVal PalletNo As String, ByVal CartonNo As String) As String
        Return KitSQL("UPDATE KIT_ITEMS SET PALLET_NO=@PALLET_NO,EDITED_BY=@EDITED_BY,EDITED_DATE=GETDATE() WHERE ITEM_NO=@ITEM_NO AND KIT_TYPE=@KIT_TYPE", "Carton Not Found.", _
            Param("@PALLET_NO", SqlDbType.VarChar, PalletNo), Param("@ITEM_NO", SqlDbType.VarChar, CartonNo), Param("@KIT_TYPE", SqlDbType.VarChar, "CARTON"))
    End Function

    ''' <summary>
    ''' Records the kit or carton as counted at the location on the count date; a recount moves it.
    ''' </summary>
    Public Function CountKitCarton(ByVal CountDate As Date, ByVal LocID As String, ByVal Number As String) As String
        Return KitSQL("UPDATE KIT_COUNTS SET LOC_ID=@LOC_ID,COUNTED_BY=@EDITED_BY,COUNTED_DATE=GETDATE() WHERE COUNT_DATE=@COUNT_DATE AND ITEM_NO=@ITEM_NO;" & _
            " IF @@ROWCOUNT=0 INSERT INTO KIT_COUNTS (COUNT_DATE,LOC_ID,ITEM_NO,COUNTED_BY,COUNTED_DATE) VALUES (@COUNT_DATE,@LOC_ID,@ITEM_NO,@EDITED_BY,GETDATE())", "", _
            Param("@COUNT_DATE", SqlDbType.DateTime, CountDate.Date), Param("@LOC_ID", SqlDbType.VarChar, LocID), Param("@ITEM_NO", SqlDbType.VarChar, Number))
    End Function

    Public Function CountKitCartonRemove(ByVal CountDate As Date, ByVal Number As String) As String
        Return KitSQL("DELETE FROM KIT_COUNTS WHERE COUNT_DATE=@COUNT_DATE AND ITEM_NO=@ITEM_NO", "Count Not Found.", _
            Param("@COUNT_DATE", SqlDbType.DateTime, CountDate.Date), Param("@ITEM_NO", SqlDbType.VarChar, Number))
    End Function
#End Region

#Region "Check In and Out"
    ''' <summary>
    ''' Checks a serial in at a finished goods location: it is in stock (scanned) there, and no
    ''' longer checked out to a line.
    ''' </summary>
    Public Function CheckInBC(ByVal SN As String, ByVal Location As String) As String
        Return UpdateRoll(SN, "Bin=@Location,ScannedDate=GETDATE(),ScheduleID=NULL", Function(Roll) "", Param("@Location", SqlDbType.VarChar, Location))
    End Function

    ''' <summary>
    ''' Checks a serial out at a location to a production line, as a roll is to a schedule.
    ''' </summary>
    Public Function CheckOutBC(ByVal SN As String, ByVal Location As String, ByVal Line As String) As String
        Return CheckOutFabric(SN, Location, Line)
    End Function

    ''' <summary>
    ''' Whether a trailer is known: a bin location of type "Trailer" at the user's location.
    ''' </summary>
    Public Function ValidateTrailer(ByVal Trailer As String) As Boolean
        Return ValidLocation(Trailer, "Trailer")
    End Function

    Public Function ValidateLocation(ByVal Location As String) As Boolean
        Return ValidLocation(Location, "FG")
    End Function
#End Region

End Module
