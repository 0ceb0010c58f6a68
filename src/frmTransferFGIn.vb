' Receives finished-goods serial numbers against a transfer on a handheld scanner. Barcodes arrive
' from scanner events or from Enter in either text box, and ProcessBC routes them by their
' two-character header. A transfer barcode loads the transfer's lines into dt and the grid through
' LoadTransfer. Any other code is treated as a serial number and passed to DoFunctions, but only
' once txtTransferID2 holds a loaded transfer. DoFunctions toggles that serial on or off the
' transfer by writing +1 or -1 ScanDataLog rows and then reloads the transfer, so dt and the grid
' are refreshed after every write.
Imports Symbol.Barcode
Imports System.Data
Imports System.Data.SqlClient

Public Class frmTransferFGIn

    ''' <summary>
    ''' LoadTransfer styles the grid through TableStyles(0), so this style must stay the first one
    ''' added to dgParts.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Current transfer rows, read by column position elsewhere: 1 is the open quantity, 2 the part
    ''' number, 5 the transfer item id used as TranID, and 6 the part id matched against PartSN.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Kept between clicks so btnLookup and btnBack can dispose the lookup form opened last.
    ''' </summary>
    Dim Lookup As frmLookupFG

    ''' <summary>
    ''' Rebuilt on every activation; myReadNotifyHandler is kept so ReadNotify can pass the same
    ''' delegate to Invoke.
    ''' </summary>
    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Dim myReadNotifyHandler As System.EventHandler = Nothing
    Dim myStatusNotifyHandler As System.EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

    ''' <summary>
    ''' Any reader left from an earlier activation is terminated before a new one is built, so each
    ''' activation starts with one fresh reader and one attached handler.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE = True Then
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New MC3100ScannerApp.API
            isReaderInitiated = myScanSampleAPI.InitReader
            myScanSampleAPI.isBackground = False
            myReadNotifyHandler = New EventHandler(AddressOf Me.myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    ''' <summary>
    ''' Detaching and stopping keeps scans made while another form is active from reaching this one;
    ''' it relies on Activated having created myScanSampleAPI whenever SCANNERLIVE is set.
    ''' </summary>
    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE = True Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    ''' <summary>
    ''' This may be raised off the UI thread; the Invoke branch re-enters this same method on the UI
    ''' thread with the same arguments, and only that call reads the data.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE = True Then

            Dim aReadData As ReaderData
            If Me.InvokeRequired Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                'Get the ReaderData(tag data) instance for current notification
                aReadData = myScanSampleAPI.Reader.GetNextReaderData()
                'Check result of current read
                Select Case aReadData.Result
                    Case Symbol.Results.SUCCESS
                        ProcessBC(aReadData.Text)
                    ' A read timeout is ignored without a message and falls through to re-arming.
                    Case Symbol.Results.E_SCN_READTIMEOUT
                    Case Else
                        MessageBox.Show("Error with BC Read: " + aReadData.Result.ToString(), "BC Error")
                End Select
                ' Reading is started again after every handled notification, including timeouts
                ' and errors, so the scanner keeps accepting barcodes.
                myScanSampleAPI.StartRead(False)
            End If
        End If
    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ClearForm moves focus to txtSN, and the Focus call below then moves it back to the
        ' transfer box for the first scan.
        ClearForm()
        dgParts.TableStyles.Add(ts)
        txtTransferID.Focus()
    End Sub

    ''' <summary>
    ''' Emptying txtTransferID2 marks that no transfer is loaded, which makes ProcessBC skip
    ''' DoFunctions until LoadTransfer succeeds again.
    ''' </summary>
    Private Sub ClearForm()
        txtTransferID.Text = ""
        txtTransferID2.Text = ""
        txtSN.Focus()
        dgParts.DataSource = Nothing
        dgParts.Update()
        txtSN.Text = ""
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' For a code made of the header followed by 12345, the Right call drops the first two
        ' characters and keeps 12345; codes of two characters or fewer are rejected.
        If Len(BC) > 2 Then 'General BC Test (>2 chars = valid, because there are headers that designate each BC type).
            If (Strings.Left(BC, 2) = frmMainMenu.FG_HEADER) Then 'BC is SN
                txtSN.Text = Strings.Right(BC, Len(BC) - 2)
                txtSN.Text = GetValue(txtSN.Text)
                If txtTransferID2.Text <> "" Then
                    DoFunctions()
                End If
            ElseIf (Strings.Left(BC, 2) = frmMainMenu.TRANSFER_HEADER) Then 'BC is Transfer #
                txtTransferID.Text = Strings.Right(BC, Len(BC) - 2)
                LoadTransfer(txtTransferID.Text)
            Else 'BC is PN
                txtSN.Text = BC
                If txtTransferID2.Text <> "" Then
                    DoFunctions()
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    ''' <summary>
    ''' The TransferID argument is read before ClearForm empties the boxes, so DoFunctions can
    ''' reload by passing txtTransferID2.Text.
    ''' </summary>
    Private Sub LoadTransfer(ByVal TransferID As String)

        Dim row As Long
        Dim NoQty As Boolean
        ClearForm()
        If TransferID <> "" Then
            Cursor.Current = Cursors.WaitCursor
            dt = GetTransferDSIn(TransferID).Tables(0)
            dgParts.DataSource = dt
            dgParts.Update()
            ts.MappingName = "TRANSFER"
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 25
            dgParts.TableStyles(0).GridColumnStyles(0).HeaderText = "TX"
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 25
            dgParts.TableStyles(0).GridColumnStyles(1).HeaderText = "ND"
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 125
            dgParts.TableStyles(0).GridColumnStyles(2).HeaderText = "PART NUMBER"
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 175
            dgParts.TableStyles(0).GridColumnStyles(3).HeaderText = "Desc"
            ' Columns 4 to 6 are hidden by zero width but stay in dt, where DoFunctions reads
            ' columns 5 and 6.
            dgParts.TableStyles(0).GridColumnStyles(4).Width = 0
            dgParts.TableStyles(0).GridColumnStyles(5).Width = 0
            dgParts.TableStyles(0).GridColumnStyles(6).Width = 0
            Cursor.Current = Cursors.Default
            ' txtTransferID2 stays empty here because ClearForm cleared it, so no transfer counts
            ' as loaded after a failed lookup.
            If dt.Rows.Count = 0 Then
                MessageBox.Show("Transfer not found. Please try again.", "Transfer Not Found")
                txtTransferID.Text = ""
                txtTransferID.Focus()
            Else
                txtTransferID2.Text = TransferID
                Cursor.Current = Cursors.WaitCursor
                NoQty = True
                ' The transfer is complete only when column 1 is zero on every row; open
                ' quantities of 0, 0 and 2 leave NoQty False. CLng raises an error on text that is
                ' not numeric.
                For row = 0 To dt.Rows.Count - 1
                    If CLng(dt.Rows(row)(1).ToString) <> 0 Then
                        NoQty = False
                    End If
                Next
                Cursor.Current = Cursors.Default
                If NoQty = True Then
                    MessageBox.Show("This Transfer is complete.", "Transfer Complete")
                End If
            End If
            txtSN.Focus()
        Else
            MessageBox.Show("No Transfer Found.")
        End If
    End Sub

    ''' <summary>
    ''' Handles one serial scan against the loaded transfer; each call builds its own SqlCommand, so
    ''' the parameters added in the branches below never clash with an earlier scan's.
    ''' </summary>
    Private Sub DoFunctions()

        Dim sqlCmd As New SqlCommand
        Dim sqlConn As New SqlConnection
        Dim sqlRdr As SqlDataReader
        Dim SNID As String = ""
        Dim partid As Long
        Dim SQL As String = ""
        Dim AlreadyAdded As Boolean = False
        Dim result As DialogResult = DialogResult.Yes
        Dim Shipped As Boolean = False
        Dim Deleted As Boolean = False
        Dim QtyOpen As Boolean = False
        Dim shipmentID As Long = 0
        Dim TranID As Long = 0
        Dim partFound As Boolean = False
        Dim ScannedIn As Boolean = False

        ' Both a serial and a loaded transfer are required; otherwise nothing happens.
        If txtSN.Text <> "" And txtTransferID2.Text <> "" Then
            Try
                sqlConn.ConnectionString = frmMainMenu.ConnectionString
                sqlConn.Open()
                sqlCmd.Connection = sqlConn

                ' The serial matches either the row ID as text or the ALU column, and only the
                ' first row read is used.
                sqlCmd.CommandText = "SELECT ID,PartID,ISNULL(Shipped,0) AS Shipped,ISNULL(ShipmentID,0) AS ShipmentID,ISNULL(Deleted,0) AS Deleted,ScannedDate FROM PartSN WHERE (CAST(ID AS VARCHAR)=@SN OR ALU=@SN)"
                sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@SN", SqlDbType.VarChar)).Value = txtSN.Text
                ' All shared parameters are added up front so the later statements on this same
                ' command can reuse them by name.
                sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@TransferItemID", SqlDbType.BigInt)).Value = 0
                sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@PartID", SqlDbType.BigInt)).Value = 0
                sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@Quantity", SqlDbType.Decimal)).Value = 0
                sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)

                sqlRdr = sqlCmd.ExecuteReader
                If sqlRdr.Read Then
                    partFound = True
                    partid = sqlRdr("PartID")
                    Shipped = sqlRdr("Shipped")
                    shipmentID = sqlRdr("ShipmentID")
                    Deleted = sqlRdr("Deleted")
                    If sqlRdr("ScannedDate") IsNot DBNull.Value Then
                        ScannedIn = True
                    Else
                        ScannedIn = False
                    End If
                    SNID = sqlRdr("ID")
                End If
                sqlRdr.Close()
                If partFound Then
                    ' Replacing the scanned text with the PartSN ID means the log query and every
                    ' later write use the ID even when an ALU was scanned.
                    txtSN.Text = SNID
                    sqlCmd.Parameters.Item("@SN").Value = SNID
                    ' Rows not yet loaded for this serial at this location are summed: an add
                    ' writes +1 and a removal -1, so add then remove nets 0 and the serial can be
                    ' added again. TranID keeps the last row's value.
                    SQL = "SELECT * FROM ScanDataLog WHERE LocationID=@LocationID AND SN=@SN AND PartType='FG' AND TranType='TX' AND TxfrLoaded=0"
                    sqlCmd.CommandText = SQL
                    sqlRdr = sqlCmd.ExecuteReader
                    Dim Qty As Double = 0
                    While sqlRdr.Read
                        Qty = Qty + GetValue(CStr(sqlRdr("Qty")))
                        TranID = CLng(sqlRdr("TranID"))
                    End While
                    If Qty <> 0 Then
                        AlreadyAdded = True
                    End If
                    sqlRdr.Close()
                    If AlreadyAdded Then

                        ' The removal path passes 1 where the add path passes -1 to
                        ' UpdatePartQtyShort and logs a -1 row with the same TranID, so the two
                        ' paths mirror each other.
                        result = MessageBox.Show("This Serial Number was already added, do you want to remove it?", "SN Already Added", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If result = DialogResult.Yes Then
                            UpdatePartQtyShort(partid, GetValue(frmMainMenu.LocationID), "Transfer FG In", TranID, 0, 1, 0)
                            SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQL = SQL + " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            sqlCmd.CommandText = SQL
                            sqlCmd.Parameters("@PartID").Value = partid
                            sqlCmd.Parameters("@SN").Value = txtSN.Text
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@PartType", SqlDbType.VarChar)).Value = "FG"
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@TranType", SqlDbType.VarChar)).Value = "TX"
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@TranID", SqlDbType.BigInt)).Value = TranID
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@QtyOrig", SqlDbType.Decimal)).Value = 0
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@QtyNew", SqlDbType.Decimal)).Value = -1
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@Qty", SqlDbType.Decimal)).Value = -1
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser

                            sqlCmd.ExecuteNonQuery()

                            txtSN.Text = ""
                            LoadTransfer(txtTransferID2.Text)
                        End If
                        txtSN.Text = ""
                    ElseIf Deleted = True Then
                        result = MessageBox.Show("This Serial Number was deleted, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If result = DialogResult.Yes Then
                            ' txtSN holds the PartSN ID at this point, so the match on ID is
                            ' exact.
                            sqlCmd.CommandText = "UPDATE PartSN SET Deleted=0,EditedDate=GETDATE() WHERE ID=@SN;"
                            sqlCmd.Parameters("@SN").Value = txtSN.Text
                            sqlCmd.ExecuteNonQuery()
                            MessageBox.Show("SN has been undeleted, you must rescan to add to Transfer.", "SN Undeleted")
                        End If
                        txtSN.Text = ""
                    ElseIf Shipped = True Then
                        result = MessageBox.Show("This Serial Number was already shipped, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If result = DialogResult.Yes Then
                            sqlCmd.CommandText = "UPDATE PartSN SET Shipped=0,EditedDate=GETDATE() WHERE ID=@SN;"
                            sqlCmd.Parameters("@SN").Value = txtSN.Text
                            sqlCmd.ExecuteNonQuery()
                            MessageBox.Show("SN has been unshipped, you must rescan to add to Transfer.", "SN Unshipped")
                        End If
                        txtSN.Text = ""
                    ElseIf ScannedIn = False Then
                        result = MessageBox.Show("This Serial Number has not been scanned into inventory, do you want to use it anyway?", "SN Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If result = DialogResult.Yes Then
                            sqlCmd.CommandText = "UPDATE PartSN SET ScannedDate=GetDATE(),EditedDate=GETDATE() WHERE ID=@SN;"
                            sqlCmd.Parameters("@SN").Value = txtSN.Text
                            sqlCmd.ExecuteNonQuery()
                            MessageBox.Show("SN has been marked as scanned, you must rescan to add to Transfer.", "SN Unscanned")
                        End If
                        txtSN.Text = ""
                    Else
                        ' Rows for this part are searched by column 6, and the loop stops at the
                        ' first one with an open quantity. If a part has rows with open 0 and then
                        ' 3, TranID comes from the second row. If every matching row is 0, TranID
                        ' keeps the last match and QtyOpen stays False.
                        TranID = 0
                        For intI As Long = 0 To dt.Rows.Count - 1
                            If partid = GetValue(CStr(dt.Rows(intI).Item(6))) Then
                                TranID = CLng(GetValue(CStr(dt.Rows(intI).Item(5))))
                                If GetValue(CStr(dt.Rows(intI).Item(1))) > 0 Then 'Only consider unscanned rows
                                    QtyOpen = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' TranID is still zero only when no row carried this part id.
                        If TranID = 0 Then
                            MessageBox.Show("This Part was not found on this Transfer.", "Part Not Found on Load")
                            txtSN.Text = ""
                        ElseIf QtyOpen = False Then
                            MessageBox.Show("Part was found on Transfer but all quantities have already beend scanned.", "Part Quantity Already Scanned")
                            txtSN.Text = ""
                        Else
                            ' The add logs QtyOrig 1, QtyNew 0 and Qty 1, the +1 that the
                            ' already-added sum above counts. The reload then refreshes dt and the
                            ' grid from the database.
                            UpdatePartQtyShort(partid, GetValue(frmMainMenu.LocationID), "Transfer FG In", TranID, 0, -1, 0)
                            SQL = "INSERT INTO ScanDataLog (PartType,TranType,TranDate,LocationID,TranID,SN,PartID,QtyOrig,QtyNew,Qty,LocOrig,LocNew,ScannerID,TxfrLoaded,EnteredBy,EnteredDate,EditedBy,EditedDate) "
                            SQL = SQL + " VALUES (@PartType,@TranType,GETDATE(),@LocationID,@TranID,@SN,@PartID,@QtyOrig,@QtyNew,@Qty,@LocOrig,@LocNew,@ScannerID,0,@EnteredBy,GETDATE(),@EnteredBy,GETDATE());"
                            sqlCmd.CommandText = SQL
                            sqlCmd.Parameters("@SN").Value = txtSN.Text
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@PartType", SqlDbType.VarChar)).Value = "FG"
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@TranType", SqlDbType.VarChar)).Value = "TX"
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@TranID", SqlDbType.BigInt)).Value = TranID
                            sqlCmd.Parameters("@PartID").Value = partid
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@QtyOrig", SqlDbType.Decimal)).Value = 1
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@QtyNew", SqlDbType.Decimal)).Value = 0
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@Qty", SqlDbType.Decimal)).Value = 1
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@LocOrig", SqlDbType.VarChar)).Value = ""
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@LocNew", SqlDbType.VarChar)).Value = ""
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                            sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser

                            sqlCmd.ExecuteNonQuery()
                            txtSN.Text = ""
                            LoadTransfer(txtTransferID2.Text)
                        End If
                    End If
                Else
                    MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                    txtSN.Text = ""
                End If
            Catch exc As Exception
                ' The full exception is shown, and Finally still closes the connection on every
                ' path.
                MessageBox.Show(exc.ToString)
            Finally
                sqlConn.Close()
            End Try
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Each Lookup click disposes the lookup form it opened before, so only the last is left.
        If Lookup IsNot Nothing Then
            Lookup.Dispose()
        End If
        ' Hiding keeps this form instance, its loaded transfer and dt for the next time it is
        ' shown, and Deactivate detaches the scanner.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Pressing Enter sends the typed text through the same routing as a scan, header rules
    ''' included.
    ''' </summary>
    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    ''' <summary>
    ''' A typed transfer number loads only if it starts with the transfer header; otherwise
    ''' ProcessBC treats it as a serial.
    ''' </summary>
    Private Sub txtLoadNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferID.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ProcessBC(txtTransferID.Text)
        End If
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' The bounds check below covers an empty or unloaded grid, where no part number is
        ' prefilled and the lookup form simply opens.
        Dim row As Long = dgParts.CurrentCell.RowNumber
        Dim pn As String
        If Lookup IsNot Nothing Then Lookup.Dispose()
        Lookup = New frmLookupFG
        Lookup.Show()
        If row >= 0 And row < dt.Rows.Count Then
            ' Column 2 holds the part number, which is passed to the lookup form before FindPart
            ' is called.
            pn = dt.Rows(row).Item(2).ToString
            Lookup.txtPartNumber.Text = pn
            Lookup.FindPart()
        End If
    End Sub

    Private Sub txtTransferID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTransferID.TextChanged

    End Sub

    Private Sub txtSN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSN.TextChanged

    End Sub
End Class
