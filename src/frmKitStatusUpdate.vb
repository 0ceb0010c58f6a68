Imports CoreLab.Oracle
Public Class frmKitStatusUpdate
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Barcode Scanner Code"
    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub
    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub
#End Region
    Private Sub ClearForm()
        'ClearForm() resets form so user can enter another Kit
        txtPartNumber.Text = ""
        cmbLocation.SelectedIndex = -1
        cmbLocationID.SelectedIndex = -1
        cmbStatus.SelectedIndex = -1
        cmbStatusID.SelectedIndex = -1
        txtPartNumber.Focus()  'Put focus is part number
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        'Hide form, reshowing Main Menu
        Me.Hide()
    End Sub
    Private Sub frmKitStatusUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        EnableScanner()
    End Sub
    ''' <summary>
    ''' This keeps the scanner off while another form is active, so scans are not handled here.
    ''' </summary>
    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        'When form is deactivated, disable scanner
        DisableScanner()
    End Sub
    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()  'Clear the form
        'Load the Drop-Down Boxes with proper items
        LoadLocations()
        LoadStatus()
    End Sub
    Private Sub LoadLocations()
        'LoadLocations() loads the location drop-down boxes with locations from database
        Dim cn As New OracleConnection
        Dim cm As New OracleCommand
        Dim dr As OracleDataReader
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            cm.CommandType = CommandType.Text
            cm.Connection = cn
            cm.CommandText = "SELECT LOC_ID,LOC_DESC FROM LOCS WHERE STATUS_UPDATE=1 ORDER BY LOC_DESC"
            dr = cm.ExecuteReader
            ' Both lists are filled in the same loop, so index i in cmbLocation and in
            ' cmbLocationID always refer to the same row. Later code reads IDs by the visible
            ' list's index and relies on this.
            While dr.Read  'Add all locations to drop-down boxes
                cmbLocation.Items.Add(dr("LOC_DESC"))
                cmbLocationID.Items.Add(dr("LOC_ID"))
            End While
            cn.Commit()
        Catch ex As OracleException
            MessageBox.Show(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub
    Private Sub LoadStatus()
        'LoadStatus() loads Status Drop-Down boxes with all defined status ID's & descriptions
        Dim cn As New OracleConnection
        Dim cm As New OracleCommand
        Dim dr As OracleDataReader
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            cm.CommandType = CommandType.Text
            cm.Connection = cn
            cm.CommandText = "SELECT STATUS_ID,STATUS_DESC FROM STATUS WHERE STATUS_UPDATE=1 ORDER BY STATUS_DESC"
            dr = cm.ExecuteReader
            ' Same rule as locations: cmbStatus and cmbStatusID share index order, so a
            ' description's index finds its ID.
            While dr.Read  'Add all statusID & descriptions to drop-down boxes
                cmbStatus.Items.Add(dr("STATUS_DESC"))
                cmbStatusID.Items.Add(dr("STATUS_ID"))
            End While
            cn.Commit()
        Catch ex As OracleException
            MessageBox.Show(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub
    Private Sub Scan(ByVal sender As Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        'Scan is called when a barcode is scanned.  Process data if scan successful; otherwise, display error     
        If readerData.Result = Symbol.Results.SUCCESS Then
            ProcessBC(readerData.Text)
        Else
            MessageBox.Show("Error with BC Read: " & readerData.Result.ToString, "BC Error")
        End If
    End Sub
    Private Sub ProcessBC(ByVal BC As String)
        'Process Barcode Read
        Barcode1.EnableScanner = False  '(used in case barcode read takes a long time)
        ' The first 3 characters are the header, so at least one character must follow it. A
        ' 5-character scan gives a 2-character ID.
        If (Len(BC) > 3) Then  'Complete Bar Code Read
            If Microsoft.VisualBasic.Left(BC, 3) = frmMainMenu.KIT_LOCATION_HEADER Then
                'Kit Location ScanID
                cmbLocationID.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 3)
                ' The scanned ID is set on the hidden ID list, and its index is then copied to the
                ' visible list to keep the pair aligned.
                cmbLocation.SelectedIndex = cmbLocationID.SelectedIndex
            ElseIf Microsoft.VisualBasic.Left(BC, 3) = frmMainMenu.KIT_STATUS_HEADER Then
                'Kit Status ScanID
                cmbStatusID.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 3)
                cmbStatus.SelectedIndex = cmbStatusID.SelectedIndex
            ElseIf BC = frmMainMenu.COMPLETE_BC Then  'Scan of "Complete" Code
                CallCheckIn()
            Else  'Kit Number Scan
                If ValidPalletNumber(BC) Or ValidCartonNumber(BC) Or ValidKitNumber(BC) Then
                    txtPartNumber.Text = BC
                    ' A valid item scan tries the update at once. If location or status is still
                    ' empty, CallCheckIn only shows a message and keeps the number.
                    CallCheckIn()
                Else
                    MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalid BC")
        End If
        Barcode1.EnableScanner = True
    End Sub
    Private Sub CallCheckIn()
        Dim sInfo As String
        'CallCheckIn calls Main Modules CheckInBC to change information with results in the database for the entered Kit
        If txtPartNumber.Text <> "" And cmbLocation.Text <> "" And cmbStatus.Text <> "" Then
            sInfo = ""
            If ValidKitNumber(txtPartNumber.Text) Then
                sInfo = CheckInBCKit(txtPartNumber.Text, cmbLocationID.Items(cmbLocation.SelectedIndex), cmbStatusID.Items.Item(cmbStatus.SelectedIndex))
            ElseIf ValidCartonNumber(txtPartNumber.Text) Then
                sInfo = CheckInBCCarton(txtPartNumber.Text, cmbLocationID.Items(cmbLocation.SelectedIndex), cmbStatusID.Items.Item(cmbStatus.SelectedIndex))
            ElseIf ValidPalletNumber(txtPartNumber.Text) Then
                sInfo = CheckInBCPallet(txtPartNumber.Text, cmbLocationID.Items(cmbLocation.SelectedIndex), cmbStatusID.Items.Item(cmbStatus.SelectedIndex))
            Else
                MessageBox.Show("Invalid Pallet/Carton/Kit Number.", "Invalid Info")
            End If
            ' An empty result means the update succeeded.
            If sInfo <> "" Then  'Error
                MessageBox.Show("Unable to Check In Kit. Reason: " & sInfo, "Error")
            End If
            ' The form is cleared after every attempt, whether it succeeded or failed.
            ClearForm()
        Else
            MessageBox.Show("You must enter Part Number, Location, & Status.", "Invalid Info")
        End If
    End Sub
    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
            CallCheckIn()
    End Sub

End Class
