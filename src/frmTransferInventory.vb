Imports System.Data.SqlClient


Public Class frmTransferInventory


#Region "Global Declarations fo the Form"

    Dim myScanSampleAPI As SelriRa.MC3100ScannerApp.API = Nothing
    ''' <summary>
    ''' This is kept in a field because the same delegate is attached to the reader and reused by
    ''' Invoke to marshal reads to the UI thread.
    ''' </summary>
    Dim myReadNotifyHandler As System.EventHandler = Nothing
    Dim myStatusNotifyHandler As System.EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

#End Region

#Region "Events"

    ''' <summary>
    ''' Every activation builds a reader and attaches the handler, and Deactivate detaches it and
    ''' stops reading, so scans reach this form only while it is in front.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        'If the program is not being run from a debug mode then attch to dll for scanner 
        If frmMainMenu.SCANNERLIVE Then
            ' Because the API uses the Compact Framework Component, we do not have to attempt to launch this from the class, since the it is invoked automatically with an event handler being passed.
            ' Because C# can in code construct an event handler delegate, in VB we have to add a line with the AddressOf statement to assign the event handler.

            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            ' Construct a new instance of the barcode reader API, note that the component will automatically create a new default instance of the reader
            myScanSampleAPI = New SelriRa.MC3100ScannerApp.API

            ' Call a method in the API to enable the default reader, note that we could, in a multi-scanner situation, enable more than one reader (look at ScannerApp for multiple reader sample
            isReaderInitiated = myScanSampleAPI.InitReader

            ' Explicitly set background notifications to false (not necessary, but good coding practice)
            myScanSampleAPI.isBackground = False

            ' Current design of API requires that you assign an event handler to receive the notification of completed reads
            myReadNotifyHandler = AddressOf Me.myReader_ReadNotify

            ' Assign the method we just defined above to receive the notification of completed reads
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)

            ' Start the reader using the override defined for benchmarking...  Use an override that takes no parameters to use the default settings 
            myScanSampleAPI.StartRead(False)

        End If


    End Sub

    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        'If the program is not being run in a debug mode then shut the scanner off
        If frmMainMenu.SCANNERLIVE Then

            'Unattach to the scanners
            myScanSampleAPI.DetachReadNotify()

            'Stop the scans from being read.
            myScanSampleAPI.StopRead()

        End If

    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        'If the program is not being run in a debug mode then init the scanner
        If frmMainMenu.SCANNERLIVE Then

            'This function is called if a BC is read.
            If InvokeRequired Then

                ' Because the API uses the Compact Framework Component, we do not have to attempt to launch this from the class, since it is invoked automatically with an
                ' event handler being passed.  We simply check whether the handle is in a state where you can invoke a new method, in this case itself, and if not call a new
                ' instance that is already setup to the state required.  This will at least make the code more robust, and if written as a stand-alone component would be required
                Invoke(myReadNotifyHandler, New Object() {Sender, e})
                ' After Invoke, the handler runs again on the UI thread. Returning here keeps the
                ' read from being processed and restarted twice.
                Return

            End If

            ' Get the waiting reader data store from the reader that was passed in the Sender object by choosing the next waiting reader data in the cleanq
            Dim myReaderData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData

            Select Case myReaderData.Result

                'If the BC was read successfully
                Case Symbol.Results.SUCCESS

                    ProcessBC(myReaderData.Text)

                    ' A pending read is treated as a non-error
                Case Symbol.Results.E_SCN_READPENDING

                    ' All other results represent a failure to retrieve a valid reader data object from the clean queue
                Case Else

                    ' The reader is restarted below after every result, including failures, so
                    ' scanning continues after this message.
                    MessageBox.Show("Error with BC Read: " + myReaderData.Result.ToString, "BC Error")

            End Select

            ' Start another read cycle
            myScanSampleAPI.StartRead(False)

        End If

    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub

#End Region

#Region "Functions"

    Private Sub ClearForm()

        txtSN.Text = ""

        txtSN.Focus()

    End Sub

    Public Sub SetLocations(ByVal FromLocation As String, ByVal ToLocation As String)

        lblTransfer.Text = "Transfer From " & FromLocation & " To " & ToLocation

        txtFrom.Text = FromLocation

        txtTo.Text = ToLocation

    End Sub

    Private Sub ProcessBC(ByVal BC As String)

        'check to see if there is a barcode value
        If Len(BC) > 2 Then

            'Fiver god barcode
            If Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.FG_HEADER Then

                'Set the serial Number to the Fiver god barcode
                txtSN.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)

                DoFunctions()

                'This just means that the barcode is a plain 10 character one
            ElseIf Len(BC) = 10 Then

                txtSN.Text = BC

                DoFunctions()

            Else

                txtSN.Text = ""

                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")

            End If

        Else

            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")

        End If


    End Sub

    Private Sub DoFunctions()

        Dim myCommand As New SqlCommand
        Dim myConnection As New SqlConnection
        Dim myReader As SqlDataReader
        Dim SN As String = ""
        Dim SQL As String = ""
        Dim ProceedFurther As Boolean = False
        Dim SKU As String
        Dim WO As String = ""
        Dim Unit As String = ""

        SKU = ""

        'If the SN is not blank then insert the data in the table
        If txtSN.Text <> "" Then

            ' The connection is closed in Finally whether the lookup or insert succeeds or throws.
            Try

                'Connect to the database
                myConnection.ConnectionString = frmMainMenu.ConnectionString

                'Open the connection
                myConnection.Open()

                'Tell the Data adaptor which connetion to use.
                myCommand.Connection = myConnection

                'Add params
                myCommand.Parameters.Add(New SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                ' All insert parameters are bound here, before the lookups. Each SELECT reuses
                ' this command, so these values travel with every query, and @SKU stays empty
                ' until a lookup finds it.
                myCommand.Parameters.Add(New SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                myCommand.Parameters.Add(New SqlParameter("@SKU", SqlDbType.VarChar)).Value = ""
                myCommand.Parameters.Add(New SqlParameter("@SN", SqlDbType.VarChar)).Value = txtSN.Text
                myCommand.Parameters.Add(New SqlParameter("@FromLocation", SqlDbType.VarChar)).Value = txtFrom.Text
                myCommand.Parameters.Add(New SqlParameter("@ToLocation", SqlDbType.VarChar)).Value = txtTo.Text

                'check to see if the barcode is a serial number
                If IsNumeric(Mid(txtSN.Text, 1, 1)) Then

                    SN = txtSN.Text
                    ' The first 7 characters are the work order and characters 8 to 10 are the
                    ' unit, e.g. "1234567001" gives WO "1234567" and Unit "001". Mid returns a
                    ' shorter or empty string on short input, and an empty Unit fails IsNumeric,
                    ' so the serial is rejected instead of throwing.
                    WO = Mid(SN, 1, 7)
                    Unit = Mid(SN, 8, 3)

                    'This is Fiver God Numbers
                    If IsNumeric(Unit) And IsNumeric(SN) Then
                        myCommand.CommandText = "SELECT ItemBillNumber,QtyOrdered FROM MAS_PLF.dbo.WO1_WorkOrderMaster WHERE WorkOrder=@WorkOrder"
                        myCommand.Parameters.Add(New SqlParameter("@WorkOrder", SqlDbType.VarChar)).Value = WO

                        'Execute the command to insert our paramiterized values.
                        myReader = myCommand.ExecuteReader()

                        If myReader.Read Then

                            ProceedFurther = True

                            ' Only the first matching row is used.
                            SKU = Trim(myReader.Item("ItemBillNumber"))

                        Else

                            ProceedFurther = False

                        End If

                        myReader.Close()

                    Else

                        ProceedFurther = False

                    End If

                    ' The fallback query still binds @WorkOrder, which was added to the same
                    ' command on the earlier lookup, so that earlier Add must stay ahead of this
                    ' one. This runs only for all-digit serials that the work order master did not
                    ' match.
                    If ProceedFurther = False And IsNumeric(Unit) And IsNumeric(SN) Then

                        'Check to see if the scan is a PM Barcode
                        myCommand.CommandText = "SELECT ItemBillNumber FROM MAS_Reports.dbo.ShipLoadOldWO WHERE WorkOrder=@WorkOrder"

                        'Execute the command to insert our paramiterized values.
                        myReader = myCommand.ExecuteReader()

                        If myReader.Read Then

                            ProceedFurther = True

                            SKU = Trim(myReader.Item("ItemBillNumber"))

                        End If

                        myReader.Close()

                    End If

            Else


                    SN = txtSN.Text

                    'Check to see if the scan is a PM Barcode
                    myCommand.CommandText = "SELECT SKU FROM MAS_Reports.dbo.ShipLoadManualSN WHERE SerialNumber=@SerialNumber"
                    myCommand.Parameters.Add(New SqlParameter("@SerialNumber", SqlDbType.VarChar)).Value = SN

                    'Execute the command to insert our paramiterized values.
                    myReader = myCommand.ExecuteReader()

                    If myReader.Read Then

                        ProceedFurther = True

                        SKU = Trim(myReader.Item("SKU"))

                    End If

                    myReader.Close()


                End If

                ' A transfer row is written only when one of the lookups returned a SKU. The date
                ' comes from the database server, not the scanner clock.
                If ProceedFurther = True Then

                    ' Set up the insert SQL statment
                    SQL = "INSERT INTO MAS_Reports.dbo.ScannerTransfers (TransferDate,TransferBy,TransferScanner,SKU,SerialNumber,FromLocation,ToLocation) "
                    SQL += " VALUES (GETDATE(),@EnteredBy,@ScannerID,@SKU,@SN,@FromLocation,@ToLocation);"

                    'Set the insert command.
                    myCommand.CommandText = SQL

                    'Set the final parameter
                    myCommand.Parameters.Item("@SKU").Value = SKU

                    'Run the command
                    myCommand.ExecuteNonQuery()

                    'Clear the form
                    txtSN.Text = ""

                Else

                    MessageBox.Show("Invalid SN Entered.", "Invalid SN")

                    ' The serial box is cleared on rejection so the next scan starts empty.
                    txtSN.Text = ""

                End If


            Catch oException As Exception

                MessageBox.Show(oException.ToString())

            Finally

                ' Close the connection.
                myConnection.Close()

            End Try

        Else

            MessageBox.Show("You must enter a Serial Number.", "Invalid Info")

        End If

    End Sub

#End Region

#Region "Controls"

    ''' <summary>
    ''' Pressing Enter sends typed text through the same checks as a scanned barcode.
    ''' </summary>
    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress

        ' If the REX is not being used, might as well process Key Events
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then

            ProcessBC(txtSN.Text)

        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' The form is hidden rather than closed, so this instance and its locations can be shown
        ' again. Hiding triggers Deactivate, which stops the reader.
        Me.Hide()
    End Sub

#End Region

End Class
