' Drives a handheld check-in screen that records a kit, carton or pallet at a location with a
' status. On load it fills two pairs of combo boxes, descriptions and IDs, from the location and
' status tables, then preselects the "CI" status. Scanned barcodes are routed by prefix to set the
' location, set the status, or trigger check-in. The scanner is on only while the form is active.
' Check-in reads each ID from the same index as the selected description, so both lists in a pair
' must stay in matching order.
Imports CoreLab.Oracle
Imports Symbol.Barcode
Public Class frmKitCheckIn
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Called from Activated, and DisableScanner from Deactivate, so only the active form receives
    ''' reads.
    ''' </summary>
    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub

    ''' <summary>
    ''' Only the selections are reset, not the list contents, so this can run before or after the
    ''' lists are loaded.
    ''' </summary>
    Private Sub ClearForm()
        Me.txtPartNumber.Text = ""
        Me.cmbLocation.SelectedIndex = -1
        Me.cmbLocationID.SelectedIndex = -1
        Me.cmbStatus.SelectedIndex = -1
        Me.cmbStatusID.SelectedIndex = -1

        Me.txtPartNumber.Focus()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The form is hidden, not closed, so its loaded lists and current selections survive until
        ' it is shown again.
        Me.Hide()
    End Sub

    Private Sub frmKitCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        EnableScanner()
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        DisableScanner()
    End Sub

    ''' <summary>
    ''' Clearing comes first, then both lists are filled, and only then can the default status be
    ''' looked up by its ID.
    ''' </summary>
    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        LoadLocations()
        LoadStatus()

        ' The ID list is matched by text, and the resulting index is copied to the description
        ' box; if no ID matches, the index stays -1 and no status is shown.
        Me.cmbStatusID.Text = "CI"
        Me.cmbStatus.SelectedIndex = Me.cmbStatusID.SelectedIndex
    End Sub

    ''' <summary>
    ''' Each row adds to both cmbLocation and cmbLocationID, so index i in one names the same row as
    ''' index i in the other. Only rows with CHECK_IN=1 are loaded, sorted by description.
    ''' </summary>
    Private Sub LoadLocations()
        Dim objdr As OracleDataReader
        Dim objcmd As New OracleCommand
        Dim objConn As New OracleConnection

        Try
            objConn.ConnectionString = frmMainMenu.ConnectionString
            objConn.Open()
            objcmd.CommandType = CommandType.Text
            objcmd.Connection = objConn
            objcmd.CommandText = "SELECT LOC_ID,LOC_DESC FROM LOCS WHERE CHECK_IN=1 ORDER BY LOC_DESC"

            objdr = objcmd.ExecuteReader
            While objdr.Read
                Me.cmbLocation.Items.Add(objdr.Item("LOC_DESC"))
                Me.cmbLocationID.Items.Add(objdr.Item("LOC_ID"))
            End While
            objConn.Commit()
        Catch exOracle As OracleException
            MessageBox.Show(exOracle.ToString)
        Finally
            objConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the status pair the same way as LoadLocations, row by row into both lists.
    ''' </summary>
    Private Sub LoadStatus()
        Dim objdr As OracleDataReader
        Dim objcmd As New OracleCommand
        Dim objConn As New OracleConnection

        Try
            objConn.ConnectionString = frmMainMenu.ConnectionString
            objConn.Open()
            objcmd.CommandType = CommandType.Text
            objcmd.Connection = objConn
            objcmd.CommandText = "SELECT STATUS_ID,STATUS_DESC FROM STATUS WHERE CHECK_IN=1 ORDER BY STATUS_DESC"

            objdr = objcmd.ExecuteReader
            While objdr.Read
                Me.cmbStatus.Items.Add(objdr.Item("STATUS_DESC"))
                Me.cmbStatusID.Items.Add(objdr.Item("STATUS_ID"))
            End While
            objConn.Commit()
        Catch exOracle As OracleException
            MessageBox.Show(exOracle.ToString)
        Finally
            objConn.Close()
        End Try
    End Sub

    Private Sub Scan(ByVal sender As System.Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        ' Check the reader data result
        If readerData.Result = Symbol.Results.SUCCESS Then
            ' Successful read from the scanner display text from the read
            ProcessBC(readerData.Text)
        Else
            ' Some error occured display read result
            MessageBox.Show("Error with BC Read: " + readerData.Result.ToString, "BC Error")
        End If
    End Sub

    ''' <summary>
    ''' The tests run in order and the first match wins. Codes of three characters or fewer are
    ''' rejected, so Right(BC, Len(BC) - 3) always yields at least one character.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        ' Reads are off while a code is handled, so a second scan cannot arrive during a check-in;
        ' they are turned back on at the end.
        Me.Barcode1.EnableScanner = False

        If Len(BC) > 3 Then
            If Strings.Left(BC, 3) = frmMainMenu.KIT_LOCATION_HEADER Then
                ' The three-character header is stripped; for example, a 7-character code keeps
                ' its last 4 characters as the location ID.
                Me.cmbLocationID.Text = Strings.Right(BC, Len(BC) - 3)
                Me.cmbLocation.SelectedIndex = Me.cmbLocationID.SelectedIndex
            ElseIf Strings.Left(BC, 1) = "R" Then
                ' Location IDs starting with "R" are scanned whole, without a header.
                Me.cmbLocationID.Text = BC
                Me.cmbLocation.SelectedIndex = Me.cmbLocationID.SelectedIndex
            ElseIf Strings.Left(BC, 3) = frmMainMenu.KIT_STATUS_HEADER Then
                Me.cmbStatusID.Text = Strings.Right(BC, Len(BC) - 3)
                Me.cmbStatus.SelectedIndex = Me.cmbStatusID.SelectedIndex
            ElseIf BC = frmMainMenu.COMPLETE_BC Then
                CallCheckIn()
            ElseIf (ValidPalletNumber(BC) Or ValidCartonNumber(BC) Or ValidKitNumber(BC)) Then 'Checks for valid number
                Me.txtPartNumber.Text = BC
                CallCheckIn()
            Else
                MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalid BC")
        End If

        Me.Barcode1.EnableScanner = True
    End Sub

    ''' <summary>
    ''' The location and status IDs are taken by the index of the selected description, which relies
    ''' on the paired lists matching.
    ''' </summary>
    Private Sub CallCheckIn()
        Dim strError As String

        If Me.txtPartNumber.Text <> "" And Me.cmbLocation.Text <> "" And Me.cmbStatus.Text <> "" Then
            strError = ""
            'CHECK STATUS AGAINST LOCATION TYPE
            If Me.cmbStatusID.Items.Item(Me.cmbStatus.SelectedIndex).ToString = frmMainMenu.KIT_STATUS_AT_TABLE And Not Me.cmbLocation.SelectedItem.ToString.Substring(0, 1) = "T" Then
                strError = "You have chose a Status of 'At Table' but you have selected a Nontable Location."
            Else
                If ValidKitNumber(Me.txtPartNumber.Text) Then
                    strError = CheckInBCKit(Me.txtPartNumber.Text, Me.cmbLocationID.Items.Item(Me.cmbLocation.SelectedIndex), Me.cmbStatusID.Items.Item(Me.cmbStatus.SelectedIndex))
                ElseIf ValidCartonNumber(Me.txtPartNumber.Text) Then
                    strError = CheckInBCCarton(Me.txtPartNumber.Text, Me.cmbLocationID.Items.Item(Me.cmbLocation.SelectedIndex), Me.cmbStatusID.Items.Item(Me.cmbStatus.SelectedIndex))
                ElseIf ValidPalletNumber(Me.txtPartNumber.Text) Then
                    strError = CheckInBCPallet(Me.txtPartNumber.Text, Me.cmbLocationID.Items.Item(Me.cmbLocation.SelectedIndex), Me.cmbStatusID.Items.Item(Me.cmbStatus.SelectedIndex))
                Else
                    MessageBox.Show("Invalid Pallet/Carton/Kit Number.", "Invalid Info")
                End If
            End If

            If strError <> "" Then
                MessageBox.Show("Unable to Check In Kit. Reason: " & strError, "Error")
            End If

            ' Only the part number is cleared, whatever the outcome, so the next item can be
            ' scanned into the same location and status.
            Me.txtPartNumber.Text = ""
            Me.txtPartNumber.Focus()
        Else
            MessageBox.Show("You must enter Part Number, Location, & Status.", "Invalid Info")
        End If
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        CallCheckIn()
    End Sub

    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' A location starting with "T" forces the at-table status and locks the status box; any other
    ''' location unlocks it.
    ''' </summary>
    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedIndexChanged
        If Me.cmbLocation.SelectedItem <> "" Then
            If Me.cmbLocation.SelectedItem.ToString.Substring(0, 1) = "T" Then
                Me.cmbStatusID.SelectedItem = frmMainMenu.KIT_STATUS_AT_TABLE
                Me.cmbStatus.SelectedIndex = Me.cmbStatusID.SelectedIndex
                Me.cmbStatus.Enabled = False
            Else
                Me.cmbStatus.Enabled = True
            End If
        End If
    End Sub
End Class
