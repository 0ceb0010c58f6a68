' Assigns a scanned finished-goods or work-in-progress serial number to a storage location and
' records the result in SQL Server. Barcodes come either from the hardware reader's read event,
' when the main menu's SCANNERLIVE flag is set, or from pressing Enter in either text box. Both
' routes go through ProcessBC, which uses the focused box to decide whether a value is a location
' or a serial. Once both boxes hold text, DoFunctions looks up the serial's SKU, upserts its
' location row and marks matching trailer rows as unloaded. The reader wrapper is rebuilt on every
' activation and detached on deactivation.
Imports System.Data.SqlClient

Public Class frmLocationUpdate

#Region "Variables"
    ''' <summary>
    ''' Holds the reader wrapper between events. Activated replaces it, and Deactivate and the read
    ''' handler use whichever instance is current.
    ''' </summary>
    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing 'object from the scanner sample api wrapper
    ''' <summary>
    ''' Kept in a field so the read handler can pass this same delegate to Invoke when it re-enters
    ''' itself on the UI thread.
    ''' </summary>
    Private myReadNotifyHandler As EventHandler = Nothing 'handler when read event fires
    Private myStatusNotifyHandler As EventHandler = Nothing 'handler when status event fires
    Private isReaderInitiated As Boolean = False 'reader itnitiated flag
#End Region

    ''' <summary>
    ''' Terminates any previous reader before creating a new one, so repeated activations never
    ''' leave two readers attached to the same handler.
    ''' </summary>
    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If frmMainMenu.SCANNERLIVE Then

            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            'Create new instance of api wrapper
            myScanSampleAPI = New MC3100ScannerApp.API

            'Initiate the reader
            isReaderInitiated = myScanSampleAPI.InitReader()

            myScanSampleAPI.isBackground = False


            'Attach handler for read notification
            myReadNotifyHandler = AddressOf myReader_ReadNotify
            ' Attaching the handler before StartRead ensures the first completed read has
            ' somewhere to go.
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)

            'Start the read
            myScanSampleAPI.StartRead(False)
            ' Focus decides meaning in ProcessBC, so putting it on the location box makes the
            ' first scan after activation count as a location.
            txtLocation.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Detaching and stopping here keeps scans from reaching this form while it is hidden.
    ''' Activated re-arms the reader when the form comes back.
    ''' </summary>
    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub

    'Read Event to get the scanned data
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            'Determine if read event should be raised
            If Me.InvokeRequired Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
                Exit Sub
            End If
            'Get the reader data
            Dim RdrData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData()
            ' Only a SUCCESS result is processed. A timeout is silently ignored, and any other
            ' result shows its code to the user.
            Select Case RdrData.Result
                'Scanned Data
                Case Symbol.Results.SUCCESS
                    ProcessBC(RdrData.Text)
                Case Symbol.Results.E_SCN_READTIMEOUT
                    'ignore timeout
                Case Else
                    'Error reading
                    MessageBox.Show("Error with BC Read: " & RdrData.Result.ToString, "BC Error")
            End Select
            ' Reading is re-armed after every event, including timeouts and errors, so scanning
            ' continues without user action.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    ''' <summary>
    ''' Focus order matters here. The part box is focused first; if the location is not being
    ''' retained, the location box is cleared and focused instead, so the next scan is treated as a
    ''' location. When Retain Location is checked, focus stays on the part box.
    ''' </summary>
    Private Sub ClearForm()
        txtPartNumber.Text = ""
        txtPartNumber.Focus()
        If chkRetainLocation.Checked = False Then
            txtLocation.Text = ""
            txtLocation.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lets a typed location go through the same path as a scanned one when Enter is pressed.
    ''' </summary>
    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            ProcessBC(txtLocation.Text)
        End If
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            ProcessBC(txtPartNumber.Text)
        End If
    End Sub

    ''' <summary>
    ''' The focused box decides how BC is used. A location that passes the check (or any location
    ''' when ValidateLocationFlag is not "YES") is stored in upper case and focus moves to the part
    ''' box. Otherwise the value becomes the serial and focus returns to location.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        If txtLocation.Focused Then
            'Validate Location
            If (frmMainMenu.ValidateLocationFlag = "YES" And ValidateLocation(BC)) Or (frmMainMenu.ValidateLocationFlag <> "YES") Then
                txtLocation.Text = BC.ToUpper
                txtPartNumber.Focus()

            Else
                MessageBox.Show("Invalid Location Scanned: " & BC, "Invalid Location")
                txtLocation.Text = ""
                ' Both boxes are now empty, so the completeness check below does not call
                ' DoFunctions.
                ClearForm()
            End If
        Else
            'Processing the S/N
            txtPartNumber.Text = BC
            txtLocation.Focus()
        End If

        ' The database work runs only once both a location and a serial are present, in whichever
        ' order they were scanned.
        If txtLocation.Text <> "" And txtPartNumber.Text <> "" Then
            DoFunctions()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub DoFunctions()

        Dim SQL As String = ""
        Dim IsError As Boolean = True

        Dim CMD As New SqlCommand
        Dim ConAS45 As New SqlConnection

        Dim RS As SqlDataReader
        Dim SerialNumber As String = ""
        Dim SKU As String = ""
        Dim WorkOrder As String = ""

        If frmMainMenu.ValidateLocationFlag = "YES" And ValidateLocation(txtLocation.Text) Or (frmMainMenu.ValidateLocationFlag <> "YES") Then

            'Continue processing here
            If txtPartNumber.Text <> "" And txtLocation.Text <> "" Then
                Try
                    ConAS45.ConnectionString = frmMainMenu.ConnectionString
                    ConAS45.Open()
                    CMD.Connection = ConAS45

                    ' A leading digit selects the finished-goods path; anything else, e.g. "A123",
                    ' is treated as a WIP label and looked up in the manual serial table.
                    If IsNumeric(Mid(txtPartNumber.Text, 1, 1)) Then

                        'FG Barcodes will come in on a 10 character number
                        If Len(txtPartNumber.Text) = 10 Then

                            SerialNumber = txtPartNumber.Text
                            ' For serial "1234567001", WorkOrder is "1234567" and SeqNumber is
                            ' "001", and the work ticket is queried as "000001234567".
                            WorkOrder = Mid(SerialNumber, 1, 7)
                            Dim SeqNumber As String = Mid(SerialNumber, 8, 3)
                            If IsNumeric(SeqNumber) And IsNumeric(SerialNumber) Then
                                'Need to Validate, see if this is HBC
                                CMD.CommandText = "SELECT ParentItemCode,QuantityOrdered FROM MAS_CALVEFEN.dbo.PM_WorkTicketHeader WHERE WorkTicketNo=@WorkOrder"
                                ' All four parameters are added here even though only @WorkOrder
                                ' is used, because the later UPDATE/INSERT batch reuses this same
                                ' command and refers to them.
                                CMD.Parameters.Add("@SerialNumber", SqlDbType.VarChar).Value = SerialNumber
                                CMD.Parameters.Add("@WorkOrder", SqlDbType.VarChar).Value = "00000" & WorkOrder
                                CMD.Parameters.Add("@ScannerID", SqlDbType.VarChar).Value = frmMainMenu.ScannerID
                                CMD.Parameters.Add("@EnteredBy", SqlDbType.VarChar).Value = frmMainMenu.CurrentUser
                                RS = CMD.ExecuteReader
                                If RS.Read Then
                                    ' The serial is accepted only if its sequence number does not
                                    ' exceed the ticket's ordered quantity. For example, sequence
                                    ' 001 against quantity 5 passes.
                                    If GetValue(RS("QuantityOrdered").ToString) >= GetValue(SeqNumber) Then
                                        IsError = False
                                        SKU = Trim(RS("ParentItemCode").ToString)
                                    Else
                                        'Don't insert this into the scanner DB, it is older than the last completed SN on this WO
                                        IsError = True
                                    End If
                                End If
                                RS.Close()
                            Else
                                IsError = True
                            End If

                            ' When the work ticket lookup fails, the same work order parameter is
                            ' tried against the old work order table as a second SKU source.
                            If IsError = True And IsNumeric(SeqNumber) And IsNumeric(SerialNumber) Then
                                CMD.CommandText = "SELECT ItemBillNumber FROM MAS_Reports.dbo.ShipLoadOldWO WHERE WorkOrder=@WorkOrder"
                                RS = CMD.ExecuteReader
                                If RS.Read Then
                                    IsError = False
                                    SKU = Trim(RS("ItemBillNumber").ToString)
                                End If
                                RS.Close()
                            End If
                        Else
                            IsError = True
                        End If

                    Else
                        'WIP Label BC was scanned
                        SerialNumber = txtPartNumber.Text
                        CMD.CommandText = "SELECT SKU FROM MAS_Reports.dbo.ShipLoadManualSN WHERE SerialNumber=@SerialNumber"
                        CMD.Parameters.Add("@SerialNumber", SqlDbType.VarChar).Value = SerialNumber
                        CMD.Parameters.Add("@WorkOrder", SqlDbType.VarChar).Value = ""
                        CMD.Parameters.Add("@ScannerID", SqlDbType.VarChar).Value = frmMainMenu.ScannerID
                        CMD.Parameters.Add("@EnteredBy", SqlDbType.VarChar).Value = frmMainMenu.CurrentUser
                        RS = CMD.ExecuteReader
                        If RS.Read Then
                            IsError = False
                            SKU = Trim(RS("SKU").ToString)
                        End If
                        RS.Close()
                    End If

                    If IsError = False Then
                        ' The UPDATE and INSERT run as one batch. An existing row for the barcode
                        ' gets its location and scan details refreshed and Deleted reset to 0.
                        ' Only when no row matched is a new one inserted, with Shipped set to 0.
                        SQL = "UPDATE MAS_Reports.dbo.ScannerFGLocation SET Location=@Location,LastScanDate=GETDATE(),LastScanUser=@EnteredBy,LastScanID=@ScannerID,Deleted=0 WHERE BC=@SerialNumber "
                        SQL &= " IF @@ROWCOUNT=0 INSERT INTO MAS_Reports.dbo.ScannerFGLocation (SKU,BC,WorkOrder,Location,LastScanDate,LastScanUser,LastScanID,LastScanSource,Shipped,Deleted,EnteredDate) "
                        SQL &= " VALUES (@SKU,@SerialNumber,@WorkOrder,@Location,GETDATE(),@EnteredBy,@ScannerID,'',0,0,GETDATE());"

                        ' @Location and @SKU are added only here, after the lookups. The location
                        ' is stored upper-cased, matching ProcessBC.
                        CMD.Parameters.Add("@Location", SqlDbType.VarChar).Value = txtLocation.Text.ToUpper
                        CMD.Parameters.Add("@SKU", SqlDbType.VarChar).Value = SKU
                        CMD.CommandText = SQL
                        CMD.ExecuteNonQuery()

                        'This is in response to the scanner HHT taking over for the Shipping Trailer unloading. Since this form also updates location and handles the unloading, we will update there as well
                        SQL = " UPDATE ScannerTrailerData SET Unloaded=1,UnloadedDate=GETDATE(),UnloadedUser=@EnteredBy,UnloadedScannerID=@ScannerID WHERE BC=@SerialNumber;"
                        ' Runs after the location upsert on the same connection. A serial with no
                        ' trailer row simply updates nothing.
                        CMD.CommandText = SQL
                        CMD.ExecuteNonQuery()

                        ' Clearing after a successful save readies the form for the next serial,
                        ' keeping the location if Retain Location is checked.
                        ClearForm()

                    Else
                        MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                        txtPartNumber.Text = ""
                        txtPartNumber.Focus()
                    End If
                Catch ex As Exception
                    ' Any failure during open, lookup or write is shown in full, and the Finally
                    ' block still closes the connection.
                    MessageBox.Show(ex.ToString)
                Finally
                    ConAS45.Close()
                End Try
            End If

        Else
            MessageBox.Show("Invalid Location Entered", "Invalid Location")

        End If

    End Sub

    Private Sub txtLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged

    End Sub
End Class
