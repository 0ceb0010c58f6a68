''' <summary>
''' Lets a user check fabric out by filling in a serial number, a location and a schedule ID, either
''' by scanning barcodes or by typing and pressing Enter. Each activation builds a fresh scanner,
''' attaches the read handler and starts a read, and deactivation detaches and stops it. Every scan
''' or Enter goes to ProcessBC, which routes the value by its two-character header and calls
''' CallCheckIn once all three fields are filled.
''' </summary>
Public Class frmFabricCheckOut


#Region "Barcode Methods"
    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Shuts down any reader left from an earlier activation before a new one is made, so the
        ' form holds one reader at a time.
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        'Define Barcode Reader
        myScanSampleAPI = New MC3100ScannerApp.API
        'Initialize reader
        isReaderInitiated = myScanSampleAPI.InitReader()

        myScanSampleAPI.isBackground = False
        'Add Event for Reading
        myReadNotifyHandler = AddressOf myReader_ReadNotify
        ' The handler is kept in a field because myReader_ReadNotify reuses the same delegate to
        ' marshal itself onto the UI thread.
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        myScanSampleAPI.StartRead(False) 'Laser
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End Sub


    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ClearForm()

    End Sub

    'Event handler for reading notify. The driver will call this function when it 
    'receives a barcode.
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            ' Re-enters this same method on the UI thread, since the Else branch reads and writes
            ' the form's controls.
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
        Else
            'if isBackground is false, then barcodes are processed in the main GUI.
            'if isBackground is true, then barcodes are processed in a background
            'thread.  This is used for quickly enabling the scan hardware buttons
            'in the background to display a barcode on the screen over-top of another application.


            'GUI Thread
            Dim myData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData()
            Select Case myData.Result
                Case Symbol.Results.SUCCESS
                    ProcessBC(myData.Text)
                ' A read timeout is ignored silently, and only other failed results show a
                ' message.
                Case Symbol.Results.E_SCN_READTIMEOUT

                Case Else
                    MessageBox.Show("Error with BC Read: " & myData.Result.ToString, "BC Error")

            End Select
            ' A new read starts after every result, including timeouts and errors, so scanning
            ' keeps going.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub
#End Region


    Private Sub ClearForm()
        txtSN.Text = ""
        ' With the retain box checked, schedule and location stay filled so several serials can be
        ' checked out against them in a row.
        If chkRetainLocation.Checked = False Then
            txtSID.Text = ""
            txtLocation.Text = ""
        End If
        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Values of two characters or fewer are rejected because the first two are read as a
        ' header. For example, a 10-character scan starting with the SN header leaves an
        ' 8-character serial.
        If Len(BC) > 2 Then
            If Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.FABRIC_SN_HEADER Then
                txtSN.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtSID.Text <> "" Then
                    Call CallCheckIn()
                End If

            ElseIf Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                txtLocation.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtSN.Text <> "" And txtSID.Text <> "" Then
                    Call CallCheckIn()
                End If

            Else
                'Text was cleared before hitting here, thus there is no need to clear value 
                txtSID.Text = BC
                ' A value with no known header is stored whole, header characters included, as the
                ' schedule ID.
                If txtLocation.Text <> "" And txtSN.Text <> "" And txtSID.Text <> "" Then
                    Call CallCheckIn()
                End If

            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub CallCheckIn()
        If txtSN.Text <> "" And txtLocation.Text <> "" And txtSID.Text <> "" Then
            Dim LocCheck As Boolean = ValidLocation(txtLocation.Text, "Fabric")
            If LocCheck = True Then
                'Start Check Out process
                Dim Result As String = CheckOutFabric(txtSN.Text, txtLocation.Text, txtSID.Text)
                ' An empty result from CheckOutFabric means success, and any other text is shown
                ' as the reason for the failure.
                If Result <> "" Then
                    MessageBox.Show("Unable to Check Out Fabric. Reason: " & Result, "Error")
                End If

                ' The form is cleared after every attempt, whether or not it succeeded, while an
                ' invalid location leaves the fields as entered.
                Call ClearForm()
            Else
                MessageBox.Show("Invalid Location.", "Invalide Location")
            End If
        Else
            MessageBox.Show("You must enter a SN, Location and Schedule.", "Invalid Info")
        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            ' The text is passed as typed, so it counts as a serial only if it begins with the SN
            ' header. Otherwise ProcessBC stores it as the schedule ID.
            Call ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            ' Unlike the other two boxes, the location is passed through WithHeader with
            ' LOCATION_HEADER before it is routed.
            Call ProcessBC(WithHeader(frmMainMenu.LOCATION_HEADER, txtLocation.Text))
        End If
    End Sub
    Private Sub txtSID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSID.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Call ProcessBC(txtSID.Text)
        End If
    End Sub

    Private Sub txtSID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSID.TextChanged

    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' CallCheckIn checks all three fields again itself, because this button skips ProcessBC.
        Call CallCheckIn()
    End Sub
End Class
