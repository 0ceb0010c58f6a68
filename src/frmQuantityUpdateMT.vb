' Lets a user look up a master ticket by scanned or typed serial, view its part and current
' quantity, pick an adjustment reason and submit a new quantity. A scan or Enter in txtSN goes
' through ProcessBC to LoadSNData, which fills the part and quantity fields. Enter in txtNewQty or
' the Update button goes through DoFunction to UpdateQuantityMT, then the form is cleared. When
' SCANNERLIVE is set, activation builds a fresh reader and arms one read, deactivation detaches
' and stops it, and each read result re-arms the next read.
Imports System.Data.SqlClient
Imports SelriRa.MC3100ScannerApp
Imports Symbol.Barcode

Public Class frmQuantityUpdateMT

    ''' <summary>
    ''' Stays Nothing until the form is first activated with SCANNERLIVE set, and is replaced on
    ''' every later activation.
    ''' </summary>
    Private myScanSampleAPI As API = Nothing
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE Then
            ' Releases the reader from an earlier activation before a new one is initialized.
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New API
            isReaderInitiated = myScanSampleAPI.InitReader()
            myScanSampleAPI.isBackground = False
            myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            ' Arms a single read; myReader_ReadNotify starts the next one after handling each
            ' result.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE Then
            ' Assumes Form_Activated has already created the API under the same SCANNERLIVE
            ' condition.
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            Dim MyData As ReaderData
            ' Notifications can arrive off the UI thread, so the handler re-runs itself through
            ' the stored delegate on the UI thread, and only the Else branch touches controls.
            If Me.InvokeRequired Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                MyData = myScanSampleAPI.Reader.GetNextReaderData
                Select Case (MyData.Result)
                    Case Symbol.Results.SUCCESS
                        ProcessBC(MyData.Text)
                    ' This result code is ignored silently, and the next read is still started.
                    Case CType(&HA000001D, Symbol.Results)
                        'Do nothing
                    Case Else
                        MessageBox.Show("Error with BC Read: " & MyData.Result.ToString, "BC Error")
                End Select
                ' Start the next read 
                myScanSampleAPI.StartRead(False)
            End If
        End If
    End Sub

    Private Sub From_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reasons are loaded once per load; later lookups only refill the ticket fields.
        ClearForm()
        LoadReasons()
        txtSN.Focus()
    End Sub

    Private Sub ClearForm()
        txtSN.Text = ""
        txtPartID.Text = ""
        txtMasterTicketQty.Text = ""
        txtNewQty.Text = ""
        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        Dim Ticket As String = ""
        ' Input of two characters or fewer is rejected without a lookup.
        If Len(BC) > 2 Then
            If Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.MT_HEADER Then
                Ticket = Microsoft.VisualBasic.Right(BC, Len(BC) - 2) 'Bypass header
'Remove leading zeros.  If the user entered 1003, they could also be entering a ticket with a leading zero that was scanned
                While Mid(Ticket, 1, 1) = "0"
                    Ticket = Mid(Ticket, 2, Ticket.Length - 1)
                End While
                txtSN.Text = Ticket
                LoadSNData(txtSN.Text)
            Else
                ' Input without the header is looked up exactly as entered.
                txtSN.Text = BC 'Keying in from inside the room or manual entry, this will be the actual ticket number w/o leading 0s, not bc numbers
                LoadSNData(txtSN.Text)
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub LoadReasons()
        Dim CMD As New SqlCommand
        Dim CON As New SqlConnection
        Dim RS As SqlDataReader

        Try
            Cursor.Current = Cursors.WaitCursor

            ' Clearing first keeps a repeated load from duplicating entries.
            cmbReason.Items.Clear()

            CON.ConnectionString = frmMainMenu.ConnectionString
            CON.Open()
            CMD.Connection = CON

            CMD.CommandText = "SELECT ID,Name FROM AdjustmentReason ORDER BY Name"
            RS = CMD.ExecuteReader

            While RS.Read
                ' Each item keeps the reason ID that DoFunction later sends with the update.
                cmbReason.Items.Add(New ListItem(CStr(RS("ID")), CStr(RS("Name"))))
            End While

            RS.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
            ' The connection is closed whether or not the query failed, so any reasons already
            ' added stay in the list.
            CON.Close()
        End Try
    End Sub

    Private Sub LoadSNData(ByVal SN As String)
        Dim CMD As New SqlCommand
        Dim CON As New SqlConnection
        Dim RS As SqlDataReader
        Dim SQL As String = ""
        Dim PartID As String = ""

        Dim MasterTicketQty As String = ""
        Try
            CON.ConnectionString = frmMainMenu.ConnectionString
            CON.Open()
            CMD.Connection = CON

            ' One parameter matches either the ID as text or the ALU column, and only the first
            ' returned row is used.
            SQL = "SELECT ID,PartID,Qty FROM PartSNMasterTicket WHERE CAST(ID AS VARCHAR)=@ID OR ALU=@ID"

            CMD.CommandText = SQL
            CMD.Parameters.Add(New SqlParameter("@ID", SqlDbType.VarChar)).Value = SN
            RS = CMD.ExecuteReader
            If RS.Read Then
                ' The serial box is overwritten with the record's ID, so an ALU match still sends
                ' the ticket ID to the update.
                txtSN.Text = CStr(RS("ID"))
                PartID = CStr(RS("PartID"))
                MasterTicketQty = CStr(RS("qty"))
            End If
            RS.Close()

            ' An empty PartID covers both no matching row and a row with an empty part, and both
            ' clear the fields.
            If PartID <> "" Then
                txtPartID.Text = PartID
                txtMasterTicketQty.Text = MasterTicketQty
                txtNewQty.Text = ""
            Else
                txtPartID.Text = ""
                txtMasterTicketQty.Text = ""
                txtNewQty.Text = ""
                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            End If

        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.ToString, "Error")
        Finally
            CON.Close()
        End Try
    End Sub


    Private Sub DoFunction()
        ' A filled master quantity shows that a lookup succeeded, since LoadSNData clears it on
        ' failure.
        If txtSN.Text <> "" And txtPartID.Text <> "" And txtMasterTicketQty.Text <> "" And txtNewQty.Text <> "" And cmbReason.SelectedIndex >= 0 Then
            ' A non-empty return string is treated as the failure reason.
            Dim Result As String = UpdateQuantityMT(txtSN.Text, txtPartID.Text, txtMasterTicketQty.Text, txtNewQty.Text, CLng(GetValue(CType(cmbReason.SelectedItem, ListItem).ID)))
            If Result <> "" Then
                MessageBox.Show("Unable to Check Out Master Ticket. Reason: " & Result, "Error")
            End If
            ' The form is cleared after every attempt, successful or not.
            ClearForm()
        Else
            MessageBox.Show("You must enter a Reason, SN, and New Qty.", "Invalid Info")
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Hiding keeps the instance alive, and the resulting Deactivate stops the scanner.
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Enter in the serial box takes the same path as a scan.
        If e.KeyChar = ChrW(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtCheckOutQty_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewQty.KeyPress
        If e.KeyChar = ChrW(13) Then
            DoFunction()
        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        DoFunction()
    End Sub
End Class
