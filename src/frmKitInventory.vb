''' <summary>
''' Records kit or carton counts for an inventory location on a chosen date, taking input from a
''' barcode scanner or from a part number typed in and submitted with Enter. A barcode that starts
''' with the location header picks the location, and any other barcode is checked as a carton or kit
''' number and then counted through CountKitCarton. cmbLocation and cmbLocationID are filled in
''' parallel, so a selected index in one names the same location's ID in the other. The MessageShown
''' flag stops the Activated and Deactivate handlers from toggling the scanner while a message box
''' is open.
''' </summary>
Public Class frmKitInventory

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' A new removal form is created each time the menu item is clicked, and the previous one is
    ''' disposed first, so only one exists at a time.
    ''' </summary>
    Private KitRemove As frmKitInventoryRemove
    ''' <summary>
    ''' True only while a message box is up, since the box deactivates this form and would otherwise
    ''' turn the scanner off and on.
    ''' </summary>
    Private MessageShown As Boolean = False

    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub

    Private Sub ClearForm()
        ' Both combos are cleared together so their indexes stay paired.
        cmbLocation.SelectedIndex = -1
        cmbLocationID.SelectedIndex = -1
        txtPartNumber.Text = ""
        txtPartNumber.Focus()
    End Sub

    Private Sub LoadLocations()
        Dim Cnct As New CoreLab.Oracle.OracleConnection
        Dim OraCmd As New CoreLab.Oracle.OracleCommand
        Dim Rdr As CoreLab.Oracle.OracleDataReader

        Try
            Cnct.ConnectionString = frmMainMenu.ConnectionString
            Cnct.Open()
            OraCmd.CommandType = CommandType.Text
            OraCmd.Connection = Cnct
            OraCmd.CommandText = "SELECT LOC_ID,LOC_DESC FROM LOCS WHERE INVENTORY=1 ORDER BY LOC_DESC"
            Rdr = OraCmd.ExecuteReader
            ' Each row adds one item to each combo in the same order, which keeps the index
            ' pairing that CallCount relies on.
            While Rdr.Read
                cmbLocation.Items.Add(Rdr.Item("LOC_DESC"))
                cmbLocationID.Items.Add(Rdr.Item("LOC_ID"))
            End While
            Cnct.Commit()
        Catch OraExcept As CoreLab.Oracle.OracleException
            MessageBox.Show(OraExcept.ToString)
        Finally
            Cnct.Close()
        End Try

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmKitInventory_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not MessageShown Then EnableScanner()
    End Sub

    Private Sub frmCount_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If Not MessageShown Then DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLocations()
        ' Today is the date without the time of day.
        dtDate.Value = Today
        ClearForm()
    End Sub

    Private Sub Scan(ByVal sender As System.Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        If readerData.Result = Symbol.Results.SUCCESS Then
            ProcessBC(readerData.Text)
        End If
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' The scanner stays off while a barcode is processed and is turned back on at the end of
        ' every branch.
        Barcode1.EnableScanner = False
        ' A barcode of three characters or fewer is rejected and the form is cleared.
        If Len(BC) > 3 Then
            If Strings.Left(BC, 3) = frmMainMenu.KIT_LOCATION_HEADER Then
                ' The text after the three-character header is used as the location ID, so a
                ' seven-character barcode leaves four characters. The resulting index is then
                ' copied to cmbLocation.
                cmbLocationID.Text = Strings.Right(BC, Len(BC) - 3)
                cmbLocation.SelectedIndex = cmbLocationID.SelectedIndex
            Else
                ' A scanned barcode is checked as it was read, while typed input arrives here
                ' already uppercased.
                If ValidCartonNumber(BC) Or ValidKitNumber(BC) Then
                    txtPartNumber.Text = BC
                    CallCount()
                Else
                    MessageShown = True
                    MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
                    MessageShown = False
                End If
            End If
        Else
            MessageShown = True
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            MessageShown = False
            ClearForm()
        End If
        Barcode1.EnableScanner = True
    End Sub

    Private Sub CallCount()
        ' A location must be selected and a part number entered. The ID is read from cmbLocationID
        ' using cmbLocation's index.
        If cmbLocation.Text <> "" And txtPartNumber.Text <> "" And cmbLocation.SelectedIndex >= 0 Then
            If ValidCartonNumber(txtPartNumber.Text.ToUpper) Or ValidKitNumber(txtPartNumber.Text.ToUpper) Then
                Dim ErrMsg As String = CountKitCarton(dtDate.Value, CStr(cmbLocationID.Items(cmbLocation.SelectedIndex)), txtPartNumber.Text.ToUpper)
                ' An empty message means the count succeeded. The part number is cleared in either
                ' case, ready for the next item.
                If ErrMsg <> "" Then
                    MessageShown = True
                    MessageBox.Show("Unable to Count Kit/Carton. Reason: " & ErrMsg, "Error")
                    MessageShown = False
                End If
                txtPartNumber.Text = ""
                txtPartNumber.Focus()
            Else
                MessageShown = True
                MessageBox.Show("Invalid Kit/Carton.", "Invalide BC")
                MessageShown = False
            End If
        Else
            MessageShown = True
            MessageBox.Show("You must enter a Location and Kit/Carton.", "Invalide BC")
            MessageShown = False
        End If
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter sends the typed text through the same path as a scan.
            ProcessBC(txtPartNumber.Text.ToUpper)
        End If
    End Sub

    Private Sub txtPartNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartNumber.TextChanged

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If KitRemove IsNot Nothing Then KitRemove.Dispose()
        KitRemove = New frmKitInventoryRemove
        KitRemove.Show()
        ' The removal form inherits this form's count date.
        KitRemove.dtDate.Value = dtDate.Value
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        ' The button counts directly, skipping the location-header check that ProcessBC applies.
        CallCount()
    End Sub
End Class
