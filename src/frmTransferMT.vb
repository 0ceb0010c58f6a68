' Moves stock from serial-numbered master tickets onto a transfer. Each scan or typed entry goes
' through ProcessBC, which uses the two-character prefix to load either the transfer's item grid
' (LoadTransfer) or one ticket (LoadMasterTicket). LoadTransfer fills the shared table dt.
' LoadMasterTicket searches dt for the ticket's part and leaves the part, ticket quantity and
' transfer item ID in text boxes. DoFunction then writes a log row and the reduced ticket
' quantity, and reloads the transfer so the grid shows the new counts. The steps must run in that
' order: transfer, ticket, quantity. In non-Debug builds with frmMainMenu.SCANNERLIVE set, the
' scanner is armed on activation and stopped on deactivation.
Partial Public Class frmTransferMT

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Added once to dgParts in Load, so TableStyles(0) in LoadTransfer is this style. Its
    ''' MappingName is set to "TRANSFER", and a grid table style only applies to a bound table with
    ''' that table name.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Rows of the current transfer. The code reads column 1 as the outstanding quantity, column 2
    ''' as the part number for Lookup, column 5 as the transfer item ID and column 6 as the part ID.
    ''' </summary>
    Dim dt As New DataTable

    ''' <summary>
    ''' Kept as a field so that Back, or a second lookup, disposes the earlier instance.
    ''' </summary>
    Dim Lookup As frmLookupMT

    '//Declare MC3100Sample Scanner App
    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing
    ''' <summary>
    ''' Stored so ReadNotify can pass this same delegate to Me.Invoke and re-enter itself on the UI
    ''' thread.
    ''' </summary>
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    ''' <summary>
    ''' Any reader from an earlier activation is terminated before a new API object is built, so
    ''' returning to the form does not leave two readers attached.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
#If Not Debug Then
    If frmMainMenu.SCANNERLIVE = True Then
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        '//Initialize BarcodeReader
        myScanSampleAPI = New MC3100ScannerApp.API
        '//Initialize MC3100 Reader 
        isReaderInitiated = myScanSampleAPI.InitReader()
        myScanSampleAPI.isBackground = False
        myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        myScanSampleAPI.StartRead(False)
    End If
#End If
    End Sub
    ''' <summary>
    ''' Undoes the attach and start from Activated. The API object itself stays until the next
    ''' activation terminates it.
    ''' </summary>
    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
#If Not Debug Then
    If frmMainMenu.SCANNERLIVE = True Then
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End If
#End If
    End Sub
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs) 'This event gets triggered when new data is available
#If Not Debug Then
    If frmMainMenu.SCANNERLIVE = True Then
        ' Scanner notifications may arrive off the UI thread. Invoke re-runs this method on the UI
        ' thread, and Exit Sub keeps the first call from also pulling the data.
        If Me.InvokeRequired Then
            Me.Invoke(Me.myReadNotifyHandler, New Object() {Sender, e})
            Exit Sub
        End If

        Dim myReaderData As Symbol.Barcode.ReaderData

        myReaderData = myScanSampleAPI.Reader.GetNextReaderData() 'Get latest readerdata
        ' Only SUCCESS reaches ProcessBC. CANCELED is ignored and any other result is shown to the
        ' user.
        Select Case myReaderData.Result

            Case Symbol.Results.SUCCESS 'Scan Success
                ProcessBC(myReaderData.Text)

            Case Symbol.Results.CANCELED
                'do nothing

            Case Else
                MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString, "BC Error")

        End Select

        ' Re-armed after every outcome, errors included, so the scanner keeps listening while the
        ' form is active.
        myScanSampleAPI.StartRead(False) 'Read again
    End If
#End If
    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        dgParts.TableStyles.Add(ts)

        txtTransferID.Focus()
    End Sub
    ''' <summary>
    ''' Empties the transfer boxes, grid and serial box, but not txtPartID, txtMasterTicketQty,
    ''' txtTransferItemID or txtTransferQty.
    ''' </summary>
    Private Sub ClearForm()
        txtTransferID.Text = ""
        txtTransferID2.Text = ""
        dgParts.DataSource = Nothing
        dgParts.Update()
        txtSN.Text = ""
        txtSN.Focus()
    End Sub
    ''' <summary>
    ''' Codes of two characters or fewer are rejected. After the MT_HEADER prefix, leading zeros are
    ''' stripped: prefix plus "000123" gives "123". An all-zero rest such as "000" shrinks to "",
    ''' and LoadMasterTicket then does nothing. A code without a known prefix is used whole as a
    ''' serial or ALU.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        If Len(BC) > 2 Then
            If Strings.Left(BC, 2) = frmMainMenu.MT_HEADER Then 'Master Ticket
                Dim sn As String = Strings.Right(BC, Len(BC) - 2)
                While Mid(sn, 1, 1) = "0"
                    sn = Mid(sn, 2, sn.Length - 1)
                End While
                txtSN.Text = sn
                LoadMasterTicket(txtSN.Text)
            ElseIf Strings.Left(BC, 2) = frmMainMenu.TRANSFER_HEADER Then 'Transfer ID
                txtTransferID.Text = Strings.Right(BC, Len(BC) - 2)
                LoadTransfer(txtTransferID.Text)
            Else
                txtSN.Text = BC
                LoadMasterTicket(txtSN.Text)
            End If


        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub
    ''' <summary>
    ''' ClearForm empties both ID boxes first. On success only txtTransferID2 receives the ID, and
    ''' that box is what LoadMasterTicket and DoFunction treat as the current transfer.
    ''' </summary>
    Private Sub LoadTransfer(ByVal TransferID As String)
        ClearForm()
        If TransferID <> "" Then
            Cursor.Current = Cursors.WaitCursor
            dt = MainMod.GetTransferDSOut(TransferID).Tables(0)
            dgParts.DataSource = dt
            dgParts.Update()
            ts.MappingName = "TRANSFER"
            ' Zero widths hide columns 4 to 6 on screen while dt still carries them for
            ' LoadMasterTicket.
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 25 'TX
            dgParts.TableStyles(0).GridColumnStyles(0).HeaderText = "TX"
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 25 'QTY
            dgParts.TableStyles(0).GridColumnStyles(1).HeaderText = "ND"
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 125 'Desc
            dgParts.TableStyles(0).GridColumnStyles(2).HeaderText = "PART NUMBER"
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 175 'UPC
            dgParts.TableStyles(0).GridColumnStyles(3).HeaderText = "Desc"
            dgParts.TableStyles(0).GridColumnStyles(4).Width = 0 'Transfer Item ID
            dgParts.TableStyles(0).GridColumnStyles(5).Width = 0 'QtyOrig
            dgParts.TableStyles(0).GridColumnStyles(6).Width = 0 'PartID
            Cursor.Current = Cursors.Default

            If dt.Rows.Count = 0 Then
                MessageBox.Show("Transfer not found. Please try again.", "Transfer Not Found")
                txtTransferID.Text = ""
                txtTransferID.Focus()
            Else
                Dim Complete As Boolean = True
                txtTransferID2.Text = TransferID

                Cursor.Current = Cursors.WaitCursor
                'Check if Transfer is completed
                For ii As Long = 0 To dt.Rows.Count - 1
                    ' The transfer counts as complete only when every row's column 1 is exactly
                    ' zero. Rows with 0 and 2 leave it open, and so would a negative value, though
                    ' LoadMasterTicket needs above zero to accept a scan. A non-numeric value
                    ' makes CLng throw here.
                    If CLng(dt.Rows(ii)(1).ToString) <> 0 Then 'Check if the qty transfered is outstanding
                        Complete = False 'found some outstanding count
                    End If
                Next
                Cursor.Current = Cursors.Default


                If Complete = True Then
                    MessageBox.Show("This Transfer is complete.", "Transfer Complete")

                End If
            End If
            txtSN.Focus()
        Else
            MessageBox.Show("No Transfer Found.")
        End If

    End Sub
    ''' <summary>
    ''' Does nothing unless both txtSN and txtTransferID2 are filled, so a transfer must be loaded
    ''' first. The lookup uses txtSN.Text, not the SN argument.
    ''' </summary>
    Private Sub LoadMasterTicket(ByVal SN As String)
        Dim dr As SqlClient.SqlDataReader
        Dim PartID As Long
        Dim deleted As Boolean = False
        Dim answer As DialogResult = DialogResult.Yes
        Dim Qty As Double
        Dim TransferItemID As Long
        Dim Found As Boolean = False
        Dim QtyOpen As Boolean = False

        Dim cmd As New SqlClient.SqlCommand
        Dim cn As New SqlClient.SqlConnection


        If txtSN.Text <> "" And txtTransferID2.Text <> "" Then
            Try
                cn.ConnectionString = frmMainMenu.ConnectionString
                cn.Open()
                cmd.Connection = cn
                'Verify SN Exists
                cmd.CommandText = "SELECT ID,PartID,ISNULL(Deleted,0) AS Deleted,Qty FROM PartSNMasterTicket WHERE LocationID=@LocationID AND (CAST(ID AS VARCHAR)=@SN OR ALU=@SN)"
                cmd.Parameters.Add(New SqlClient.SqlParameter("@SN", SqlDbType.VarChar)).Value = txtSN.Text
                cmd.Parameters.Add(New SqlClient.SqlParameter("@TransferItemID", SqlDbType.BigInt)).Value = 0
                cmd.Parameters.Add(New SqlClient.SqlParameter("@PartID", SqlDbType.BigInt)).Value = 0
                cmd.Parameters.Add(New SqlClient.SqlParameter("@Quantity", SqlDbType.Float)).Value = 0
                cmd.Parameters.Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)

                dr = cmd.ExecuteReader
                If dr.Read Then
                    ' Replaces a scanned ALU with the ticket's ID. The later UPDATE here and in
                    ' DoFunction match on ID=@SN, so this box must hold the ID.
                    txtSN.Text = dr.Item("ID")
                    Found = True
                    PartID = dr.Item("PartID")
                    deleted = dr.Item("Deleted")
                    Qty = dr.Item("Qty")
                End If
                ' Closed before cmd is reused, because the connection cannot run another command
                ' while this reader is open.
                dr.Close()

                If Found = True Then
                    ' A deleted ticket is only restored here, never added to the transfer. txtSN
                    ' is cleared whether or not the user agrees, so a fresh scan is needed.
                    If deleted = True Then 'Serial Number is deleted
                        answer = MessageBox.Show("This Serial Number was deleted, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If answer = DialogResult.Yes Then
                            ' Reuses cmd with its earlier parameters still attached. @SN is reset
                            ' to the ID now in txtSN.
                            cmd.CommandText = "UPDATE PartSNMasterTicket SET Deleted=0,EditedDate=GETDATE(),EditedBy=@EditedBy WHERE ID=@SN;"
                            cmd.Parameters("@SN").Value = txtSN.Text
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@EditedBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                            cmd.ExecuteNonQuery()

                            MessageBox.Show("SN has been undeleted, you must rescan to add to Transfer.", "SN Undeleted")
                        End If
                        txtSN.Text = ""
                    Else 'Find Part in Transfer and ensure there are qty to scans
                        TransferItemID = 0
                        ' Column 6 is matched to the part, and column 5 is read as the item ID. If
                        ' a part is on several rows, the first row with quantity left is used. If
                        ' none has any left, the last match's ID is kept and QtyOpen stays False.
                        For ii As Long = 0 To dt.Rows.Count - 1
                            If PartID = GetValue(dt.Rows(ii)(6)) Then
                                TransferItemID = GetValue(dt.Rows(ii)(5))
                                If GetValue(dt.Rows(ii)(1)) > 0 Then 'Has qty not scanned yet
                                    QtyOpen = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' Zero means no dt row had this part ID, given that item IDs read from
                        ' matching rows are non-zero.
                        If TransferItemID = 0 Then 'Part in th wrong location
                            MessageBox.Show("This Part was not found on this Transfer.", "Part Not Found on Load")
                            txtSN.Text = ""
                        ElseIf QtyOpen = False Then
                            MessageBox.Show("Part was found on Transfer but all quantities have already beend scanned.", "Part Quantity Already Scanned")
                            ' Clearing txtSN on each failure path is what stops DoFunction from
                            ' running with the previous ticket's part and quantities, which these
                            ' paths leave in place.
                            txtSN.Text = ""
                        Else
                            ' These three boxes, with txtSN and txtTransferID2, are the inputs
                            ' DoFunction requires before it will post.
                            txtPartID.Text = PartID
                            txtMasterTicketQty.Text = Qty
                            txtTransferItemID.Text = TransferItemID
                        End If
                    End If
                Else
                    MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                    txtSN.Text = ""
                End If
            Catch ex As Exception
                ' Any database or conversion error is shown in full. Finally closes the connection
                ' whether or not the query succeeded.
                MessageBox.Show(ex.ToString)
            Finally
                cn.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Posts one ticket-to-transfer move in a single batch: a log row, then the ticket's new
    ''' quantity. With a ticket quantity of 10 and a transfer quantity of 3, QtyOrig is 10, QtyNew
    ''' is 7 and the logged Qty is -3.
    ''' </summary>
    Private Sub DoFunction()
        Dim SQL As String = ""
        Dim cm As New SqlClient.SqlCommand
        Dim cn As New SqlClient.SqlConnection


        ' All five boxes must be non-empty; otherwise nothing is written and a message is shown.
        If txtSN.Text <> "" _
            And txtTransferID2.Text <> "" _
            And txtPartID.Text <> "" _
            And txtTransferQty.Text <> "" _
            And txtMasterTicketQty.Text <> "" Then
            Try
                cn.ConnectionString = frmMainMenu.ConnectionString
                cn.Open()
                cm.Connection = cn

                SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                SQL += " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty*-1,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                SQL += " UPDATE PartSNMasterTicket SET Qty=@QtyNew,EditedBy=@EnteredBy,EditedDate=GETDATE() WHERE ID=@SN;"
                cm.CommandText = SQL

                cm.Parameters.Add(New SqlClient.SqlParameter("@PartType", SqlDbType.VarChar)).Value = "MT"
                cm.Parameters.Add(New SqlClient.SqlParameter("@TranType", SqlDbType.VarChar)).Value = "TX"
                cm.Parameters.Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)
                cm.Parameters.Add(New SqlClient.SqlParameter("@TranID", SqlDbType.BigInt)).Value = GetValue(txtTransferItemID.Text)
                cm.Parameters.Add(New SqlClient.SqlParameter("@SN", SqlDbType.VarChar)).Value = txtSN.Text
                cm.Parameters.Add(New SqlClient.SqlParameter("@PartID", SqlDbType.BigInt)).Value = GetValue(txtPartID.Text)
                cm.Parameters.Add(New SqlClient.SqlParameter("@QtyOrig", SqlDbType.Float)).Value = GetValue(txtMasterTicketQty.Text)
                cm.Parameters.Add(New SqlClient.SqlParameter("@QtyNew", SqlDbType.Float)).Value = GetValue(txtMasterTicketQty.Text) - GetValue(txtTransferQty.Text)
                cm.Parameters.Add(New SqlClient.SqlParameter("@Qty", SqlDbType.Float)).Value = GetValue(txtTransferQty.Text)
                cm.Parameters.Add(New SqlClient.SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                cm.Parameters.Add(New SqlClient.SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""

                cm.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                cm.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                ' ExecuteScalar runs both statements and its return value is not used.
                cm.ExecuteScalar()
                ' This runs after the batch, so a failed batch leaves the part quantity unchanged.
                UpdatePartQtyShort(GetValue(txtPartID.Text), GetValue(frmMainMenu.LocationID), "MT Transfer", GetValue(txtTransferItemID.Text), 0, GetValue(txtTransferQty.Text), 0)

                'Clear Master Ticket
                txtSN.Text = ""
                ' After a successful post these boxes are cleared, and LoadTransfer's ClearForm
                ' empties the transfer and serial boxes as it refreshes the grid.
                txtPartID.Text = ""
                txtMasterTicketQty.Text = ""
                txtTransferItemID.Text = ""
                txtTransferQty.Text = ""

                'Redisplay the Transfer contents, QOH will be audited.
                LoadTransfer(txtTransferID2.Text)
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                cn.Close()
            End Try
        Else
            MessageBox.Show("You must enter a Transfer ID, SN, and Transfer Qty.", "Invalid Info")
        End If
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' The form is hidden rather than closed, so this instance and its loaded transfer remain
        ' for the next time it is shown.
        If Lookup IsNot Nothing Then Lookup.Dispose()
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    ''' <summary>
    ''' A typed transfer ID is passed through WithHeader with TRANSFER_HEADER, so it follows the
    ''' same ProcessBC path as a scanned transfer code.
    ''' </summary>
    Private Sub txtLoadNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferID.KeyPress
        If e.KeyChar = Chr(13) Then
            ProcessBC(WithHeader(frmMainMenu.TRANSFER_HEADER, txtTransferID.Text))
        End If
    End Sub
    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' The grid row number indexes dt directly, so this relies on grid rows staying in dt's
        ' order.
        Dim rn As Long = dgParts.CurrentCell.RowNumber
        Dim PartNumber As String
        If Lookup IsNot Nothing Then Lookup.Dispose()
        Lookup = New frmLookupMT
        Lookup.Show()
        If rn >= 0 Then
            PartNumber = dt.Rows(rn)(2).ToString
            Lookup.txtPartNumber.Text = PartNumber
            Lookup.FindPart()
        End If

    End Sub
    ''' <summary>
    ''' Enter in the quantity box posts the move, the same as the Transfer button.
    ''' </summary>
    Private Sub txtTransferQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferQty.KeyPress
        If e.KeyChar = Chr(13) Then
            DoFunction()
        End If
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        DoFunction()
    End Sub
End Class
