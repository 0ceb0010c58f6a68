''' <summary>
''' Looks up rolls by item number or serial number and shows the results in a grid. Pressing Enter
''' in either text box, or clicking the lookup button, runs FindPart. FindPart reads both boxes,
''' clears the form, loads a table from one of two data set queries and sets the widths of five grid
''' columns. EnableScanner and DisableScanner set a scanner flag, and deactivating the form clears
''' it. The menu item hides the form rather than closing it.
''' </summary>
Public Class frmLookup2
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
    ''' Added to the grid at load. FindPart maps it to "RollLocation" after binding and sizes
    ''' columns through TableStyles(0), so this must be the first style the grid holds.
    ''' </summary>
    Dim ts As New System.Windows.Forms.DataGridTableStyle

    Dim ScannerEnabled As Boolean = False

    Public Sub EnableScanner()
        ScannerEnabled = True
    End Sub

    Public Sub DisableScanner()
        ScannerEnabled = False
    End Sub


    Private Sub ClearForm()
        ' Focus returns to the serial box, ready for the next entry.
        txtItem.Text = "" : txtSN.Text = "" : txtSN.Focus()
        dgParts.DataSource = Nothing : dgParts.Update()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmLookup_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Me.DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        Me.dgParts.TableStyles.Add(ts)
    End Sub

    Public Sub FindPart()
        Dim itemNo As String = txtItem.Text
        Dim itemSN As String = txtSN.Text

        ' Both values are read before clearing, because ClearForm empties the text boxes.
        ClearForm()

        ' And binds tighter than Or, so this tests for a non-empty item number or a serial longer
        ' than two characters. For example, serial "ab" with no item number shows the message.
        If itemNo <> "" Or itemSN <> "" And Len(itemSN) > 2 Then

            Cursor.Current = Cursors.WaitCursor

            ' A serial number of more than two characters wins over the item number.
            If itemSN <> "" And Len(itemSN) > 2 Then
                ' Drops the first two characters: "XY12345" (length 7) becomes Right(..., 5) =
                ' "12345".
                dgParts.DataSource = GetPartDS2_SN(Strings.Right(itemSN, Len(itemSN) - 2)).Tables(0)
            Else
                dgParts.DataSource = GetPartDS2(itemNo).Tables(0)
            End If



            Me.dgParts.Update()
        
            Me.ts.MappingName = "RollLocation"
      
            ' Assumes the style holds at least five column styles; fewer would throw.
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 40
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 120
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 50
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 70
            dgParts.TableStyles(0).GridColumnStyles(4).Width = 70

            Cursor.Current = Cursors.Default
        Else
            ' Reached only when the input fails the check, not when a query returns no rows.
            MessageBox.Show("No Rolls Found.", "No Rolls Found", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        FindPart()
    End Sub

    Private Sub txtItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItem.KeyPress

        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then FindPart()

    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged

    End Sub


    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged

    End Sub

    Private Sub txtSN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress

        If e.KeyChar = Chr(13) Then FindPart()

    End Sub

    Private Sub txtSN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSN.TextChanged

    End Sub
End Class
