Public Class frmCount
    Dim ScannerEnabled As Boolean = False

    Public Sub EnableScanner()
        ScannerEnabled = True
    End Sub

    Public Sub DisableScanner()
        ScannerEnabled = False
    End Sub

    ''' <summary>
    ''' Clears only the part number and leaves the location for the next roll.
    ''' </summary>
    Private Sub ClearForm()
        txtPartNumber.Text = ""
        txtPartNumber.Focus()
    End Sub
#Region "Events"
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Hides the form rather than closing it, so the instance is kept.
        Me.Hide()
    End Sub

    Private Sub frmCount_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' The scanner flag is cleared whenever this form loses focus.
        DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ClearForm()

    End Sub

#End Region

    ''' <summary>
    ''' Handles one scan. The whole text is a roll serial, a bin location or a raw roll barcode,
    ''' told apart by its first two characters. ScannerEnabled is cleared on entry and set again on
    ''' exit, so it stays False while any dialog below is open.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        ScannerEnabled = False
        Dim MB As MessageBoxButtons
        Dim Msg As String
        Dim Title As String
        Dim Style As MessageBoxIcon
        Dim Response As Integer
        Dim Val As Integer
        ' Text of two characters or fewer cannot hold a two-character header plus a value, so it
        ' is rejected before any header test.
        If Len(BC) > 2 Then
            If Strings.Left(BC, 2) = frmMainMenu.SN_HEADER Then 'If SN was scanned

                ' Drops the two-character header, so a seven-character scan leaves a
                ' five-character serial.
                txtPartNumber.Text = Strings.Right(BC, Len(BC) - 2)
                ' Status codes: 0 means the roll can be counted now. 1, 2 and 3 mean not received,
                ' already shipped and deleted. Any other value is treated as an invalid barcode.
                Val = ValidPartNumber(txtPartNumber.Text)
                If Val = 0 Then
                    CallCount()
                ElseIf Val = 1 Then
                    'Part has not been received into inventory yet, it must be received before it can be counted.
                    'Ask if you want to mark it as received.
                    MB = MessageBoxButtons.YesNo
                    Msg = "This Roll has not been received, do you want to mark it received?"
                    Title = "Roll Not Received"
                    Style = MessageBoxIcon.Question
                    Response = MessageBox.Show(Msg, Title, MB, Style, MessageBoxDefaultButton.Button1)
                    If Response = Windows.Forms.DialogResult.Yes Then
                        ' Only changes the roll's status and does not count it. The user must scan
                        ' again for the count to happen.
                        MarkRollReceived(txtPartNumber.Text)
                        MessageBox.Show("Roll Updated, you must rescan to count on inventory.", "Roll Updated", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf Val = 2 Then
                    'Part was already shipped from inventory but it has been returned but is listed as shipped.  You must mark it as not shipped first in order to count it.
                    'Ask if you want to list it as not shipped.
                    MB = MessageBoxButtons.YesNo
                    Msg = "This Roll shows already shipped, do you want to mark it as not shipped?"
                    Title = "Roll Already Shipped"
                    Style = MessageBoxIcon.Question
                    Response = MessageBox.Show(Msg, Title, MB, Style, MessageBoxDefaultButton.Button1)
                    If Response = Windows.Forms.DialogResult.Yes Then
                        MarkRollNotShipped(txtPartNumber.Text)
                        MessageBox.Show("Roll Updated, you must rescan to count on inventory.", "Roll Updated", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf Val = 3 Then
                    'Part has been Deleted.  You can set it as active again and it will work.
                    'Ask if you want to list it as not Deleted.
                    MB = MessageBoxButtons.YesNo
                    Msg = "This Roll shows Deleted, do you want to mark it as Active?"
                    Title = "Roll Deleted"
                    Style = MessageBoxIcon.Question
                    Response = MessageBox.Show(Msg, Title, MB, Style, MessageBoxDefaultButton.Button1)
                    If Response = Windows.Forms.DialogResult.Yes Then
                        MarkRollNotDeleted(txtPartNumber.Text)
                        MessageBox.Show("Roll Updated, you must rescan to count on inventory.", "Roll Updated", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If


            ElseIf Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then 'IF Location Barcode Scanned
                ' The location stays in its box after the scan and is reused by every later count
                ' until another location is scanned.
                txtLocation.Text = Strings.Right(BC, Len(BC) - 2)
                ' A typed location is left in the part box; a part left there is counted.
                If txtPartNumber.Text = BC Then txtPartNumber.Text = ""
                If txtLocation.Text <> "" And txtPartNumber.Text <> "" Then
                    CallCount()
                End If
            Else
                ' Text without a known header is treated as a roll barcode. The roll ID it
                ' resolves to replaces the box text as the part number.
                Dim ID As Long = GetRollID(BC)
                txtPartNumber.Text = CStr(ID)
                Val = ValidPartNumber(txtPartNumber.Text)
                If Val = 0 Then
                    CallCount()
                ElseIf Val = 1 Then
                    'Part has not been received into inventory yet, it must be received before it can be counted.
                    'Ask if you want to mark it as received.
                    MB = MessageBoxButtons.YesNo
                    Msg = "This Roll has not been received, do you want to mark it received?"
                    Title = "Roll Not Received"
                    Style = MessageBoxIcon.Question
                    Response = MessageBox.Show(Msg, Title, MB, Style, MessageBoxDefaultButton.Button1)
                    If Response = Windows.Forms.DialogResult.Yes Then
                        MarkRollReceived(txtPartNumber.Text)
                        MessageBox.Show("Roll Updated, you must rescan to count on inventory.", "Roll Updated", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf Val = 2 Then
                    'Part was already shipped from inventory but it has been returned but is listed as shipped.  You must mark it as not shipped first in order to count it.
                    'Ask if you want to list it as not shipped.
                    MB = MessageBoxButtons.YesNo
                    Msg = "This Roll shows already shipped, do you want to mark it as not shipped?"
                    Title = "Roll Already Shipped"
                    Style = MessageBoxIcon.Question
                    Response = MessageBox.Show(Msg, Title, MB, Style, MessageBoxDefaultButton.Button1)
                    If Response = Windows.Forms.DialogResult.Yes Then
                        MarkRollNotShipped(txtPartNumber.Text)
                        MessageBox.Show("Roll Updated, you must rescan to count on inventory.", "Roll Updated", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                ElseIf Val = 3 Then
                    'Part has been Deleted.  You can set it as active again and it will work.
                    'Ask if you want to list it as not Deleted.
                    MB = MessageBoxButtons.YesNo
                    Msg = "This Roll shows Deleted, do you want to mark it as Active?"
                    Title = "Roll Deleted"
                    Style = MessageBoxIcon.Question
                    Response = MessageBox.Show(Msg, Title, MB, Style, MessageBoxDefaultButton.Button1)
                    If Response = Windows.Forms.DialogResult.Yes Then
                        MarkRollNotDeleted(txtPartNumber.Text)
                        MessageBox.Show("Roll Updated, you must rescan to count on inventory.", "Roll Updated", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
        ' Clears the part number after every scan, whether it succeeded or failed, so the next
        ' scan starts from an empty box. The location is kept.
        txtPartNumber.Text = ""
        ScannerEnabled = True
    End Sub

    ''' <summary>
    ''' Does nothing when no part number is present.
    ''' </summary>
    Private Sub CallCount()
        If txtPartNumber.Text <> "" Then
            Dim Msg As String
            ' CountBC returns an empty string on success, otherwise a reason shown to the user.
            Msg = CountBC(txtLocation.Text, txtPartNumber.Text, chkUpdateItem.Checked)
            If Msg <> "" Then
                MessageBox.Show("Unable to Count Part. Reason: " & Msg, "Error", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            ' Clears the form even when the count failed.
            ClearForm()
        End If
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress

        'If user presses enter
        If e.KeyChar = Chr(Keys.Enter) Then
            ' Scans end with Enter, so the whole box text is processed at once.
            ProcessBC(txtPartNumber.Text)
        End If
    End Sub

    Private Sub txtLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged

    End Sub

    Private Sub txtPartNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartNumber.TextChanged

    End Sub

End Class
