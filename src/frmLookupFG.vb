''' <summary>
''' Looks up finished-goods parts for the number typed in the box, run by the Lookup button or the
''' Enter key, and shows the first table of the returned dataset in the grid. The table style added
''' at load is reused by each search to set column widths.
''' </summary>
Public Class frmLookupFG

    Private ts As New DataGridTableStyle
    Private dt As New DataTable

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()

        ' Added once here so that each search finds it at TableStyles index 0; it only takes
        ' effect once its MappingName matches the bound table's name.
        dgParts.TableStyles.Add(ts)
    End Sub

    Private Sub ClearForm()
        txtPartNumber.Text = ""
        txtPartNumber.Focus()


        dgParts.DataSource = Nothing
        dgParts.Update()
    End Sub

    Sub FindPart()
        If Not txtPartNumber.Text = "" Then

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            dt = GetFGPartByLocationDS(txtPartNumber.Text).Tables(0)
            dgParts.DataSource = dt
            dgParts.Update()
            ts.MappingName = "PARTS"

            'Set the widths of the columns.
            dgParts.TableStyles.Item(0).GridColumnStyles.Item(0).Width = 120
            dgParts.TableStyles.Item(0).GridColumnStyles.Item(1).Width = 50
            dgParts.TableStyles.Item(0).GridColumnStyles.Item(2).Width = 50

            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If

        ' Runs even when the box is empty, so dt then still holds the previous search's rows, or
        ' the empty table made at declaration.
        If dt.Rows.Count = 0 Then
            MessageBox.Show("No Parts Found.", "No Parts Found")
        End If
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        FindPart()
    End Sub

    Private Sub txtItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            FindPart()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Hiding rather than closing keeps this instance, with its last results, for reuse.
        Me.Hide()
    End Sub

End Class
