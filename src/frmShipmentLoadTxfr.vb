' Puts serial-numbered finished goods onto a shipment load and counts each one against a transfer
' at the same time. Every input goes through ProcessBC, which sorts it by its two-character prefix
' into a load, a transfer or a serial; the input can be a scanner read delivered through the
' MC3100 reader wrapper, or Enter pressed in one of three text boxes. A load scan fills the
' form-level DataTable dt and the grid through LoadShipload. A serial reaches DoFunctions only
' after a load and a transfer have been accepted into txtLoadID2 and txtTransferID2. DoFunctions
' checks the serial against PartSN, the transfer and the rows of dt, writes ScanDataLog, PartSN
' and LoadItems changes, then reloads the load so dt shows the new quantities.
Imports System.Data.SqlClient
Imports Symbol.Barcode

Public Class frmShipmentLoadTxfr
    ''' <summary>
    ''' Single table style added to the grid in From_Load, so it is always TableStyles(0) when
    ''' LoadShipload sets column widths by index.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Current load rows, replaced on every LoadShipload; read by column position in DoFunctions,
    ''' btnLookup_Click and dgParts_DoubleClick (2 = still needed, 3 = part number, 5 and 6 = item
    ''' ids, 7 = part id, 8 = back-order qty).
    ''' </summary>
    Dim dt As New DataTable

    ''' <summary>
    ''' Only one lookup form is kept; it is disposed before a new one is made and when leaving the
    ''' screen.
    ''' </summary>
    Dim Lookup As frmLookupFG

    ''' <summary>
    ''' Scanner wrapper, recreated on each activation and left in place on deactivation so
    ''' Form_Deactivate can detach and stop it.
    ''' </summary>
    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    ''' <summary>
    ''' Kept in a field because myReader_ReadNotify passes this same delegate to Invoke to re-enter
    ''' itself on the UI thread.
    ''' </summary>
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

    ''' <summary>
    ''' Each time the form comes to the front, any earlier reader is terminated before a new one is
    ''' made, so only one reader per form holds the scanner.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE = True Then
            ' On the first activation there is no reader yet, so the Nothing check keeps
            ' TermReader from being called on a null field.
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New MC3100ScannerApp.API
            isReaderInitiated = myScanSampleAPI.InitReader
            myScanSampleAPI.isBackground = False

            ' Attach the Read Notify Handlers
            myReadNotifyHandler = New System.EventHandler(AddressOf Me.myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            ' Initiate reading
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    ''' <summary>
    ''' Pairs with Form_Activated: the read handler is detached and reading stopped so scans made
    ''' while another screen is active do not arrive here.
    ''' </summary>
    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE = True Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    ''' <summary>
    ''' Runs for each completed scanner read, which may arrive on a reader thread; the data is only
    ''' read and processed on the UI thread.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As System.EventArgs)
        If frmMainMenu.SCANNERLIVE = True Then
            ' When called off the UI thread, the same handler is marshalled back through Invoke
            ' and the else branch runs on the second pass.
            If Me.InvokeRequired Then
                ' Windows Message Pump Thread
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                ' The read result is taken from the reader, not from e; success passes the raw
                ' text, prefix included, to ProcessBC.
                Dim myReaderData As ReaderData = myScanSampleAPI.Reader.GetNextReaderData
                If myReaderData.Result = Symbol.Results.SUCCESS Then
                    ProcessBC(myReaderData.Text)
                Else ' failure
                    ' A cancelled read is expected when reading stops, so only other failures are
                    ' shown.
                    If myReaderData.Result <> Symbol.Results.CANCELED Then
                        MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString, "BC Error")
                    End If
                End If
                ' A read is started again after every notification, success or failure, so the
                ' scanner keeps waiting for the next barcode.
                myScanSampleAPI.StartRead(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The table style must be added after ClearForm so the grid holds exactly one style for
    ''' LoadShipload to index.
    ''' </summary>
    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        dgParts.TableStyles.Add(ts)
        txtLoadID.Focus()
    End Sub

    ''' <summary>
    ''' Clears both the visible and the accepted load and transfer ids; LoadShipload saves the
    ''' transfer id before calling this so it is not lost.
    ''' </summary>
    Private Sub ClearForm()
        txtLoadID.Text = ""
        txtLoadID2.Text = ""
        txtTransferID.Text = ""
        txtTransferID2.Text = ""
        txtLoadID.Focus()
        dgParts.DataSource = Nothing
        dgParts.Update()
        txtSN.Text = ""
    End Sub

    ''' <summary>
    ''' Sorts input by its first two characters; for example, a 9-character scan whose first two
    ''' characters match TRANSFER_HEADER stores its last 7 characters as the transfer id.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        ' Input of two characters or fewer cannot carry both a prefix and a value, so it is
        ' rejected before any prefix test.
        If Len(BC) > 2 Then
            'Figure out if its a PN, SN, Load ID, or Transfer, by BC Header. If there is no header we just pass the BC to Part Number
            If Strings.Left(BC, 2) = frmMainMenu.FG_HEADER Then
                ' The prefix is stripped before GetValue runs on the rest, so the serial box never
                ' holds the prefix.
                txtSN.Text = Strings.Right(BC, Len(BC) - 2)

                txtSN.Text = GetValue(txtSN.Text)

                ' A serial is only stored while a load and a transfer are both accepted; until
                ' then it waits in txtSN and no database work is done.
                If txtLoadID2.Text <> "" And txtTransferID2.Text <> "" Then
                    'Loads Exist so add qty to load

                    'Transfer exists so add part to transfer

                    'Add the part to the Load after it is loaded onto the scanner
                    DoFunctions()
                End If
            ElseIf Strings.Left(BC, 2) = frmMainMenu.TRANSFER_HEADER Then
                ' The transfer id is accepted as scanned, with no database check; DoFunctions
                ' finds out whether it matches when a serial is scanned.
                txtTransferID.Text = Strings.Right(BC, Len(BC) - 2)
                txtTransferID2.Text = Strings.Right(BC, Len(BC) - 2)
                txtSN.Focus()
            ElseIf Strings.Left(BC, 2) = frmMainMenu.SHIPLOAD_HEADER Then
                ' Only the visible box is set here; LoadShipload fills txtLoadID2 once the load is
                ' found with rows.
                txtLoadID.Text = Strings.Right(BC, Len(BC) - 2)
                LoadShipload(txtLoadID.Text)
            Else 'Thus is the Part Number
                ' Text with no known prefix is used whole as the serial or ALU, so typed or
                ' unprefixed input lands here too.
                txtSN.Text = BC

                If txtLoadID2.Text <> "" And txtTransferID2.Text <> "" Then
                    'Loads Exist so add qty to load
                    'Transfer exists so add part to transfer

                    'Add the part to the Load after it is loaded onto the scanner
                    DoFunctions()
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    ''' <summary>
    ''' Reloads dt and the grid for a load and accepts it into txtLoadID2 only when rows come back;
    ''' it is also called after every add, remove or back-order change.
    ''' </summary>
    Private Sub LoadShipload(ByVal LoadID As String)
        Dim CurTransferID As String
        CurTransferID = txtTransferID2.Text 'I declare a variable to save the Transfer from being cleared by ClearForm()
        ' ClearForm also sets txtLoadID2 to empty, so a failed reload leaves no load accepted and
        ' DoFunctions will refuse serials.
        ClearForm() 'Clear Form
        If LoadID <> "" Then

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Only the first table of the returned set is used; its column order must match the
            ' indexes used here and in the other methods.
            dt = GetLoadSheetDS(LoadID).Tables(0)
            dgParts.DataSource = dt
            dgParts.Update()

            ' The mapping name has to equal the result table's name for the style to apply to it.
            ts.MappingName = "PICKLIST"
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 25 'ST
            dgParts.TableStyles(0).GridColumnStyles(0).HeaderText = "ST"
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 25 'LO
            dgParts.TableStyles(0).GridColumnStyles(1).HeaderText = "LO"
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 25 'ND
            dgParts.TableStyles(0).GridColumnStyles(2).HeaderText = "ND"
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 125 'BP NM
            dgParts.TableStyles(0).GridColumnStyles(3).HeaderText = "PART NUMBER"
            dgParts.TableStyles(0).GridColumnStyles(4).Width = 150 'Desc
            dgParts.TableStyles(0).GridColumnStyles(4).HeaderText = "Desc"
            ' Width zero hides the id columns in the grid, while their values stay in dt for
            ' DoFunctions and the double-click handler.
            dgParts.TableStyles(0).GridColumnStyles(5).Width = 0 'itemID
            dgParts.TableStyles(0).GridColumnStyles(6).Width = 0 'LoadItemID
            dgParts.TableStyles(0).GridColumnStyles(7).Width = 0 'Part.ID
            dgParts.TableStyles(0).GridColumnStyles(8).HeaderText = "BO"
            dgParts.TableStyles(0).GridColumnStyles(8).Width = 25 'BO QTY
            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' An empty result counts as load not found, and txtLoadID2 stays empty.
            If dt.Rows.Count = 0 Then
                MessageBox.Show("Load not found. Please try again.", "Load Not Found")
                txtLoadID.Text = ""
                txtLoadID.Focus()
            Else
                'Loop only if count > 0
                'Check to see that the Load has remaining Qty
                Dim TestComplete As Boolean = True 'TestComplete Variable is used to keep track if the Load is Complete or not
                ' Set before the completion check, so a complete load is still accepted and its
                ' serials can still be removed.
                txtLoadID2.Text = LoadID

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                For c As Long = 0 To dt.Rows.Count - 1
                    ' Column 2 holds the quantity still needed; the load counts as complete only
                    ' when every row is zero. For example, rows with 0, 0 and 1 leave TestComplete
                    ' False.
                    If CLng(dt.Rows(c)(2).ToString) <> 0 Then
                        TestComplete = False
                    End If
                Next
                System.Windows.Forms.Cursor.Current = Cursors.Default

                ' Completion is only reported; it does not stop further scans.
                If TestComplete = True Then
                    MessageBox.Show("This load is complete.", "Load Complete")
                End If
            End If
            txtTransferID.Focus()
        Else
            MessageBox.Show("No Load Found.")
        End If
        ' The saved transfer id is put back into both boxes on every path, including load not
        ' found.
        txtTransferID.Text = CurTransferID
        txtTransferID2.Text = CurTransferID
    End Sub

    ''' <summary>
    ''' Handles one scanned serial against the accepted load and transfer: it removes the serial if
    ''' it is already on the load, repairs deleted, shipped or unscanned flags on request, or else
    ''' adds it to the load and transfer. One connection and one command are reused for every
    ''' statement, so parameters added earlier stay on the command for later statements.
    ''' </summary>
    Private Sub DoFunctions()
        ' All three values are needed because every statement below uses the serial, the load rows
        ' and the transfer id.
        If txtSN.Text <> "" And txtLoadID2.Text <> "" And txtTransferID2.Text <> "" Then
            Dim x As Integer
            Dim blnFound As Boolean = False
            Dim StopNum As String = ""
            Dim ddr As SqlDataReader
            Dim SQL As String = ""
            Dim Msg As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.Yes
            Dim result As DialogResult
            Dim shippedFlag As Boolean = False
            Dim deletedFlag As Boolean = False
            Dim LoadItemID As Long = 0
            Dim PartID As Long = 0
            Dim LoadQtyNeeded As Boolean = False
            Dim ScannedDateFlag As Boolean = False
            Dim SNFound As Boolean = False
            Dim ShipmentID As Long = 0
            Dim SN As String = ""
            Dim RightTransfer As Boolean = False
            Dim TransferQtyNeeded As Boolean = False
            Dim TransferItemID As String = ""
            Dim FirstStop As Boolean = True
            Dim PreviousStop As String = ""
            Dim LocFrom As String = ""
            Dim LocTo As String = ""

            Dim cn As New SqlClient.SqlConnection
            Dim cm As New SqlClient.SqlCommand
            Try

                cn.ConnectionString = frmMainMenu.ConnectionString
                cn.Open()

                cm.Connection = cn

                ' The serial matches by numeric ID as text or by ALU, and only within the
                ' scanner's location and among serials that have a ScannedDate.
                cm.CommandText = "SELECT ID,PartID,ISNULL(Shipped,0) AS Shipped,ISNULL(ShipmentID,0) AS ShipmentID,ISNULL(Deleted,0) AS Deleted,ScannedDate FROM PartSN WHERE LocationID=@LocationID AND (ScannedDate IS NOT NULL) AND (CAST(ID AS VARCHAR)=@SN OR ALU=@SN)"
                cm.Parameters.Add(New SqlParameter("@SN", SqlDbType.VarChar)).Value = txtSN.Text
                ' Placeholders are added now so later statements can set them by name; @LocationID
                ' keeps the scanner's location until the removal or add path sets it to a transfer
                ' location.
                cm.Parameters.Add(New SqlParameter("@LoadItemID", SqlDbType.BigInt)).Value = 0
                cm.Parameters.Add(New SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)
                cm.Parameters.Add(New SqlParameter("@PartID", SqlDbType.BigInt)).Value = 0
                cm.Parameters.Add(New SqlParameter("@TransferID", SqlDbType.BigInt)).Value = txtTransferID2.Text

                ddr = cm.ExecuteReader

                ' Only the first matching PartSN row is used.
                If ddr.Read Then
                    SNFound = True
                    PartID = ddr.Item("PartID")
                    shippedFlag = ddr.Item("Shipped")
                    ShipmentID = ddr.Item("ShipmentID")
                    deletedFlag = ddr.Item("Deleted")
                    If ddr.Item("ScannedDate") IsNot DBNull.Value Then ScannedDateFlag = True Else ScannedDateFlag = False
                    ' The numeric ID replaces an ALU scan later on, because the PartSN and
                    ' ScanDataLog statements use @SN as the row ID.
                    SN = ddr.Item("ID")
                End If
                ddr.Close()

                ' Reuses the same command, so @SN, @LocationID and @TransferID from the first
                ' query are still set; only @PartID changes.
                If SNFound = True Then

                    'Get TxfrItemsID
                    SQL = "SELECT TransferItems.TransferQty,TransferItems.TransferQty-TransferItems.ShippedQty-ISNULL(Scans.ScanQty,0) AS QtyNeeded,"
                    SQL += "Part.Name AS PartName,Part.Description AS PartDescription,Transfers.ID AS TransferID,TransferItems.ID AS TransferItemsID,"
                    SQL += "TransferItems.PartID,Transfers.LocationFromID,Transfers.LocationToID"

                    SQL += " FROM Transfers LEFT JOIN TransferItems ON Transfers.ID=TransferItems.TransferID "
                    SQL += " LEFT JOIN Part ON TransferItems.PartID=Part.ID "
                    ' ScanQty adds up unloaded transfer scans at the from-location with their sign
                    ' flipped. Example: TransferQty 10, ShippedQty 4 and three pending rows of Qty
                    ' -1 give ScanQty 3 and QtyNeeded 3. Rows at the to-location do not count
                    ' because the join needs LocationFromID.
                    SQL += " LEFT JOIN (SELECT LocationID,TranID,SUM(Qty*-1) AS ScanQty FROM ScanDataLog WHERE PartType='FG' AND TranType='TX' AND TxfrLoaded=0 GROUP BY LocationID,TranID) Scans ON TransferItems.ID=Scans.TranID AND Transfers.LocationFromID=Scans.LocationID"
                    SQL += " WHERE Transfers.ID=@TransferID AND TransferItems.PartID=@PartID ORDER BY TransferItems.Row"

                    cm.CommandText = SQL
                    cm.Parameters("@PartID").Value = PartID

                    ddr = cm.ExecuteReader

                    ' Only the first transfer line for the part, by Row, is read. RightTransfer
                    ' stays False when the part is not on the transfer.
                    If ddr.Read Then
                        RightTransfer = True
                        TransferItemID = ddr.Item("TransferItemsID")
                        If ddr.Item("QtyNeeded") > 0 Then TransferQtyNeeded = True
                        LocFrom = ddr.Item("LocationFromID")
                        LocTo = ddr.Item("LocationToID")
                    End If
                    ddr.Close()


                    ' From here on txtSN holds the PartSN ID, which is what @SN must carry for the
                    ' updates below.
                    txtSN.Text = SN

                    'Code to deal with an already loaded SN
                    For x = 0 To dt.Rows.Count - 1
                        ' A serial already on the load has a ShipmentID equal to one row's load
                        ' item id (column 6), so this match means the serial was added before.
                        If ShipmentID = GetValue(dt.Rows(x)(6)) Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    ' Removal needs a transfer line to reverse, so a serial that is on the load
                    ' but not on the transfer is left as it is.
                    If blnFound = True And RightTransfer = False Then
                        ' Its transfer lines can't be given back, so the serial stays on the load.
                        MessageBox.Show("Part was found on Load but not on the Transfer. This item has not been removed.", "Part Not On Transfer")
                    ElseIf blnFound = True Then
                        ' The checks run in order: already on the load, then deleted, shipped and
                        ' unscanned, then load and transfer. A serial on the load is offered for
                        ' removal whatever its flags are.
                        Msg = MessageBox.Show("This Serial Number was already added, do you want to remove it?", "SN Already Loaded", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If Msg = DialogResult.Yes Then

                            ' Undoes one add: logs an SL row, clears the serial's ShipmentID and
                            ' Shipped, and lowers ShipQty on the load item the serial pointed to.
                            SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            SQL += " UPDATE PartSN SET ShipmentID=NULL,Shipped=NULL,EditedDate=GETDATE() WHERE ID=@SN;"
                            SQL += "UPDATE LoadItems SET ShipQty=ISNULL(ShipQty,0)-1,EditedDate=GETDATE() WHERE ID=@LoadItemID;"
                            cm.CommandText = SQL
                            cm.Parameters("@PartID").Value = PartID
                            cm.Parameters("@SN").Value = txtSN.Text
                            ' ShipmentID is the load item id saved on the serial, so it both
                            ' selects the LoadItems row and becomes the log's TranID.
                            cm.Parameters("@LoadItemID").Value = ShipmentID
                            ' These names are added only here or in the add path; each call
                            ' reaches at most one of them, so no name is added twice.
                            cm.Parameters.Add(New SqlParameter("@PartType", SqlDbType.VarChar)).Value = "FG"
                            cm.Parameters.Add(New SqlParameter("@TranType", SqlDbType.VarChar)).Value = "SL"
                            cm.Parameters.Add(New SqlParameter("@TranID", SqlDbType.BigInt)).Value = ShipmentID
                            cm.Parameters.Add(New SqlParameter("@QtyOrig", SqlDbType.Float)).Value = 0
                            cm.Parameters.Add(New SqlParameter("@QtyNew", SqlDbType.Float)).Value = 1
                            cm.Parameters.Add(New SqlParameter("@Qty", SqlDbType.Float)).Value = 1
                            cm.Parameters.Add(New SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                            cm.Parameters.Add(New SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""
                            cm.Parameters.Add(New SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                            cm.Parameters.Add(New SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                            cm.ExecuteNonQuery()

                            'Write increase in scan qty
                            UpdatePartQtyShort(PartID, LocFrom, "Ship Load Transfer", ShipmentID, 0, -1, 0)

                            ' The from-location gets a TX row of +1, which lowers ScanQty in the
                            ' transfer query by one and raises QtyNeeded by one, reversing the -1
                            ' written when the serial was added.
                            SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            cm.CommandText = SQL
                            cm.Parameters("@SN").Value = txtSN.Text
                            cm.Parameters("@PartType").Value = "FG"
                            cm.Parameters("@TranType").Value = "TX"
                            cm.Parameters("@TranID").Value = TransferItemID
                            cm.Parameters("@PartID").Value = PartID
                            cm.Parameters("@QtyOrig").Value = 0
                            cm.Parameters("@QtyNew").Value = 1
                            cm.Parameters("@Qty").Value = 1
                            cm.Parameters("@LocOrig").Value = ""
                            cm.Parameters("@LocNew").Value = ""
                            cm.Parameters("@ScannerID").Value = frmMainMenu.ScannerID
                            cm.Parameters("@EnteredBy").Value = frmMainMenu.CurrentUser
                            ' The location moves from the scanner's location to the transfer's
                            ' from-location for this row, then to the to-location for the next.
                            cm.Parameters("@LocationID").Value = LocFrom
                            cm.ExecuteNonQuery()

                            'Write increase in scan qty
                            UpdatePartQtyShort(PartID, LocTo, "Ship Load Transfer", ShipmentID, 0, -1, 0)

                            ' The to-location gets -1, the opposite of the +1 written there on
                            ' add.
                            SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            cm.CommandText = SQL
                            cm.Parameters("@SN").Value = txtSN.Text
                            cm.Parameters("@PartType").Value = "FG"
                            cm.Parameters("@TranType").Value = "TX"
                            cm.Parameters("@TranID").Value = TransferItemID
                            cm.Parameters("@PartID").Value = PartID
                            cm.Parameters("@QtyOrig").Value = 0
                            cm.Parameters("@QtyNew").Value = -1
                            cm.Parameters("@Qty").Value = -1
                            cm.Parameters("@LocOrig").Value = ""
                            cm.Parameters("@LocNew").Value = ""
                            cm.Parameters("@ScannerID").Value = frmMainMenu.ScannerID
                            cm.Parameters("@EnteredBy").Value = frmMainMenu.CurrentUser
                            cm.Parameters("@LocationID").Value = LocTo
                            cm.ExecuteNonQuery()

                            ' The load is reloaded so dt shows the raised needed quantity before
                            ' the next scan; Exit Sub skips the add checks below.
                            txtSN.Text = ""
                            txtLoadID.Text = txtLoadID2.Text
                            LoadShipload(txtLoadID2.Text)
                            txtSN.Focus()
                            Exit Sub
                        End If
                    ElseIf deletedFlag = True Then
                        ' The serial is only undeleted here. It is not loaded, so the operator has
                        ' to scan it again to go through all the checks.
                        Msg = MessageBox.Show("This Serial Number was deleted, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If Msg = DialogResult.Yes Then

                            cm.CommandText = "UPDATE PartSN SET Deleted=0,EditedDate=GETDATE() WHERE ID=@SN;"
                            cm.Parameters("@SN").Value = txtSN.Text
                            cm.ExecuteNonQuery()

                            ' The loaded state is not changed; the serial must be scanned again to
                            ' be added.
                            MessageBox.Show("SN has been undeleted, you must rescan to add to Ship Load.", "SN Undeleted")
                        End If
                        txtSN.Text = ""
                    ElseIf shippedFlag = True Then
                        Msg = MessageBox.Show("This Serial Number was already shipped, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If Msg = DialogResult.Yes Then

                            cm.CommandText = "UPDATE PartSN SET Shipped=0,EditedDate=GETDATE() WHERE ID=@SN;"
                            cm.Parameters("@SN").Value = txtSN.Text
                            cm.ExecuteNonQuery()

                            MessageBox.Show("SN has been unshipped, you must rescan to add to Ship Load.", "SN Unshipped")
                        End If
                        txtSN.Text = ""
                    ElseIf ScannedDateFlag = False Then
                        Msg = MessageBox.Show("This Serial Number has not been scanned into inventory, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If Msg = DialogResult.Yes Then

                            cm.CommandText = "UPDATE PartSN SET ScannedDate=GetDATE(),EditedDate=GETDATE() WHERE ID=@SN;"
                            cm.Parameters("@SN").Value = txtSN.Text
                            cm.ExecuteNonQuery()

                            MessageBox.Show("SN has been marked as scanned, you must rescan to add to Ship Load.", "SN Unscanned")
                        End If
                        txtSN.Text = ""
                    Else
                        'Validate that part is on the load and that it has remaining qty and adds qty to the scanqty field

                        'Check what the first Item is. There can only be one
                        'FirstItem will finally be equal to: Item original row where scanqty is <>checkqty
                        For x = 0 To dt.Rows.Count - 1
                            ' Marks the first row, in grid order, that still needs pieces and is
                            ' for another part; its stop number is compared later to warn about
                            ' loading out of stop order.
                            If dt.Rows(x)(2) > 0 And FirstStop = True And dt.Rows(x)(7) <> PartID Then
                                FirstStop = False
                                PreviousStop = dt.Rows(x)(0).ToString
                            End If

                            ' Rows for this part keep overwriting LoadItemID until one with
                            ' pieces still needed is found, which sets LoadQtyNeeded.
                            If PartID = GetValue(dt.Rows(x)(7)) Then
                                'We found the pickitem id
                                LoadItemID = GetValue(dt.Rows(x)(6)) '6 is the load item ID in the datatable
                                ' Example: rows (stop 1, part A, needed 0), (stop 2, B, 2), (stop
                                ' 3, A, 1) with A scanned end on row 3 with StopNum "3" and
                                ' PreviousStop "2", which brings up the stop warning.
                                StopNum = dt.Rows(x)(0).ToString
                                If GetValue(dt.Rows(x)(2)) > 0 Then
                                    LoadQtyNeeded = True
                                    Exit For
                                End If
                            End If
                        Next

                        ' LoadItemID stays 0 only when no row of dt has this part id.
                        If LoadItemID = 0 Then
                            MessageBox.Show("This Part was not found on this load.", "Part Not Found on Load")
                            txtSN.Text = ""
                        ElseIf LoadQtyNeeded = False Then
                            MessageBox.Show("Part was found on Load but all quantities have already beend scanned.", "Part Quantity Already Loaded")
                            txtSN.Text = ""
                        Else
                            'Check to see if the part is on the transfer and has remaining qty to transfer
                            result = DialogResult.Yes
                            ' These two messages do not reset txtSN, so the serial stays in the
                            ' box.
                            If RightTransfer = False Then
                                MessageBox.Show("Part was found on Load but not on the Transfer. This item has not been loaded.", "Part Not On Transfer")
                            ElseIf TransferQtyNeeded = False Then
                                MessageBox.Show("Part was found on Load and Transfer but all quantities have already beend met for the Transfer.", "Part Quantity Already Transferred")
                            Else
                                ' The warning only shows when an earlier unfinished stop for
                                ' another part came before the row chosen; answering No clears the
                                ' serial and writes nothing.
                                If FirstStop = False And PreviousStop <> StopNum Then
                                    result = MessageBox.Show("A previous stop (" & PreviousStop & ") has not been fully loaded. Do you want to load this piece (stop " & StopNum & ") any way?", "Stop Not Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                End If

                                If result = DialogResult.Yes Then

                                    ' Adds the serial: logs an SL row, points PartSN at the load
                                    ' item and clears its Shipped and Deleted flags, then raises
                                    ' ShipQty by one.
                                    SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                                    SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                                    SQL += " UPDATE PartSN SET ShipmentID=@LoadItemID,Shipped=0,Deleted=0,EditedDate=GETDATE() WHERE ID=@SN;"
                                    SQL += " UPDATE LoadItems SET ShipQty=ISNULL(ShipQty,0)+1,EditedDate=GETDATE() WHERE ID=@LoadItemID;"
                                    cm.CommandText = SQL
                                    cm.Parameters("@SN").Value = txtSN.Text
                                    cm.Parameters("@LoadItemID").Value = LoadItemID
                                    ' Added now because the removal path, which also adds them,
                                    ' exits before reaching here.
                                    cm.Parameters.Add(New SqlParameter("@PartType", SqlDbType.VarChar)).Value = "FG"
                                    cm.Parameters.Add(New SqlParameter("@TranType", SqlDbType.VarChar)).Value = "SL"
                                    cm.Parameters.Add(New SqlParameter("@TranID", SqlDbType.BigInt)).Value = LoadItemID
                                    cm.Parameters("@PartID").Value = PartID
                                    cm.Parameters.Add(New SqlParameter("@QtyOrig", SqlDbType.Float)).Value = 1
                                    cm.Parameters.Add(New SqlParameter("@QtyNew", SqlDbType.Float)).Value = 0
                                    cm.Parameters.Add(New SqlParameter("@Qty", SqlDbType.Float)).Value = -1
                                    cm.Parameters.Add(New SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                                    cm.Parameters.Add(New SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""
                                    cm.Parameters.Add(New SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                                    cm.Parameters.Add(New SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                                    cm.ExecuteNonQuery()

                                    'Write increase in scan qty
                                    UpdatePartQtyShort(PartID, LocFrom, "Ship Load Transfer", LoadItemID, 0, 1, 0)

                                    ' A -1 TX row at the from-location raises ScanQty and so
                                    ' lowers the transfer's QtyNeeded by one before TxfrLoaded is
                                    ' set.
                                    SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                                    SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                                    cm.CommandText = SQL
                                    cm.Parameters("@SN").Value = txtSN.Text
                                    cm.Parameters("@PartType").Value = "FG"
                                    cm.Parameters("@TranType").Value = "TX"
                                    cm.Parameters("@TranID").Value = TransferItemID
                                    cm.Parameters("@PartID").Value = PartID
                                    cm.Parameters("@QtyOrig").Value = 1
                                    cm.Parameters("@QtyNew").Value = 0
                                    cm.Parameters("@Qty").Value = -1
                                    cm.Parameters("@LocOrig").Value = ""
                                    cm.Parameters("@LocNew").Value = ""
                                    cm.Parameters("@ScannerID").Value = frmMainMenu.ScannerID
                                    cm.Parameters("@EnteredBy").Value = frmMainMenu.CurrentUser
                                    cm.Parameters("@LocationID").Value = LocFrom
                                    cm.ExecuteNonQuery()

                                    'Write increase in scan qty
                                    UpdatePartQtyShort(PartID, LocTo, "Ship Load Transfer", LoadItemID, 0, 1, 0)

                                    ' Each statement runs on its own with no transaction, so an
                                    ' error partway through leaves the earlier writes in place and
                                    ' the Catch only shows the message.
                                    SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                                    SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                                    cm.CommandText = SQL
                                    cm.Parameters("@SN").Value = txtSN.Text
                                    cm.Parameters("@PartType").Value = "FG"
                                    cm.Parameters("@TranType").Value = "TX"
                                    cm.Parameters("@TranID").Value = TransferItemID
                                    cm.Parameters("@PartID").Value = PartID
                                    cm.Parameters("@QtyOrig").Value = 1
                                    cm.Parameters("@QtyNew").Value = 0
                                    cm.Parameters("@Qty").Value = 1
                                    cm.Parameters("@LocOrig").Value = ""
                                    cm.Parameters("@LocNew").Value = ""
                                    cm.Parameters("@ScannerID").Value = frmMainMenu.ScannerID
                                    cm.Parameters("@EnteredBy").Value = frmMainMenu.CurrentUser
                                    cm.Parameters("@LocationID").Value = LocTo
                                    cm.ExecuteNonQuery()

                                    ' The reload refreshes column 2 so the next scan of the same
                                    ' part goes to the next row with pieces still needed.
                                    txtSN.Text = ""
                                    txtLoadID.Text = txtLoadID2.Text
                                    LoadShipload(txtLoadID2.Text)
                                    txtSN.Focus()
                                Else
                                    txtSN.Text = ""
                                End If

                            End If

                        End If
                    End If
                Else
                    MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                    txtSN.Text = ""
                End If
            Catch ex As Exception
                ' Any error shows the full exception text, and the current serial stays in the
                ' box.
                MessageBox.Show(ex.ToString)
            Finally
                ' Runs on every path, including the early Exit Sub after a removal.
                cn.Close()
            End Try
        Else
            ' Reached when Enter or a scan triggers this before a serial, load and transfer are
            ' all set.
            MessageBox.Show("You must enter a Load Number and Part Number.", "Invalid Info")
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' The screen is hidden, not closed, so dt and the accepted ids are still there when it is
        ' shown again.
        If Lookup IsNot Nothing Then Lookup.Dispose()
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Enter sends the typed text through the same prefix sorting as a scan.
        If e.KeyChar = Chr(13) Then
            'Add the part to the Load after it is loaded onto the scanner
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtLoadNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoadID.KeyPress
        ' The typed text is sorted by its first two characters, so it is treated as a load only
        ' when it starts with the load header.
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtLoadID.Text)
        End If
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' The current row is read before the lookup opens; the range check below protects against
        ' an empty or shorter dt.
        Dim rowNum As Long = dgParts.CurrentCell.RowNumber
        Dim PartNum As String

        'Show the lookup form
        If Lookup IsNot Nothing Then Lookup.Dispose()
        ' The earlier lookup is disposed first, so only one lookup form exists.
        Lookup = New frmLookupFG
        Lookup.Show()

        'Get the part number
        If rowNum >= 0 And rowNum < dt.Rows.Count Then
            ' Column 3 is the part number shown in the grid; FindPart runs only after the part
            ' number box is filled.
            PartNum = dt.Rows(rowNum)(3).ToString 'Get Part Number
            Lookup.txtPartNumber.Text = PartNum
            'Run search function in look up
            Lookup.FindPart()
        End If

    End Sub

    Private Sub dgParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.DoubleClick
        'Change what the Back Order Qty on the selected line is
        Dim rowNum As Long = dgParts.CurrentCell.RowNumber
        Dim PartID As String = ""
        Dim LoadItemID As String = ""
        Dim result As DialogResult
        Dim resultMessage As String
        Dim RowIndex As Long

        ' Only empty-table and negative indexes are checked here; the row must also exist in dt.
        If rowNum >= 0 And dt.Rows.Count > 0 Then
            ' A row can be changed only while it still needs pieces or already has a back-order to
            ' remove.
            If CDbl(dt.Rows(rowNum)(2)) > 0 Or CDbl(dt.Rows(rowNum)(8)) > 0 Then
                result = MessageBox.Show("Do you want to add qty 1 to Back Order Qty, click Yes. To remove qty 1 from Back Order Qty, click No. If neither, click Cancel.", _
                                         "Change Back Order Qty", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

                ' Column 5 is passed as ChangeBOQty's PartID argument, and column 6 as the load
                ' item; both are read before the answer is checked.
                PartID = dt.Rows(rowNum)(5).ToString
                LoadItemID = dt.Rows(rowNum)(6).ToString

                If result = Windows.Forms.DialogResult.Yes Then
                    ' The back-order is raised only while the row still needs pieces. Example: BO
                    ' 2 with 1 needed sends 3, while 0 needed shows the refusal.
                    If CDbl(dt.Rows(rowNum)(2)) > 0 Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        resultMessage = ChangeBOQty(PartID, LoadItemID, CDbl(dt.Rows(rowNum)(8)) + 1)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        If resultMessage <> "" Then
                            MessageBox.Show("Unable to change BO Qty. Reason: " & resultMessage, "Error")
                        End If
                        RowIndex = dgParts.CurrentRowIndex
                        ' The reload rebuilds dt and the grid; the saved row index puts the
                        ' selection back on the same line.
                        LoadShipload(txtLoadID2.Text)
                        dgParts.CurrentRowIndex = RowIndex
                    Else
                        MessageBox.Show("Cannot increase Back Order when no parts are needed.", "Cannot Change BO Qty")
                    End If
                ElseIf result = Windows.Forms.DialogResult.No Then
                    ' The back-order cannot go below zero: BO 1 sends 0, BO 0 shows the refusal.
                    ' Cancel changes nothing.
                    If CDbl(dt.Rows(rowNum)(8)) - 1 >= 0 Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        resultMessage = ChangeBOQty(PartID, LoadItemID, CDbl(dt.Rows(rowNum)(8)) - 1)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        If resultMessage <> "" Then
                            MessageBox.Show("Unable to change BO Qty. Reason: " & resultMessage, "Error")
                        End If
                        RowIndex = dgParts.CurrentRowIndex
                        LoadShipload(txtLoadID2.Text)
                        dgParts.CurrentRowIndex = RowIndex
                    Else
                        MessageBox.Show("Cannot change Back Order Qty to negative.", "Cannot Change BO Qty")
                    End If
                End If
            Else
                MessageBox.Show("Cannot change Back Order Qty for Items that are fully loaded", "Cannot Change BO Qty")
            End If
        End If
    End Sub

    Private Sub txtTransferID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferID.KeyPress
        ' As with the load box, typed text becomes a transfer only when it starts with the
        ' transfer header.
        If e.KeyChar = Chr(13) Then ProcessBC(txtTransferID.Text)
    End Sub
End Class
