Imports System.Data.SqlClient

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
        Dim SQL As String = "UPDATE PartSN SET Bin=@Location,CountedDate=GETDATE(),EditedDate=GETDATE() WHERE CAST(ID AS VARCHAR)=@SN AND LocationID=@LocationID;"
        If UpdateItemBin Then SQL &= "UPDATE Part SET Bin=@Location WHERE ID IN (SELECT PartID FROM PartSN WHERE CAST(ID AS VARCHAR)=@SN AND LocationID=@LocationID);"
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

End Module
