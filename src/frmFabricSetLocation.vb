''' <summary>
''' Assigns a storage location to a fabric serial number. Each scanned barcode goes to ProcessBC,
''' which tells serials from locations by a two-character header, strips that header into txtSN or
''' txtLocation, and runs CallCheckIn once both fields hold text. CallCheckIn validates the location
''' against the "Fabric" category and calls FabricSetLocation. The reader is created and started on
''' each activation and stopped on deactivation. After each set attempt the serial is cleared, and
''' the location is kept when chkRetainLocation is checked.
''' </summary>
Public Class frmFabricSetLocation
    '
    ' Non-UI state for the application
    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        myScanSampleAPI = New MC3100ScannerApp.API()
        ' Create the API object
        isReaderInitiated = myScanSampleAPI.InitReader()
        ' Initialize the reader
        myScanSampleAPI.isBackground = False
        ' Attach the event handler
        myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        ' Start reading in the foreground
        myScanSampleAPI.StartRead(False)
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        ' If invoke is required then a different thread created the event (this is always the case)
        If Me.InvokeRequired = True Then
            ' Invoke the delegate on the proper thread with the specified arguments
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})

        Else ' No invoke is required
            Dim myData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData()
            Select Case (myData.Result)
                Case Symbol.Results.SUCCESS
                    ProcessBC(myData.Text)
                    ' Display the data
                Case Symbol.Results.E_SCN_READNOTASCANNED
                Case Else
                    ' Display an error 
                    MessageBox.Show("Error with BC Read: " & myData.Result.ToString(), "BC Error")
            End Select
            ' Restart the asynchronous read
            myScanSampleAPI.StartRead(False)
        End If

    End Sub


    Private Sub ClearForm()
        txtSN.Text = ""
        ' Keeping the location means the next scanned serial alone completes the pair and triggers
        ' a check-in, so several serials can be placed at one location in a row.
        If chkRetainLocation.Checked = False Then txtLocation.Text = ""
        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Two characters or fewer cannot hold both a header and a value, so such input is
        ' rejected.
        If Len(BC) > 2 Then
            If Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.FABRIC_SN_HEADER Then
                ' Keeps everything after the header, so a 10-character serial barcode leaves its
                ' last 8 characters. Serial and location may arrive in either order, and check-in
                ' fires on whichever scan completes the pair.
                txtSN.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    CallCheckIn()
                End If
            ElseIf Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                txtLocation.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    CallCheckIn()
                End If
            Else
                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub CallCheckIn()

        If txtSN.Text <> "" And txtLocation.Text <> "" Then
            If ValidLocation(txtLocation.Text, "Fabric") = True Then
                ' An empty return means success; any other text is shown as the failure reason.
                Dim RetStr As String = FabricSetLocation(txtSN.Text, txtLocation.Text)
                If RetStr <> "" Then MessageBox.Show("Unable to Set Fabric Location. Reason: " & RetStr, "Error")
                ' Fields are cleared whether or not the set succeeded. They are left as they are
                ' when the location is invalid, so the user can correct it.
                ClearForm()
            Else
                MessageBox.Show("Invalid Location.", "Invalide Location")
            End If
        Else
            MessageBox.Show("You must enter a SN and Location.", "Invalid Info")
        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Typed text goes through the same header check. A manually entered serial must
            ' therefore carry the serial header, or it is rejected as an invalid barcode.
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtLocation.Text)
        End If
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' Runs the check-in with whatever the fields hold now, and shows a message if either field
        ' is empty.
        CallCheckIn()
    End Sub
End Class
