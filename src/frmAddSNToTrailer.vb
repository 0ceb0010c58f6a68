''' <summary>
''' Links a scanned or typed serial number to a trailer by looking up its SKU and then saving the
''' pair in ScannerTrailerData. When the form is activated and frmMainMenu.SCANNERLIVE is set, a
''' fresh scanner reader is created and kept reading. Each barcode read, or each Enter key press,
''' goes through ProcessBC, which fills whichever of the two text boxes has focus. Once both boxes
''' hold text, DoFunctions checks the trailer again, looks up the serial number and updates or
''' inserts the record over one SQL connection.
''' </summary>
Public Class frmAddSNToTrailer

    'BarcodeApp's object
    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing
    ''' <summary>
    ''' Kept as a field so that myReader_ReadNotify can pass the same delegate to Me.Invoke when a
    ''' read arrives on a non-UI thread.
    ''' </summary>
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If frmMainMenu.SCANNERLIVE Then
            ' Any reader left from an earlier activation is terminated before a new API object
            ' replaces it, so only one reader stays open.
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            'create BarcodeApp's object
            myScanSampleAPI = New MC3100ScannerApp.API
            'Init reader
            isReaderInitiated = myScanSampleAPI.InitReader

            'set reading mode 
            myScanSampleAPI.isBackground = False
            'set event for receiving read notify and status changes
            myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            'start reading
            myScanSampleAPI.StartRead(False)
            ' Focus chooses the box that ProcessBC fills, so scanning starts with the trailer.
            txtTrailer.Focus()
        End If
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        'to stop scanning
        If frmMainMenu.SCANNERLIVE Then
            ' Detaching before stopping keeps the stopped reader from raising a notify into this
            ' form while it is hidden.
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub

    'Event - BC Read
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            ' Scanner notifications can arrive off the UI thread. This marshals the same handler
            ' back onto the form's thread, so the controls are only touched in the Else branch.
            If Me.InvokeRequired Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                'get reader data
                Dim myReaderData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData
                'check result of read
                Select Case myReaderData.Result
                    Case Symbol.Results.SUCCESS 'success
                        ProcessBC(myReaderData.Text)

                    Case Symbol.Results.CANCELED 'canceled
                        'do nothing

                    Case Else
                        ' Any result other than success or cancel is reported, and the read is
                        ' still restarted after it.
                        MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString, "BC Error")
                End Select
                'start next read
                myScanSampleAPI.StartRead(False)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Both Focus calls can run. When the trailer is not retained, the trailer box gets focus last,
    ''' so the next scan fills the trailer. When it is retained, the next scan goes to the SN box.
    ''' </summary>
    Private Sub ClearForm()
        txtSN.Text = ""
        txtSN.Focus()
        If (Not chkRetainTrailer.Checked) Then
            txtTrailer.Text = ""
            txtTrailer.Focus()
        End If
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTrailer.KeyPress


        If e.KeyChar = Chr(13) Then
            ProcessBC(txtTrailer.Text)
        End If
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    ''' <summary>
    ''' The destination is chosen by focus and not by the barcode content. With the trailer box
    ''' focused, BC is treated as a trailer. With any other control focused, BC is treated as a
    ''' serial number and focus moves to the trailer box.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        'process barode information
        If txtTrailer.Focused Then
            ' VB's And binds tighter than Or, so this reads as (flag is YES and the trailer
            ' validates) or (flag is not YES). Because And/Or do not short-circuit,
            ' ValidateTrailer(BC) is called even when the flag is not YES.
            If (frmMainMenu.ValidateTrailerFlag = "YES") And ValidateTrailer(BC) Or (frmMainMenu.ValidateTrailerFlag <> "YES") Then
                txtTrailer.Text = BC.ToUpper
                txtSN.Focus()
            Else
                MessageBox.Show("Invalid Trailer Scanned: " & BC, "Invalid Trailer")
                txtTrailer.Text = ""
                ' ClearForm also empties the SN box unless the trailer is retained, and only then
                ' is focus returned to the trailer.
                ClearForm()
            End If
        Else
            txtSN.Text = BC
            txtTrailer.Focus()
        End If

        ' The save only starts when both boxes are filled, whichever one was scanned last.
        If txtTrailer.Text <> "" And txtSN.Text <> "" Then DoFunctions()

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub DoFunctions()
        Dim tmpstring As String = ""
        Dim ValidSN As Boolean = False
        Dim tmpcmd As New SqlClient.SqlCommand
        Dim tmpConnection As New SqlClient.SqlConnection
        Dim tmpSQLReader As SqlClient.SqlDataReader
        Dim tmpSerialNumber As String = "", tmpWorkOrder As String = "", tmpSKU As String = "", tmpQuantity As String = ""

        ' The trailer is checked again here because the text box can be edited after ProcessBC
        ' accepted it.
        If (frmMainMenu.ValidateTrailerFlag = "YES") And ValidateTrailer(txtTrailer.Text) Or (frmMainMenu.ValidateTrailerFlag <> "YES") Then
            If (txtSN.Text <> "" And txtTrailer.Text <> "") Then
                Try
                    tmpConnection.ConnectionString = frmMainMenu.ConnectionString
                    tmpConnection.Open()
                    tmpcmd.Connection = tmpConnection

                    ' Mid is 1-based, so this tests the first character. A numeric start selects
                    ' the work-order lookup, and anything else selects the manual serial-number
                    ' table.
                    If (IsNumeric(Mid(Me.txtSN.Text, 1, 1))) Then ' if the first part of the SN is numeric -> assume its a 10 digit SN
                        If Len(txtSN.Text) = 10 Then
                            tmpSerialNumber = txtSN.Text
                            ' For example, SN "1234567005" gives work order "1234567" and quantity
                            ' "005". The query below then uses WorkTicketNo "000001234567".
                            tmpWorkOrder = Mid(tmpSerialNumber, 1, 7)
                            tmpQuantity = Mid(tmpSerialNumber, 8, 3)
                            If (IsNumeric(tmpQuantity) And IsNumeric(tmpSerialNumber)) Then
                                tmpcmd.CommandText = "SELECT ParentItemCode,QuantityOrdered FROM MAS_CALVEFEN.dbo.PM_WorkTicketHeader WHERE WorkTicketNo=@WorkOrder"
                                ' All four parameters are added once here. The fallback query and
                                ' the later upsert reuse @SerialNumber, @WorkOrder, @ScannerID and
                                ' @EnteredBy without adding them again.
                                tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@SerialNumber", SqlDbType.VarChar)).Value = tmpSerialNumber
                                tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@WorkOrder", SqlDbType.VarChar)).Value = "00000" & tmpWorkOrder
                                tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                                tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                                tmpSQLReader = tmpcmd.ExecuteReader
                                If tmpSQLReader.Read Then
                                    ' The SN is accepted only if its three-digit quantity,
                                    ' compared through GetValue, does not exceed the ticket's
                                    ' QuantityOrdered. For example, "005" passes against an
                                    ' ordered quantity of 10.
                                    If GetValue(tmpQuantity) <= GetValue(CStr(tmpSQLReader("QuantityOrdered"))) Then
                                        ValidSN = True
                                        tmpSKU = Trim(CStr(tmpSQLReader("ParentItemCode")))
                                    Else
                                        ValidSN = False
                                    End If
                                End If
                                tmpSQLReader.Close()
                            Else
                                ValidSN = False
                            End If


                            ' When the current work-ticket table has no matching row, or the
                            ' quantity is too high, the same @WorkOrder value is tried against the
                            ' older work-order table.
                            If (Not ValidSN) And (IsNumeric(tmpQuantity) And IsNumeric(tmpSerialNumber)) Then
                                tmpcmd.CommandText = "SELECT ItemBillNumber FROM MAS_Reports.dbo.ShipLoadOldWO WHERE WorkOrder=@WorkOrder"
                                tmpSQLReader = tmpcmd.ExecuteReader
                                If tmpSQLReader.Read Then
                                    ValidSN = True
                                    tmpSKU = Trim(CStr(tmpSQLReader("ItemBillNumber")))
                                End If
                                tmpSQLReader.Close()
                            End If

                        Else
                            ' A serial number that starts with a digit but is not exactly 10
                            ' characters long is rejected without any query.
                            ValidSN = False
                        End If
                    Else ' cellphone serial numbers
                        tmpSerialNumber = txtSN.Text
                        tmpcmd.CommandText = "SELECT SKU FROM MAS_Reports.dbo.ShipLoadManualSN WHERE SerialNumber=@SerialNumber"
                        tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@SerialNumber", SqlDbType.VarChar)).Value = tmpSerialNumber
                        ' @WorkOrder is set to an empty string so that the upsert below, which
                        ' expects that parameter, stores an empty work order for manual serial
                        ' numbers.
                        tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@WorkOrder", SqlDbType.VarChar)).Value = ""
                        tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                        tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                        tmpSQLReader = tmpcmd.ExecuteReader
                        If tmpSQLReader.Read Then
                            ValidSN = True
                            tmpSKU = Trim(CStr(tmpSQLReader("SKU")))
                        End If
                        tmpSQLReader.Close()
                    End If

                    If ValidSN Then
                        ' This batch updates the row keyed by BC. If no row was updated
                        ' (@@ROWCOUNT=0), it inserts a new row with Unloaded set to 0, so
                        ' rescanning a serial number moves it to the new trailer.
                        tmpstring = "UPDATE MAS_Reports.dbo.ScannerTrailerData SET SKU=@SKU,WorkOrder=@WorkOrder,Trailer=@Trailer,EnteredDate=GETDATE(),EnteredUser=@EnteredBy,EnteredScannerID=@ScannerID WHERE BC=@SerialNumber "
                        tmpstring = tmpstring & " IF @@ROWCOUNT=0 INSERT INTO MAS_Reports.dbo.ScannerTrailerData (BC,SKU,WorkOrder,Trailer,EnteredDate,EnteredUser,EnteredScannerID,Unloaded) "
                        tmpstring = tmpstring & " VALUES (@SerialNumber,@SKU,@WorkOrder,@Trailer,GETDATE(),@EnteredBy,@ScannerID,0)"
                        ' Only @Trailer and @SKU are new at this point. The other parameters were
                        ' added during the lookup branch.
                        tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@Trailer", SqlDbType.VarChar)).Value = txtTrailer.Text.ToUpper
                        tmpcmd.Parameters.Add(New SqlClient.SqlParameter("@SKU", SqlDbType.VarChar)).Value = tmpSKU
                        tmpcmd.CommandText = tmpstring
                        tmpcmd.ExecuteNonQuery()
                        ' On success the SN box is cleared, and the trailer box is cleared too
                        ' unless chkRetainTrailer is checked.
                        ClearForm()
                    Else
                        MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                        txtSN.Text = ""
                        txtSN.Focus()
                    End If

                Catch ex As Exception
                    ' Any SQL or conversion error is shown in full text. The Finally block still
                    ' closes the connection.
                    MessageBox.Show(ex.ToString)
                Finally
                    'close connection to SQL
                    tmpConnection.Close()
                End Try
            End If
        Else
            MessageBox.Show("Invalid Trailer Entered", "Invalid Trailer")
        End If
    End Sub

 
End Class
