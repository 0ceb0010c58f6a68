' Checks out a master ticket to an upholstery workstation from a handheld scanner or the keyboard.
' When the form activates it creates a fresh scanner reader and arms one read. Each read
' notification is moved onto the UI thread, handled, and then re-armed. A scanned or typed code
' goes through ProcessBC, then LoadSNData, which fills in the part and quantities. DoFunction then
' checks the fields, calls CheckOutMT and clears the form, relying on frmMainMenu for the scanner
' flag, connection string and location.
Imports System.Data.SqlClient

Public Class frmCheckOutMT

    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    ''' <summary>
    ''' Any reader left from an earlier activation is terminated before a new one is created, so the
    ''' form holds only one reader. StartRead(False) arms a single read whose completion raises
    ''' myReader_ReadNotify.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE Then
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New MC3100ScannerApp.API()
            isReaderInitiated = myScanSampleAPI.InitReader()
            myScanSampleAPI.isBackground = False

            myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    ''' <summary>
    ''' The reader object is kept while the form is inactive and is replaced on the next activation.
    ''' </summary>
    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            ' The notification can arrive off the UI thread. Invoke re-enters this same handler
            ' through the stored delegate, so controls are touched only in the Else branch.
            If (Me.InvokeRequired) Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
            Else
                Dim myReaderData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData()
                Select Case myReaderData.Result
                    Case Symbol.Results.SUCCESS


                        ProcessBC(myReaderData.Text)


                    ' A timeout is not reported; control still reaches the re-arm below.
                    Case Symbol.Results.E_SCN_READTIMEOUT
                        'Do Nothing

                    Case Else
                        MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString(), "BC Error")

                End Select
                ' Each read is single-shot, so it must be re-armed after every result, including
                ' errors, or scanning stops until the next activation.
                myScanSampleAPI.StartRead(False)
            End If
        End If
    End Sub

    Private Sub From_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ClearForm()
        LoadWorkstations()
        txtSN.Focus()
    End Sub

    Private Sub ClearForm()
        txtSN.Text = ""
        txtPartID.Text = ""
        txtMasterTicketQty.Text = ""
        txtCheckOutQty.Text = ""
        ' With the checkbox ticked, the workstation stays selected across tickets.
        If Not chkRetainWorkstation.Checked Then
            cmbWorkstation.SelectedIndex = -1
        End If
        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Codes of two characters or fewer are rejected before the two-character prefix test.
        If Len(BC) > 2 Then

            ' The header is cut off and leading zeros are stripped: the header followed by 00123
            ' gives 123, and the header followed by 000 gives an empty ticket.
            If Microsoft.VisualBasic.Left(BC, 2) = frmMainMenu.MT_HEADER Then
                Dim Ticket As String = Microsoft.VisualBasic.Right(BC, Len(BC) - 2)
                While Mid(Ticket, 1, 1) = "0"
                    Ticket = Mid(Ticket, 2, Ticket.Length - 1)
                End While
                txtSN.Text = Ticket
                LoadSNData(txtSN.Text)
            Else
                txtSN.Text = BC
                LoadSNData(txtSN.Text)
            End If


        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub LoadWorkstations()
        Dim myCMD As New SqlCommand
        Dim myConnection As New SqlConnection

        Try
            Cursor.Current = Cursors.WaitCursor

            cmbWorkstation.Items.Clear()

            myConnection.ConnectionString = frmMainMenu.ConnectionString
            myConnection.Open()
            myCMD.Connection = myConnection
            myCMD.CommandText = "SELECT ID,Name FROM LinesUpholstery WHERE LocationID=@LocationID ORDER BY Name"
            myCMD.Parameters.Add(New SqlParameter("@LocationID", SqlDbType.BigInt)).Value = GetValue(frmMainMenu.LocationID)
            Dim reader As SqlDataReader = myCMD.ExecuteReader()

            While reader.Read()
                cmbWorkstation.Items.Add(New ListItem(CStr(reader.Item("ID")), CStr(reader.Item("Name"))))
            End While

            reader.Close()

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            myConnection.Close()
        End Try
    End Sub

    Private Sub LoadSNData(ByVal SN As String)
        Dim myCMD As New SqlCommand
        Dim myConnection As New SqlConnection
        Dim myReader As SqlDataReader
        Dim SQL As String = ""
        Dim PartID As String = ""
        Dim Qty As String = ""

        Try
            myConnection.ConnectionString = frmMainMenu.ConnectionString
            myConnection.Open()
            myCMD.Connection = myConnection

            ' One parameter is matched both against the ID as text and against ALU. Only the first
            ' matching row is read.
            SQL = "SELECT ID,PartID,Qty FROM PartSNMasterTicket WHERE CAST(ID AS VARCHAR)=@ID OR ALU=@ID"
            myCMD.CommandText = SQL
            myCMD.Parameters.Add(New SqlParameter("@ID", SqlDbType.VarChar)).Value = SN

            myReader = myCMD.ExecuteReader()

            If myReader.Read Then
                ' The SN box is overwritten with the ticket's ID, so an ALU scan ends up showing
                ' the ID.
                txtSN.Text = CStr(myReader.Item("ID"))
                PartID = CStr(myReader.Item("PartID"))
                Qty = CStr(myReader.Item("qty"))
            End If
            myReader.Close()

            ' An empty PartID means no row matched.
            If PartID <> "" Then
                txtPartID.Text = PartID
                txtMasterTicketQty.Text = Qty
                ' The check-out quantity defaults to the whole ticket quantity, and the user may
                ' edit it before submitting.
                txtCheckOutQty.Text = Qty
            Else
                txtPartID.Text = ""
                txtMasterTicketQty.Text = ""
                txtCheckOutQty.Text = ""
                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            End If

        Catch ex As SqlException
            MessageBox.Show(ex.ToString(), "Error")
        Finally
            myConnection.Close()
        End Try
    End Sub

    Private Sub DoFunction()
        ' All four text fields must be filled and a workstation must be selected.
        If Not txtSN.Text = "" And Not txtPartID.Text = "" And Not txtMasterTicketQty.Text = "" And Not txtCheckOutQty.Text = "" And Not cmbWorkstation.SelectedIndex < 0 Then
            Dim result As String = CheckOutMT(txtSN.Text, txtPartID.Text, txtMasterTicketQty.Text, txtCheckOutQty.Text, CLng(GetValue(DirectCast(cmbWorkstation.SelectedItem, ListItem).ID)), DirectCast(cmbWorkstation.SelectedItem, ListItem).Name)
            ' An empty string from CheckOutMT counts as success. The form is cleared either way.
            If Not result = "" Then
                MessageBox.Show("Unable to Check Out Master Ticket. Reason: " & result, "Error")
            End If

            ClearForm()
        Else
            MessageBox.Show("You must enter a Workstation, SN, and Check Out Qty.", "Invalid Info")
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Hiding keeps this instance and its reader; the Deactivate handler stops reading.
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Pressing Enter in the SN box runs the same path as a scan.
        If e.KeyChar = ChrW(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub txtCheckOutQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCheckOutQty.KeyPress
        ' Pressing Enter in the quantity box submits the check-out.
        If e.KeyChar = ChrW(13) Then
            DoFunction()
        End If
    End Sub

    Private Sub btnCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        DoFunction()
    End Sub
End Class
