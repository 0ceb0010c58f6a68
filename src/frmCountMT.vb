''' <summary>
''' Form for counting master tickets. A scan or an Enter key in a text box goes to ProcessBC, which
''' sorts the code by its two-character header or first character into the serial or location box;
''' for a serial, it looks up the ticket to prefill or blank the quantity. The Count button or Enter
''' in the quantity box runs DoFunction, which checks the location, calls CountMT and clears the
''' form. While frmMainMenu.SCANNERLIVE is set, the reader is rebuilt on each activation and its
''' read notification is detached on deactivate, and each read handler starts the next read.
''' </summary>
Public Class frmCountMT

    Private myScanSampleAPI As SelriRa.MC3100ScannerApp.API = Nothing
    ''' <summary>
    ''' Kept so the read handler can re-invoke itself through Invoke on the form's thread.
    ''' </summary>
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE Then
            ' Terminates the reader from an earlier activation before a new one replaces it.
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New SelriRa.MC3100ScannerApp.API

            isReaderInitiated = myScanSampleAPI.InitReader

            'Sets the scanning mode
            myScanSampleAPI.isBackground = False
            'Declare the event handler for read events
            myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
            'Attach the ReadNotify
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            'Start new operation
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE Then
            ' Relies on Activated having run first, since myScanSampleAPI is only created there.
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    'click to read handler
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)

        If frmMainMenu.SCANNERLIVE Then
            If InvokeRequired Then
                ' Re-enters this same handler on the form's thread through the stored delegate, so
                ' the controls below are only touched on that thread.
                Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                'Get reader data
                Dim myReaderData As Symbol.Barcode.ReaderData
                myReaderData = myScanSampleAPI.Reader.GetNextReaderData
                'Check for any error/warning
                Select Case myReaderData.Result
                    'No error/warning
                    Case Symbol.Results.SUCCESS
                        '
                        ProcessBC(myReaderData.Text)

                        '
                        'Read was cancelled
                    Case Symbol.Results.CANCELED
                        'Other error/warning
                    Case Else
                        ' Cancelled reads fall through silently; any other result is reported, and
                        ' scanning still continues.
                        MessageBox.Show("Error with BC Read: " + myReaderData.Result.ToString, "BC Error")
                End Select

                ' Each read must be requested again, so the next read starts after every result:
                ' success, cancel or error.
                myScanSampleAPI.StartRead(False)

            End If
        End If
    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call ClearForm()
        txtSN.Focus()
    End Sub

    Private Sub ClearForm()

        txtSN.Text = ""
        txtMasterTicketQty.Text = ""
        ' With the box checked, the location carries over so several tickets can be counted into
        ' one location.
        If Not chkRetainLocation.Checked Then
            txtLocation.Text = ""
        End If
        txtSN.Focus()

    End Sub


    ''' <summary>
    ''' Matches Sn against either the ticket ID cast to text or its ALU, reading only the first row.
    ''' Qty is the ticket quantity for fabric categories and 0 otherwise, and a missing category
    ''' counts as not fabric.
    ''' </summary>
    Private Sub LoadSNData(ByVal Sn As String)

        Dim conn As New SqlClient.SqlConnection
        Dim cmd As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim SQL As String = ""
        Dim PartID As String = ""
        Dim IsFabric As Boolean = False
        Dim Qty As String = ""

        Try

            conn.ConnectionString = frmMainMenu.ConnectionString
            conn.Open()
            cmd.Connection = conn

            SQL = "SELECT PartID,CASE WHEN PartCategory.Fabric=1 THEN PartSNMasterTicket.Qty ELSE 0 END AS Qty,ISNULL(PartCategory.Fabric,0) AS IsFabric FROM PartSNMasterTicket LEFT JOIN Part ON PartSNMasterTicket.PartID=Part.ID LEFT JOIN PartCategory ON Part.CategoryID=PartCategory.ID WHERE CAST(PartSNMasterTicket.ID AS VARCHAR)=@ID OR PartSNMasterTicket.ALU=@ID"

            cmd.CommandText = SQL
            cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.VarChar)).Value = Sn

            dr = cmd.ExecuteReader()

            If dr.Read() Then

                IsFabric = dr("IsFabric")
                PartID = dr("PartID")
                Qty = dr("qty")

            End If

            dr.Close()

            ' Fabric ticket: the stored quantity is prefilled. Non-fabric: the box is blanked for
            ' manual entry. No match: the serial is cleared, so the caller's focus checks see it
            ' as empty.
            If PartID <> "" And IsFabric Then
                txtMasterTicketQty.Text = Qty
            Else
                If PartID <> "" And Not (IsFabric) Then
                    txtMasterTicketQty.Text = ""
                Else
                    txtSN.Text = ""
                End If

            End If

        Catch ex As SqlClient.SqlException
            ' Only SQL errors are caught; the Finally closes the connection on every path.
            MessageBox.Show(ex.ToString, "Error")
        Finally
            conn.Close()
        End Try

    End Sub


    Private Sub ProcessBC(ByVal BC As String)

        Dim Ticket As String = ""

        ' Codes of two characters or fewer are rejected, since the header checks need text after a
        ' two-character header.
        If Len(BC) > 2 Then
            '
            If Strings.Left(BC, 2) = frmMainMenu.MT_HEADER Then
                '
                Ticket = Strings.Right(BC, Len(BC) - 2)
                '
                'Take off zeros from left
                Do While Mid(Ticket, 1, 1) = "0"
                    ' Strips leading zeros one at a time, e.g. "00045" becomes "0045", "045" and
                    ' then "45"; an all-zero body ends as an empty string.
                    Ticket = Mid(Ticket, 2, Ticket.Length - 1)
                Loop
                '
                txtSN.Text = Ticket
                LoadSNData(txtSN.Text)
                '
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    ' Focus moves to quantity only when both serial and location are filled;
                    ' LoadSNData may have just cleared the serial.
                    txtMasterTicketQty.Focus()
                End If
                '
            ElseIf Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                '
                txtLocation.Text = Strings.Right(BC, Len(BC) - 2)
                '
                If txtLocation.Text <> "" And txtSN.Text <> "" Then
                    txtMasterTicketQty.Focus()
                End If
                '
            Else
                '
                If Char.IsLetter(Strings.Left(BC, 1)) Then
                    '
                    If Strings.Left(BC, 1) = "B" Then
                        '
                        txtSN.Text = BC
                        ' Codes without a header that start with "B" are looked up as serials.
                        LoadSNData(txtSN.Text)
                        '
                        If txtLocation.Text <> "" And txtSN.Text <> "" Then
                            txtMasterTicketQty.Focus()
                        End If
                        '
                    Else
                        ' Any other leading letter is taken as a location code.
                        txtLocation.Text = BC
                        '
                        If txtLocation.Text <> "" And txtSN.Text <> "" Then
                            txtMasterTicketQty.Focus()
                        End If
                        '
                    End If
                    '
                Else
                    '
                    txtSN.Text = BC
                    ' Codes that do not start with a letter, such as plain numeric IDs, are looked
                    ' up as serials.
                    LoadSNData(txtSN.Text)
                    '
                    If txtLocation.Text <> "" And txtSN.Text <> "" Then
                        txtMasterTicketQty.Focus()
                    End If
                    '
                End If

            End If

        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If


    End Sub

    Private Sub DoFunction()

        If txtSN.Text <> "" And txtLocation.Text <> "" And txtMasterTicketQty.Text <> "" Then

            '
            If ValidLocation(txtLocation.Text, "MT") Then
                ' An empty result means the count succeeded; otherwise the text gives the reason.
                ' The form is cleared in both cases.
                Dim Result As String = CountMT(txtSN.Text, txtLocation.Text, GetValue(txtMasterTicketQty.Text))
                If Result <> "" Then
                    MessageBox.Show("Unable to Count Piece. Reason: " & Result, "Error")
                End If

                Call ClearForm()
            Else
                MessageBox.Show("Invalid Location.", "Invalide Location")
            End If
            '
        Else
            MessageBox.Show("You must enter a SN and Location.", "Invalid Info")
        End If


    End Sub


    '----- FORM EVENTS HERE -----

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Hides rather than closes, so this form instance stays alive; Deactivate still detaches
        ' the reader.
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ' Typed text goes through the same rules as a scan, so a manual entry is sorted by its
            ' header or first character too.
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ' A typed location that starts with a digit is sorted into the serial box, just as a
            ' scan would be.
            ProcessBC(txtLocation.Text)
        End If
    End Sub

    Private Sub btnCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCount.Click
        DoFunction()
    End Sub

    Private Sub txtMasterTicketQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMasterTicketQty.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ' Enter in the quantity box submits the count, the same as the Count button.
            DoFunction()
        End If
    End Sub

End Class
