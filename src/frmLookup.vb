''' <summary>
''' Looks up rolls by item number or serial number and shows the results in the dgParts grid.
''' Pressing Enter in either text box, or clicking the lookup button, runs FindPart. FindPart saves
''' both inputs, clears the form, asks MainMod for a DataSet and binds its first table to the grid.
''' The shared table style added at load is then mapped to "RollLocation" and its column widths are
''' set. The scanner flag is cleared whenever the form deactivates.
''' </summary>
Public Class frmLookup
    Inherits System.Windows.Forms.Form

    Private ScannerEnabled As Boolean = False
    Dim ts As New DataGridTableStyle()

    Public Sub EnableScanner()
        ScannerEnabled = True
    End Sub

    Public Sub DisableScanner()
        ScannerEnabled = False
    End Sub

    Private Sub ClearForm()
        txtItem.Text = ""
        txtSN.Text = ""
        txtSN.Focus()
        dgParts.DataSource = Nothing
        dgParts.Update()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmLookup_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        dgParts.TableStyles.Add(ts)
    End Sub

    Sub FindPart()
        Dim PLU As String
        Dim SN As String
        PLU = txtItem.Text
        SN = txtSN.Text
        ' ClearForm empties both boxes, so the inputs must be copied into PLU and SN first.
        ClearForm()
        If PLU <> "" Or (SN <> "" And Len(SN) > 2) Then
            Cursor.Current = Cursors.WaitCursor
            ' A serial longer than two characters takes priority over the item number. Right drops
            ' its first two characters: "AB12345" has length 7, so Right(SN, 5) sends "12345".
            If SN <> "" And Len(SN) > 2 Then
                dgParts.DataSource = MainMod.GetPartDS_SN(Microsoft.VisualBasic.Right$(SN, Microsoft.VisualBasic.Len(SN) - 2)).Tables(0)
            Else
                dgParts.DataSource = MainMod.GetPartDS(PLU).Tables(0)
            End If
            dgParts.Update()
            ts.MappingName = "RollLocation"
            ' Indexes 0 to 4 require the style to hold at least five column styles.
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 40
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 120
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 50
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 70
            dgParts.TableStyles(0).GridColumnStyles(4).Width = 70
            Cursor.Current = Cursors.Default
        Else
            ' Shown when the item box is empty and the serial is empty or only one or two
            ' characters long.
            MessageBox.Show("No Rolls Found.", "No Rolls Found", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        FindPart()
    End Sub

    Private Sub txtItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItem.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            FindPart()
        End If
    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
    End Sub

    Private Sub dgParts_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged
    End Sub

    Private Sub txtSN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        If e.KeyChar = Chr(13) Then
            FindPart()
        End If
    End Sub

    Private Sub txtSN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSN.TextChanged
    End Sub
End Class
