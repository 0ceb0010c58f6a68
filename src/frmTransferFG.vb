' Runs a barcode-driven screen that loads a finished-goods transfer into a grid and records each
' scanned serial number against the matching transfer line. Scanner notifications and the Enter
' key in either text box both feed ProcessBC, which routes by two-character prefix either to
' LoadTransfer or to DoFunctions. LoadTransfer fills the shared table dt and sets txtTransferID2,
' and DoFunctions needs both before it does anything. DoFunctions validates the serial in PartSN,
' offers to undo an earlier add or clear a deleted, shipped or unscanned flag, and otherwise logs
' the scan and reloads the transfer. The reader is rebuilt on every activation and its
' notifications are detached on deactivation.
Imports System.Data.SqlClient

Public Class frmTransferFG

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Added to the grid once on load. LoadTransfer sets its MappingName and then styles
    ''' TableStyles(0), which assumes this is the only style on the grid.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Holds the rows of the last loaded transfer. DoFunctions searches it for the scanned part's
    ''' line and btnLookup reads part numbers from it, so it must match the transfer held in
    ''' txtTransferID2.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' At most one lookup form is kept. The previous one is disposed before a new one is opened,
    ''' and again when Back is pressed.
    ''' </summary>
    Dim Lookup As frmLookupFG
    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Every activation terminates any existing reader and builds a new one, so coming back to
        ' this form never leaves two readers running.
        If frmMainMenu.SCANNERLIVE Then
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New MC3100ScannerApp.API
            isReaderInitiated = myScanSampleAPI.InitReader()
            myScanSampleAPI.isBackground = False

            ' The handler is attached before the first StartRead so that the first completed read
            ' is delivered here.
            myReadNotifyHandler = New EventHandler(AddressOf Me.myReader_ReadNotify)
            'Obtain reader first
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            myScanSampleAPI.StartRead(False) ' First time asynch read is needed to start processing
        End If
    End Sub

    ''' <summary>
    ''' Detaching and stopping here means scans made while another form is in front do not reach
    ''' this form. The API object is kept, and the next Activated terminates it.
    ''' </summary>
    Private Sub Form_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    ''' <summary>
    ''' Notifications can arrive off the UI thread. Invoke re-enters this same handler on the UI
    ''' thread with the same arguments, and only that second pass reads data and touches controls.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            If (Me.InvokeRequired) Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                ' Use Reader object Read() to obtain read data 
                Dim rdr As Symbol.Barcode.ReaderData
                ' Each notification consumes one ReaderData. A canceled read is ignored silently,
                ' while any other non-success result is shown to the user.
                rdr = myScanSampleAPI.Reader.GetNextReaderData()
                Select Case (rdr.Result)
                    Case Symbol.Results.SUCCESS
                        ProcessBC(rdr.Text)
                    Case Symbol.Results.CANCELED
                    Case Else
                        MessageBox.Show("Error with BC Read: " + rdr.Result.ToString, "BC Error")
                End Select
                ' This runs after success, cancel and error alike. If it were skipped, reading
                ' would stop after the first result.
                myScanSampleAPI.StartRead(False) ' In the notify handler you must call StartRead() again to keep the asynch reading active
            End If
        End If
    End Sub

    Private Sub From_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ClearForm runs before the table style is added. At this point the grid has no data
        ' source and no style yet.
        ClearForm()
        dgParts.TableStyles.Add(ts)
        txtTransferID.Focus()
    End Sub

    Private Sub ClearForm()
        ' Clearing txtTransferID2 disables DoFunctions until a transfer loads with rows.
        ' LoadTransfer calls this first, so after a load the ID survives only in txtTransferID2,
        ' and txtTransferID is left empty.
        txtTransferID.Text = ""
        txtTransferID2.Text = ""
        txtSN.Focus()
        dgParts.DataSource = Nothing ' Clear out datagrid
        dgParts.Update()
        txtSN.Text = ""
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Anything of two characters or fewer is rejected. If the first two characters equal
        ' FG_HEADER, they are stripped, so a 7-character code yields a 5-character serial. If they
        ' equal TRANSFER_HEADER, a transfer is loaded. Any other text is taken whole as a serial.
        If Len(BC) > 2 Then
            If Strings.Left(BC, 2) = frmMainMenu.FG_HEADER Then
                'This is a parts Barcode label
                txtSN.Text = Strings.Right(BC, Len(BC) - 2)
                txtSN.Text = GetValue(txtSN.Text)
                'Do functions.
                If txtTransferID2.Text <> "" Then
                    Call DoFunctions()
                End If
            ElseIf Strings.Left(BC, 2) = frmMainMenu.TRANSFER_HEADER Then
                txtTransferID.Text = Strings.Right(BC, Len(BC) - 2)
                ' TransferID is passed by value, so the ClearForm call inside LoadTransfer does
                ' not lose it even though it empties this text box.
                LoadTransfer(txtTransferID.Text)
            Else
                txtSN.Text = BC
                'Do functions.
                If txtTransferID2.Text <> "" Then
                    Call DoFunctions()
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub LoadTransfer(ByVal TransferID As String)
        Call ClearForm()
        If TransferID <> "" Then
            Cursor.Current = Cursors.WaitCursor
            ' The first table of the returned set replaces dt, and all later row lookups by column
            ' index use it.
            dt = GetTransferDSOut(TransferID).Tables(0)
            dgParts.DataSource = dt
            dgParts.Update()

            ' Seven columns are assumed. Columns 4 to 6 get zero width but are still read:
            ' DoFunctions takes TranID from column 5 and matches PartID against column 6.
            ts.MappingName = "TRANSFER"
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 25
            dgParts.TableStyles(0).GridColumnStyles(0).HeaderText = "TX"
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 25
            dgParts.TableStyles(0).GridColumnStyles(1).HeaderText = "ND"
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 125
            dgParts.TableStyles(0).GridColumnStyles(2).HeaderText = "PART NUMBER"
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 175
            dgParts.TableStyles(0).GridColumnStyles(3).HeaderText = "Desc"
            dgParts.TableStyles(0).GridColumnStyles(4).Width = 0
            dgParts.TableStyles(0).GridColumnStyles(5).Width = 0
            dgParts.TableStyles(0).GridColumnStyles(6).Width = 0
            Cursor.Current = Cursors.Default

            ' With no rows, txtTransferID2 stays empty from ClearForm, so later serial scans do
            ' nothing until a valid transfer loads.
            If dt.Rows.Count = 0 Then
                MessageBox.Show("Transfer not found. Please try again.", "Transfer Not Found")
                txtTransferID.Text = ""
                txtTransferID.Focus()
            Else
                Dim i As Long
                Dim TransferComplete As Boolean = True
                txtTransferID2.Text = TransferID 'set TransID for other functions

                Cursor.Current = Cursors.WaitCursor
                ' The transfer counts as complete only when column 1 is zero on every row. For
                ' example, rows with 0 and 2 in column 1 make it incomplete. CLng throws if a
                ' value is not numeric.
                For i = 0 To dt.Rows.Count - 1
                    If CLng(dt.Rows(i).Item(1).ToString) <> 0 Then
                        TransferComplete = False
                    End If
                Next i
                Cursor.Current = Cursors.Default

                If TransferComplete = True Then
                    MessageBox.Show("This Transfer is complete.", "Transfer Complete")
                End If
            End If

            txtSN.Focus()
        Else
            MessageBox.Show("No Transfer Found.")
        End If
    End Sub

    ''' <summary>
    ''' Needs a serial in txtSN and a loaded transfer in txtTransferID2. Opens one connection per
    ''' call, and the Finally block closes it on every path, including the early Exit Sub.
    ''' </summary>
    Private Sub DoFunctions()
        Dim msgResult As DialogResult = DialogResult.Yes
        Dim qty As Double
        Dim SQLstring As String = ""
        Dim SNFound As Boolean = False
        Dim PartID As Long = 0
        Dim TranID As Long = 0
        Dim Shipped As Boolean = False
        Dim Scanned As Boolean = False
        Dim Deleted As Boolean = False
        Dim ShipmentID As Long = 0
        Dim counted As Boolean = False

        Dim i As Long
        Dim TranLineExists As Boolean = False

        Dim myCMD As New SqlCommand
        Dim myConn As New SqlConnection
        Dim myReader As SqlDataReader
        Dim ID As String = ""

        If (txtSN.Text <> "") And (txtTransferID2.Text <> "") Then
            Try
                myConn.ConnectionString = frmMainMenu.ConnectionString
                myConn.Open()
                myCMD.Connection = myConn

                'First get qty and Shipped status
                myCMD.CommandText = "SELECT ID,PartID,ISNULL(Shipped,0) AS Shipped,ISNULL(ShipmentID,0) AS ShipmentID,ISNULL(Deleted,0) AS Deleted,ScannedDate FROM PartSN WHERE LocationID=@LocationID AND (CAST(ID AS VARCHAR)=@SN OR ALU=@SN)"
                ' Parameters live on the single command and are reused by every later statement.
                ' @SN, @PartID and @LocationID are set here and overwritten further down as
                ' needed.
                myCMD.Parameters.Add(New SqlParameter("@SN", SqlDbType.VarChar)).Value = txtSN.Text
                myCMD.Parameters.Add(New SqlParameter("@TransferItemID", SqlDbType.BigInt)).Value = 0
                myCMD.Parameters.Add(New SqlParameter("@PartID", SqlDbType.BigInt)).Value = 0
                myCMD.Parameters.Add(New SqlParameter("@Quantity", SqlDbType.Float)).Value = 0
                myCMD.Parameters.Add(New SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)
                myReader = myCMD.ExecuteReader()
                If myReader.Read = True Then 'SN is valid
                    SNFound = True
                    PartID = CLng(myReader.Item("PartID"))
                    Shipped = CBool(myReader.Item("Shipped"))
                    ShipmentID = CLng(myReader.Item("ShipmentID"))
                    Deleted = CBool(myReader.Item("Deleted"))
                    If myReader.Item("ScannedDate") IsNot System.DBNull.Value Then
                        Scanned = True
                    Else
                        Scanned = False
                    End If
                    'set var to SN from DB with 0's instead of O's
                    ID = myReader.Item("ID")
                End If
                myReader.Close()

                If SNFound Then ' Valid SN
                    'Put the real SN back in the Gui
                    txtSN.Text = ID
                    ' From here on @SN holds the stored ID, so a scan made by ALU still matches
                    ' ScanDataLog rows and PartSN updates keyed by ID.
                    myCMD.Parameters("@SN").Value = ID
                    'Then check if QTY is present in table (already unloaded once)...the only reason why qty would be present is if it got added by mistake before and they deleted it.
                    'So just delete the 1 record and they could try to add again...
                    myCMD.CommandText = "SELECT * FROM ScanDataLog WHERE LocationID=@LocationID AND SN=@SN AND PartType='FG' AND TranType='TX' AND TxfrLoaded=0"
                    ' Sums Qty over this serial's un-loaded TX log rows, and TranID ends up as
                    ' that of the last row read. An add logs -1, so one add gives -1 (already
                    ' added), while an add followed by a removal gives -1 + 1 = 0, which allows
                    ' adding again.
                    myReader = myCMD.ExecuteReader()
                    qty = 0
                    While myReader.Read()
                        qty = qty + GetValue(CStr(myReader.Item("Qty")))
                        TranID = CLng(myReader.Item("TranID")) ' get the TranID so they can delete it, if they choose.
                    End While
                    If qty <> 0 Then
                        counted = True
                    End If
                    myReader.Close()

                    ' Whether or not the user confirms, Exit Sub skips the deleted, shipped and
                    ' scanned checks for this scan.
                    If counted Then 'Part Already On Unload
                        'Do Ya Wanna delete it?
                        msgResult = MessageBox.Show("This Serial Number was already added, do you want to remove it?", "SN Already Added", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If msgResult = DialogResult.Yes Then
                            'Yes remove it
                            Call UpdatePartQtyShort(PartID, GetValue(frmMainMenu.LocationID), "Transfer FG", TranID, 0, -1, 0)
                            'Log reversing scan record
                            SQLstring = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQLstring = SQLstring & " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            myCMD.CommandText = SQLstring
                            myCMD.Parameters("@PartID").Value = PartID
                            ' These names are added only once per call, because this branch ends
                            ' in Exit Sub and the add branch below sits in a separate Else.
                            myCMD.Parameters.Add(New SqlParameter("@PartType", SqlDbType.VarChar)).Value = "FG"
                            myCMD.Parameters.Add(New SqlParameter("@TranType", SqlDbType.VarChar)).Value = "TX"
                            myCMD.Parameters.Add(New SqlParameter("@TranID", SqlDbType.BigInt)).Value = TranID
                            myCMD.Parameters.Add(New SqlParameter("@QtyOrig", SqlDbType.Float)).Value = 0
                            myCMD.Parameters.Add(New SqlParameter("@QtyNew", SqlDbType.Float)).Value = 1
                            myCMD.Parameters.Add(New SqlParameter("@Qty", SqlDbType.Float)).Value = 1
                            myCMD.Parameters.Add(New SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                            myCMD.Parameters.Add(New SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""
                            myCMD.Parameters.Add(New SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                            myCMD.Parameters.Add(New SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                            myCMD.ExecuteNonQuery()
                            txtSN.Text = ""
                            ' Reloading refreshes column 1 of dt, so the next scan sees the
                            ' restored quantity.
                            Call LoadTransfer(txtTransferID2.Text)
                        End If
                        txtSN.Text = ""
                        Exit Sub
                    End If

                    ' Only the first problem found is offered, in this order: deleted, then
                    ' shipped, then not scanned. Each fix still requires a rescan, so a serial
                    ' that is both deleted and shipped needs three scans before it is added.
                    If Deleted Then 'SN Deleted
                        msgResult = MessageBox.Show("This Serial Number was deleted, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If msgResult = DialogResult.Yes Then
                            'Change deleted to false in DB
                            myCMD.CommandText = "UPDATE PartSN SET Deleted=0,EditedDate=GETDATE() WHERE ID=@SN;"
                            myCMD.Parameters("@SN").Value = txtSN.Text
                            myCMD.ExecuteNonQuery()
                            MessageBox.Show("SN has been undeleted, you must rescan to add to Transfer.", "SN Undeleted")
                        End If
                        txtSN.Text = ""
                    ElseIf Shipped = True Then 'SN Already Shipped
                        msgResult = MessageBox.Show("This Serial Number was already shipped, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If msgResult = DialogResult.Yes Then
                            'Change Shipped to false in DB
                            myCMD.CommandText = "UPDATE PartSN SET Shipped=0,EditedDate=GETDATE() WHERE ID=@SN;"
                            myCMD.Parameters("@SN").Value = txtSN.Text
                            myCMD.ExecuteNonQuery()
                            MessageBox.Show("SN has been unshipped, you must rescan to add to Transfer.", "SN Unshipped")
                        End If
                        txtSN.Text = ""
                    ElseIf Scanned = False Then ' SN Not Scanned
                        'If ScannedDate is NULL then mark it scanned in DB
                        msgResult = MessageBox.Show("This Serial Number has not been scanned into inventory, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If msgResult = DialogResult.Yes Then
                            'Change Scanned to true in DB
                            myCMD.CommandText = "UPDATE PartSN SET ScannedDate=GetDATE(),EditedDate=GETDATE() WHERE ID=@SN;"
                            myCMD.Parameters("@SN").Value = txtSN.Text
                            myCMD.ExecuteNonQuery()
                            MessageBox.Show("SN has been marked as scanned, you must rescan to add to Transfer.", "SN Unscanned")
                        End If
                        txtSN.Text = ""
                    Else
                        'Find the part's line on this transfer
                        TranID = 0
                        qty = 0
                        For i = 0 To dt.Rows.Count - 1
                            If PartID = GetValue(CStr(dt.Rows(i).Item(6))) Then
                                TranID = CLng(GetValue(CStr(dt.Rows(i).Item(5))))
                                If GetValue(CStr(dt.Rows(i).Item(1))) > 0 Then
                                    TranLineExists = True
                                    Exit For
                                End If
                            End If
                        Next i

                        ' A TranID of 0 means no row matched the part, or the matched row's column
                        ' 5 was zero.
                        If TranID = 0 Then
                            'Part was not on this TX, no add.
                            MessageBox.Show("This Part was not found on this Transfer.", "Part Not Found on Load")
                            txtSN.Text = ""
                        ElseIf TranLineExists = False Then
                            'Part was found on this TX, but Qty already scanned
                            MessageBox.Show("Part was found on Transfer but all quantities have already beend scanned.", "Part Quantity Already Scanned")
                            txtSN.Text = ""
                        Else
                            'Part was found on TX
                            'Update QtyShort
                            Call UpdatePartQtyShort(PartID, GetValue(frmMainMenu.LocationID), "Transfer FG", TranID, 0, 1, 0)
                            'Create a scanDataLog
                            SQLstring = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQLstring = SQLstring & " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            myCMD.CommandText = SQLstring
                            myCMD.Parameters("@SN").Value = txtSN.Text
                            myCMD.Parameters.Add(New SqlParameter("@PartType", SqlDbType.VarChar)).Value = "FG"
                            myCMD.Parameters.Add(New SqlParameter("@TranType", SqlDbType.VarChar)).Value = "TX"
                            myCMD.Parameters.Add(New SqlParameter("@TranID", SqlDbType.BigInt)).Value = TranID
                            myCMD.Parameters("@PartID").Value = PartID
                            myCMD.Parameters.Add(New SqlParameter("@QtyOrig", SqlDbType.Float)).Value = 1
                            myCMD.Parameters.Add(New SqlParameter("@QtyNew", SqlDbType.Float)).Value = 0
                            ' -1 marks an add. The already-added check above sums these values, so
                            ' each add must be logged exactly once.
                            myCMD.Parameters.Add(New SqlParameter("@Qty", SqlDbType.Float)).Value = -1
                            myCMD.Parameters.Add(New SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                            myCMD.Parameters.Add(New SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""
                            myCMD.Parameters.Add(New SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                            myCMD.Parameters.Add(New SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                            myCMD.ExecuteNonQuery()
                            txtSN.Text = ""
                            ' Reloading updates dt's remaining quantities so the next scan in the
                            ' same transfer sees them. It also shows the completion message once
                            ' every line reaches zero.
                            LoadTransfer(txtTransferID2.Text)
                        End If
                    End If
                Else 'SN not found
                    MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                    txtSN.Text = ""
                End If

            Catch ex As Exception
                ' The full exception text is shown. txtSN keeps its value, so the user can press
                ' Enter to retry.
                MessageBox.Show(ex.ToString)
            Finally
                myConn.Close()
            End Try
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Lookup IsNot Nothing Then
            Lookup.Dispose()
        End If
        ' The form is only hidden, so dt, the loaded transfer and the reader object persist.
        ' Deactivate stops reading.
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Enter takes the same route as a scan, so a typed value with a known prefix has that
        ' prefix stripped.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtLoadNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferID.KeyPress
        ' A typed transfer ID must start with TRANSFER_HEADER. Without the prefix it is treated as
        ' a serial and copied into txtSN.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ProcessBC(txtTransferID.Text)
        End If
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' The grid's current row may point past the end of dt, for example when the grid is empty.
        ' The range check below keeps the dt lookup inside its bounds.
        Dim currRow As Long = dgParts.CurrentCell.RowNumber
        Dim PartNumber As String

        If Lookup IsNot Nothing Then Lookup.Dispose()
        Lookup = New frmLookupFG
        Lookup.Show()

        ' The part number comes from column 2 of the selected row. Without a valid row, the lookup
        ' form opens empty and FindPart is not called.
        If currRow >= 0 AndAlso currRow < dt.Rows.Count Then
            PartNumber = dt.Rows(currRow).Item(2).ToString
            Lookup.txtPartNumber.Text = PartNumber
            Call Lookup.FindPart()
        End If
    End Sub

    Private Sub txtTransferID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTransferID.TextChanged

    End Sub
End Class
