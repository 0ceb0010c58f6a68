' Checks master tickets in to an upholstery workstation from a handheld scanner or keyboard entry.
' While the form is active the scanner runs one read at a time, and each successful read goes
' through ProcessBC to LoadSNData. LoadSNData looks the ticket up and fills the part and quantity
' boxes. DoFunction then passes the ticket, quantities and chosen workstation to MainMod.CheckInMT
' and clears the form. The workstation list is loaded once, when the form loads.
Imports SelriRa.MC3100ScannerApp
Imports System.Data.SqlClient
Public Class frmCheckInMT
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Scanner wrapper owned by this form; Form_Activated replaces it each time the form is
    ''' activated.
    ''' </summary>
    Dim myScanSampleAPI As API = Nothing
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    ''' <summary>
    ''' Holds the InitReader result from the latest activation.
    ''' </summary>
    Dim isReaderInitiated As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' Any earlier reader is terminated before a new one is made, so reactivating the form does not
    ''' leave two readers open; a single read is then started and waits for one scan.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmMainMenu.SCANNERLIVE Then
            If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
            myScanSampleAPI = New API()
            isReaderInitiated = myScanSampleAPI.InitReader()
            myScanSampleAPI.isBackground = False
            myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
            myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    ''' <summary>
    ''' Stopping the read cancels the pending scan, and that scan then arrives in
    ''' myReader_ReadNotify as CANCELED.
    ''' </summary>
    Private Sub Form_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If frmMainMenu.SCANNERLIVE Then
            myScanSampleAPI.DetachReadNotify()
            myScanSampleAPI.StopRead()
        End If
    End Sub

    ''' <summary>
    ''' Every read result, including a cancel, ends with StartRead, which arms the next single read.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If frmMainMenu.SCANNERLIVE Then
            ' Invoke re-enters this same handler on the UI thread; Exit Sub stops the background
            ' call from processing the data a second time.
            If Me.InvokeRequired Then
                Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
                Exit Sub
            End If

            Dim myReaderData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData
            Select Case myReaderData.Result
                Case Symbol.Results.SUCCESS
                    ProcessBC(myReaderData.Text)
                Case Symbol.Results.CANCELED
                ' error reading will be thrown when stopRead is called - however this should not display an error message as it
                ' is handled in the form.deactivate 
                Case Else
                    System.Windows.Forms.MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString, "BC Error")
            End Select
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        LoadWorkstations()
        txtSN.Focus()
    End Sub

    ''' <summary>
    ''' The workstation choice survives a clear only when chkRetainWorkstation is ticked, so several
    ''' tickets can be checked in to one station.
    ''' </summary>
    Private Sub ClearForm()
        txtSN.Text = ""
        txtPartID.Text = ""
        txtMasterTicketQty.Text = ""
        txtCheckInQty.Text = ""
        If chkRetainWorkstation.Checked = False Then
            cmbWorkstation.SelectedIndex = -1
        End If
        txtSN.Focus()
    End Sub

    ''' <summary>
    ''' A barcode that starts with the master-ticket header loses the header and its leading zeros,
    ''' so header followed by "000123" looks up "123". Any other barcode longer than two characters
    ''' is looked up unchanged.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        Dim Header As String
        Dim Ticket As String
        If Len(BC) > 2 Then

            Header = Strings.Left(BC, 2)
            If Header = frmMainMenu.MT_HEADER Then
                Ticket = Strings.Right(BC, Len(BC) - 2)

                ' Strips zeros one at a time, e.g. "0042" becomes "042" and then "42".
                Do While Mid(Ticket, 1, 1) = "0"
                    Ticket = Mid(Ticket, 2, Ticket.Length - 1)
                Loop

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

    ''' <summary>
    ''' Fills the combo with ListItem(ID, Name) rows for the current location, sorted by name.
    ''' DoFunction later reads the ID and Name back from the selected item.
    ''' </summary>
    Private Sub LoadWorkstations()
        Dim MyCommand As New SqlCommand
        Dim myConnection As New SqlConnection
        Try
            Cursor.Current = Cursors.WaitCursor
            cmbWorkstation.Items.Clear()
            myConnection.ConnectionString = frmMainMenu.ConnectionString

            myConnection.Open()
            MyCommand.Connection = myConnection
            MyCommand.CommandText = "SELECT ID,Name FROM LinesUpholstery WHERE LocationID=@LocationID ORDER BY Name"
            MyCommand.Parameters.Add(New SqlParameter("@LocationID", SqlDbType.BigInt)).Value = MainMod.GetValue(frmMainMenu.LocationID)

            Dim myData As SqlDataReader
            myData = MyCommand.ExecuteReader()
            While myData.Read
                cmbWorkstation.Items.Add(New ListItem(CStr(myData.Item("ID")), CStr(myData.Item("Name"))))
            End While
            myData.Close()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            myConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only the first matching row is used, and it overwrites txtSN with the ticket's ID, so
    ''' scanning an ALU shows the ticket ID. A row whose PartID converts to an empty string is
    ''' handled as not found. Only SqlException is caught here.
    ''' </summary>
    Private Sub LoadSNData(ByVal SN As String)
        Dim myConnection As New SqlConnection
        Dim myCommand As New SqlCommand
        Dim myData As SqlDataReader
        Dim PartID As String = ""
        Dim strSQL As String = ""
        Dim Qty As String = ""
        Try

            myConnection.ConnectionString = frmMainMenu.ConnectionString

            myConnection.Open()
            myCommand.Connection = myConnection

            ' Casting ID to text lets the one string parameter match either the numeric ticket ID
            ' or the ALU column.
            strSQL = "SELECT ID,PartID,Qty FROM PartSNMasterTicket WHERE CAST(ID AS VARCHAR)=@ID OR ALU=@ID"
            myCommand.CommandText = strSQL
            myCommand.Parameters.Add(New SqlParameter("@ID", SqlDbType.VarChar)).Value = SN
            myData = myCommand.ExecuteReader

            If myData.Read Then
                txtSN.Text = CStr(myData.Item("ID"))
                PartID = CStr(myData.Item("PartID"))
                Qty = CStr(myData.Item("qty"))
            End If
            myData.Close()

            If PartID <> "" Then
                txtPartID.Text = PartID
                txtMasterTicketQty.Text = Qty
                txtCheckInQty.Text = ""
            Else
                txtPartID.Text = ""
                txtMasterTicketQty.Text = ""
                txtCheckInQty.Text = ""
                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            End If
        Catch SQLexc As SqlException
            MessageBox.Show(SQLexc.ToString, "Error")
        Finally
            myConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' All four text boxes and a workstation must be filled. Once the check-in is attempted the
    ''' form is cleared, whether it worked or not.
    ''' </summary>
    Private Sub DoFunction()
        If (txtSN.Text <> "" And txtPartID.Text <> "" And txtMasterTicketQty.Text <> "" And txtCheckInQty.Text <> "" And cmbWorkstation.SelectedIndex >= 0) = False Then
            MessageBox.Show("You must enter a Workstation, SN, and Check Out Qty.", "Invalid Info")
        Else
            Dim response As String = MainMod.CheckInMT(txtSN.Text, txtPartID.Text, txtMasterTicketQty.Text, txtCheckInQty.Text, CLng(MainMod.GetValue(CType(cmbWorkstation.SelectedItem, ListItem).ID)), CType(cmbWorkstation.SelectedItem, ListItem).Name)
            ' MainMod.CheckInMT returns an empty string on success and a reason otherwise.
            If response <> "" Then
                MessageBox.Show("Unable to Check In Master Ticket. Reason: " & response, "Error")
            End If
            ClearForm()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Enter in the SN box runs the same path as a scan, so tickets can be typed.
    ''' </summary>
    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = ChrW(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the quantity box submits, which matches the Check In button.
    ''' </summary>
    Private Sub txtCheckInQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCheckInQty.KeyPress
        If e.KeyChar = ChrW(13) Then
            DoFunction()
        End If
    End Sub

    Private Sub btnCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        DoFunction()
    End Sub
End Class
