''' <summary>
''' Checks a part in at a location using barcode scans or typed entries. Each time the form is
''' activated, any earlier reader is terminated and a new one is created, given the read handler and
''' started; deactivation detaches the handler and stops reading. Scans and Enter keypresses both go
''' through ProcessBC. ProcessBC strips a two-character prefix to fill either the part or the
''' location box, and calls CallCheckIn once both are set. CallCheckIn validates the location, calls
''' CheckInBC, reports any returned reason and clears the form.
''' </summary>
Public Class frmCheckIn

    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False


    Private Sub frmCheckIn_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Terminating any earlier reader first means each activation starts from a fresh instance.
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        myScanSampleAPI = New MC3100ScannerApp.API
        isReaderInitiated = myScanSampleAPI.InitReader
        myScanSampleAPI.isBackground = False
        myReadNotifyHandler = AddressOf myReader_ReadNotify
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        ' StartRead(False) arms one read; myReader_ReadNotify rearms it after every result.
        myScanSampleAPI.StartRead(False)
    End Sub
    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End Sub


    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub


    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        Dim BC As String
        Dim rData As Symbol.Barcode.ReaderData

        ' Reader notifications may arrive off the UI thread, so the same handler is re-invoked on
        ' the form's thread before any control is touched.
        If Me.InvokeRequired = True Then
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
        Else
            rData = myScanSampleAPI.Reader.GetNextReaderData
            Select Case rData.Result
                Case Symbol.Results.SUCCESS
                    BC = rData.Text
                    ProcessBC(BC)
                ' This result code is ignored without a message; every other non-success result is
                ' shown to the user.
                Case CType(&HA000001D, Symbol.Results)
                Case Else
                    MessageBox.Show("Error with BC Read: " + rData.Result.ToString(), "BC Error")
            End Select
            ' Restarting after every outcome, errors included, keeps scanning alive; without it
            ' only one scan per activation would be handled.
            myScanSampleAPI.StartRead(False)
        End If

    End Sub

    Private Sub ClearForm()
        txtPartNumber.Text = ""
        ' With the box checked the location stays, so a run of part scans reuses it.
        If chkRetainLocation.Checked = False Then
            txtLocation.Text = ""
        End If
        txtPartNumber.Focus()
    End Sub
    Private Sub ProcessBC(ByVal BC As String)
        ' A value needs its two-character header plus at least one character; a ten-character part
        ' scan, for example, yields its last eight characters.
        If Len(BC) > 2 Then
            If Strings.Left(BC, 2) = frmMainMenu.SN_HEADER Then
                txtPartNumber.Text = Strings.Right(BC, Len(BC) - 2)
                ' A part scan checks in at once if a location is already present.
                If txtLocation.Text <> "" Then
                    CallCheckIn()
                End If
            ElseIf Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                txtLocation.Text = Strings.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtPartNumber.Text <> "" Then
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
        If txtPartNumber.Text <> "" And txtLocation.Text <> "" Then
            If ValidLocation(txtLocation.Text, "FG") Then
                Dim ReturnVal As String

                ReturnVal = CheckInBC(txtPartNumber.Text, txtLocation.Text)

                ' An empty return from CheckInBC means success.
                If ReturnVal <> "" Then
                    MessageBox.Show("Unable to Check In Part. Reason: " & ReturnVal, "Error")
                End If
                ClearForm()
            Else
                MessageBox.Show("Invalid Location.", "Invalide Location")
            End If
        Else
            MessageBox.Show("You must enter a Location and Part Number.", "Invalid Info")
        End If

    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        CallCheckIn()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub
    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress
        ' Typed text goes through the same prefix parsing, so it must carry the same header as a
        ' scan.
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtPartNumber.Text)
        End If
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtLocation.Text)
        End If
    End Sub
End Class
