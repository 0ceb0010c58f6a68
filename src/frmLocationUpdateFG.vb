' Moves a finished-goods serial number to a new location: the operator scans or types a serial and
' a location, picks an adjustment reason, and the update is posted. While the scanner is live,
' activating the form rebuilds the reader and arms one asynchronous read, and each notification
' hands its text to ProcessBC and rearms the read. ProcessBC routes the text by its two-character
' prefix and calls DoFunction once both boxes are filled. DoFunction validates the input, posts
' the update, and then ClearForm resets the inputs.
Imports System.Data.SqlClient

Public Class frmLocationUpdateFG
    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE Then
            ' Any earlier reader is terminated before a new one is made, so repeated activations
            ' leave only one reader open.
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New MC3100ScannerApp.API()
            isReaderInitiated = myScanSampleAPI.InitReader()
            myScanSampleAPI.isBackground = False

            myReadNotifyHandler = AddressOf myReader_ReadNotify
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)

            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Reads stop while another form is active, and Form_Activated builds a fresh reader when
        ' this form returns.
        If frmMainMenu.SCANNERLIVE Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Not frmMainMenu.SCANNERLIVE Then Exit Sub

        Dim myReaderData As Symbol.Barcode.ReaderData
        ' Notifications can arrive off the UI thread, so the same handler is re-invoked on the UI
        ' thread, where the Else branch may touch controls.
        If Me.InvokeRequired Then
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
        Else
            ' Get the data from the reader
            myReaderData = myScanSampleAPI.Reader.GetNextReaderData
            Dim result As Symbol.Results = myReaderData.Result
            ' Check the result of the operation
            If (result = Symbol.Results.SUCCESS) Then
                ' Display the data obtained
                ProcessBC(myReaderData.Text)
            ElseIf (result <> Symbol.Results.E_SCN_READNOTCOMPLETE) Then
                ' Error, show the result
                MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString(), "BC Error")
            End If
            ' NOTE: After read has occured and data is gotten Data must restart the read.
            ' Start the asynchronous read. Only 1 thread could be waiting for notification.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        LoadReasons()
        txtSN.Focus()
    End Sub

    Private Sub ClearForm()
        txtSN.Text = ""
        ' With Retain Location checked only the serial is cleared, so a run of serials can go into
        ' the same location with the same reason.
        If Not chkRetainLocation.Checked Then
            cmbReason.SelectedIndex = -1
            txtLocation.Text = ""
        End If

        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Text of two characters or fewer is rejected. For example, FG_HEADER followed by 12345
        ' puts 12345, passed through GetValue, into txtSN, while text with no known prefix goes
        ' into txtSN whole.
        If Len(BC) > 2 Then
            If Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.FG_HEADER Then
                txtSN.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                txtSN.Text = GetValue(txtSN.Text)

                ' The update fires automatically only when both boxes hold text, and DoFunction
                ' still demands a reason.
                If txtLocation.Text <> "" And txtSN.Text <> "" Then DoFunction()
            ElseIf Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                txtLocation.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtSN.Text <> "" Then DoFunction()
            Else
                txtSN.Text = BC
                If txtLocation.Text <> "" And txtSN.Text <> "" Then DoFunction()
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub LoadReasons()
        Dim myCmd As New SqlCommand
        Dim myConn As New SqlConnection

        Try
            Cursor.Current = Cursors.WaitCursor

            cmbReason.Items.Clear()

            myConn.ConnectionString = frmMainMenu.ConnectionString
            myConn.Open()

            myCmd.Connection = myConn
            myCmd.CommandText = "SELECT ID,Name FROM AdjustmentReason ORDER BY Name"

            Dim myReader As SqlDataReader = myCmd.ExecuteReader()
            Do While myReader.Read()
                ' Each item keeps its ID alongside the displayed Name, and DoFunction reads that
                ' ID from the selected item.
                cmbReason.Items.Add(New ListItem(CStr(myReader("ID")), CStr(myReader("Name"))))
            Loop
            myReader.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            Cursor.Current = Cursors.Default
            ' Closing in Finally releases the connection even when the query throws.
            myConn.Close()
        End Try
    End Sub

    Private Sub DoFunction()
        If txtSN.Text <> "" And txtLocation.Text <> "" And cmbReason.SelectedIndex >= 0 Then
            ' The location must also pass ValidLocation for "FG" before UpdateLocationFG runs.
            If ValidLocation(txtLocation.Text, "FG") Then
                Dim Results As String = UpdateLocationFG(txtSN.Text, txtLocation.Text, CLng(GetValue(CType(cmbReason.SelectedItem, ListItem).ID)))

                ' A non-empty result from UpdateLocationFG carries the failure reason, and the
                ' form is cleared whether or not the update succeeded.
                If Results <> "" Then
                    MessageBox.Show("Unable to Update Location. Reason: " & Results, "Error")
                End If

                ClearForm()
            Else
                MessageBox.Show("Invalid Location.", "Invalide Location")
            End If
        Else
            MessageBox.Show("You must enter a Reason, SN, and Location.", "Invalid Info")
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Pressing Enter treats the typed serial as a scan, so a prefixed serial is stripped the
        ' same way.
        If e.KeyChar = ChrW(Keys.Enter) Then ProcessBC(txtSN.Text)
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        ' The location header is added so that ProcessBC routes typed text into the location box,
        ' just as it does for a scanned location label.
        If e.KeyChar = ChrW(Keys.Enter) Then ProcessBC(WithHeader(frmMainMenu.LOCATION_HEADER, txtLocation.Text))
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        DoFunction()
    End Sub
End Class
