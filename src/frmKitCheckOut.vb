' A handheld check-out screen in which barcode scans and a button feed one routine that passes a
' pallet, a carton or kit number, a location ID and a status ID to CheckOutBCKit or
' CheckOutBCCarton. On load, two lookup queries fill paired combo boxes: a description list and a
' parallel ID list kept at matching indexes. Defaults are then picked by ID. Scans set the
' location or status by prefix or set the pallet; a carton or kit scan fills its field and submits
' at once. The scanner runs while the form is active and is paused while each scan is processed.
Imports CoreLab.Oracle

Public Class frmKitCheckOut

    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub

    ''' <summary>
    ''' Only the carton/kit field is cleared, so the pallet, location and status carry over between
    ''' scans.
    ''' </summary>
    Private Sub ClearForm()
        txtCartonKit.Text = ""
        txtCartonKit.Focus()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmKitCheckOut_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        EnableScanner()
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ClearForm()
        txtPallet.Focus()
        LoadLocations()
        ' Defaults are set by ID text, and the description combo is moved to whatever index the ID
        ' combo then reports, keeping both lists aligned.
        cmbLocationID.Text = "FL"
        cmbLocation.SelectedIndex = cmbLocationID.SelectedIndex
        LoadStatus()
        cmbStatusID.Text = "CO"
        cmbStatus.SelectedIndex = cmbStatusID.SelectedIndex
    End Sub

    Private Sub LoadLocations()
        Dim cn As New OracleConnection
        Dim SQLcmd As New OracleCommand
        Dim dr As OracleDataReader
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            SQLcmd.CommandType = CommandType.Text
            SQLcmd.Connection = cn
            SQLcmd.CommandText = "SELECT LOC_ID,LOC_DESC FROM LOCS WHERE CHECK_OUT=1 ORDER BY LOC_DESC"
            dr = SQLcmd.ExecuteReader()
            ' Each row is added to both combos in the same order, so index i in the description
            ' list and in the ID list refer to the same row, which CallCheckIn relies on.
            Do While dr.Read()
                cmbLocation.Items.Add(dr("LOC_DESC"))
                cmbLocationID.Items.Add(dr("LOC_ID"))
            Loop
            cn.Commit()
        Catch ex As OracleException
            MessageBox.Show(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub LoadStatus()
        Dim cn As New OracleConnection
        Dim SQLcmd As New OracleCommand
        Dim dr As OracleDataReader
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            SQLcmd.CommandType = CommandType.Text
            SQLcmd.Connection = cn
            SQLcmd.CommandText = "SELECT STATUS_ID,STATUS_DESC FROM STATUS WHERE CHECK_OUT=1 ORDER BY STATUS_DESC"
            dr = SQLcmd.ExecuteReader()
            Do While dr.Read()
                cmbStatus.Items.Add(dr("STATUS_DESC"))
                cmbStatusID.Items.Add(dr("STATUS_ID"))
            Loop
            cn.Commit()
        Catch ex As OracleException
            MessageBox.Show(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub Scan(ByVal sender As System.Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        ' Only successful reads are processed; any other result is shown with its result code.
        If readerData.Result = Symbol.Results.SUCCESS Then
            ProcessBC(readerData.Text)
        Else
            MessageBox.Show("Error with BC Read: " & readerData.Result.ToString, "BC Error")
        End If
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        Barcode1.EnableScanner = False
        ' Codes of three characters or fewer are rejected. Longer ones are tested in order:
        ' location prefix, status prefix, completion code, pallet, then carton or kit. For
        ' prefixed codes, the first three characters are the prefix and the rest is the ID, so a
        ' six-character location code yields its last three characters.
        If Len(BC) > 3 Then
            If Microsoft.VisualBasic.Left(BC, 3) = frmMainMenu.KIT_LOCATION_HEADER Then
                cmbLocationID.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 3)
                cmbLocation.SelectedIndex = cmbLocationID.SelectedIndex
            ElseIf Microsoft.VisualBasic.Left(BC, 3) = frmMainMenu.KIT_STATUS_HEADER Then
                cmbStatusID.Text = Microsoft.VisualBasic.Right(BC, Len(BC) - 3)
                cmbStatus.SelectedIndex = cmbStatusID.SelectedIndex
            ElseIf BC = frmMainMenu.COMPLETE_BC Then
                Call CallCheckIn()
            ElseIf ValidPalletNumber(BC) Then
                txtPallet.Text = BC
            ElseIf ValidCartonNumber(BC) Or ValidKitNumber(BC) Then
                txtCartonKit.Text = BC
                Call CallCheckIn()
            Else
                MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalid BC")
        End If
        Barcode1.EnableScanner = True
    End Sub

    Private Sub CallCheckIn()
        Dim ErrMsg As String
        ' An empty pallet defaults to "P" followed by the current user, so the pallet test below
        ' cannot fail on this path.
        If txtPallet.Text = "" Then
            txtPallet.Text = "P" & frmMainMenu.CurrentUser
        End If
        If (txtPallet.Text <> "") And (txtCartonKit.Text <> "") And (cmbLocation.Text <> "") And (cmbStatus.Text <> "") Then
            ErrMsg = ""
            If ValidKitNumber(txtCartonKit.Text) Then
                ' IDs are read from the ID lists at the indexes selected in the description
                ' combos. Kit numbers are tested before carton numbers, so a value that is valid
                ' as both is checked out as a kit.
                ErrMsg = CheckOutBCKit(txtPallet.Text, txtCartonKit.Text, CStr(cmbLocationID.Items(cmbLocation.SelectedIndex)), CStr(cmbStatusID.Items(cmbStatus.SelectedIndex)))
            ElseIf ValidCartonNumber(txtCartonKit.Text) Then
                ErrMsg = CheckOutBCCarton(txtPallet.Text, txtCartonKit.Text, CStr(cmbLocationID.Items(cmbLocation.SelectedIndex)), CStr(cmbStatusID.Items(cmbStatus.SelectedIndex)))
            Else
                MessageBox.Show("Invalid Carton/Kit Number.", "Invalid Info")
            End If
            ' The form is cleared after any attempt, whether it succeeds, errors or has an invalid
            ' number, but not when required fields are missing.
            If ErrMsg <> "" Then
                MessageBox.Show("Unable to Check Out Carton/Kit. Reason: " & ErrMsg, "Error")
            End If
            Call ClearForm()
        Else
            MessageBox.Show("You must enter Pallet, Kit/Carton Number, Location, & Status.", "Invalid Info")
        End If
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        Call CallCheckIn()
    End Sub

End Class
