' Counts a finished-goods piece into a location from scanned or typed serial and location values.
' Activating the form starts a scanner read and deactivating it stops the read. Each barcode
' passes through ProcessBC, which fills either the serial or the location box. Once both boxes are
' filled, DoFunction checks the location, calls CountFG and shows any error text it returns.
Imports System.Data.SqlClient

Public Class frmCountFG

    'Scanner Stuff
    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE = True Then
            ' Any earlier reader is terminated before a new one is made, so repeated activations
            ' do not leave an older reader attached.
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            'Scanner Stuff
            myScanSampleAPI = New MC3100ScannerApp.API
            isReaderInitiated = myScanSampleAPI.InitReader
            myScanSampleAPI.isBackground = False
            myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            ' Each read is armed for one result, and myReader_ReadNotify arms it again after
            ' handling that result.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE = True Then
            ' This relies on Form_Activated having already created myScanSampleAPI while
            ' SCANNERLIVE was set.
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            ' The notification can arrive off the UI thread, so it is re-raised through Invoke on
            ' the UI thread and this call returns, leaving the UI-thread call to read the data and
            ' restart the read.
            If Me.InvokeRequired Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
                Return
            End If
            Dim NewData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData
            Select Case NewData.Result
                Case Symbol.Results.SUCCESS
                    ProcessBC(NewData.Text)
                ' A code-lost result is dropped without a message, but the read is still restarted
                ' below.
                Case Symbol.Results.E_READER_MULTI_GOODREAD_CODELOST
                Case Else
                    MessageBox.Show("Error with BC Read: " & NewData.Result.ToString, "BC Error")
            End Select
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ClearForm()

        txtSN.Focus()

    End Sub

    Private Sub ClearForm()
        txtSN.Text = ""
        ' When Retain Location is checked, the location survives the clear, so several serials can
        ' be counted into one location in a row.
        If Me.chkRetainLocation.Checked = False Then
            txtLocation.Text = ""
        End If
        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Codes of two characters or fewer are rejected. A five-character code whose first two
        ' characters equal FG_HEADER leaves its last three characters, which GetValue then
        ' processes.
        If Len(BC) > 2 Then
            If Microsoft.VisualBasic.Strings.Left(BC, 2) = frmMainMenu.FG_HEADER Then
                txtSN.Text = Microsoft.VisualBasic.Strings.Right(BC, Len(BC) - 2)
                txtSN.Text = GetValue(txtSN.Text)
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    DoFunction()
                End If
            ElseIf Microsoft.VisualBasic.Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                txtLocation.Text = Microsoft.VisualBasic.Strings.Right(BC, Len(BC) - 2)
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    DoFunction()
                End If
            Else
                txtSN.Text = BC
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    DoFunction()
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub DoFunction()

        If txtSN.Text <> "" And txtLocation.Text <> "" Then
            If ValidLocation(txtLocation.Text, "FG") = True Then
                Dim ReturnString As String = CountFG(txtSN.Text, txtLocation.Text)
                If ReturnString <> "" Then
                    MessageBox.Show("Unable to Count Piece. Reason: " & ReturnString, "Error")
                End If
                ' The form is cleared whether or not the count succeeded, but it is kept after an
                ' invalid location so the user can correct it.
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

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' A typed serial goes through the same header check as a scan, so text starting with
        ' FG_HEADER is stripped first.
        If e.KeyChar = Chr(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The location header is added so ProcessBC routes the typed text into the location
            ' branch, where the header is removed again.
            ProcessBC(WithHeader(frmMainMenu.LOCATION_HEADER, txtLocation.Text))
        End If
    End Sub

    Private Sub btnCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCount.Click
        DoFunction()
    End Sub
End Class
