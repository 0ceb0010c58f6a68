Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmLookupMT

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The one table style this form uses; Form_Load adds it to the grid, and FindPart maps it to
    ''' "PARTS" so its column widths apply only to a bound table of that name.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Starts as an empty table, so the row-count check in FindPart works before any search has
    ''' run.
    ''' </summary>
    Dim dt As New DataTable

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()

        ' The style must already be in the grid before FindPart reads TableStyles(0).
        dgParts.TableStyles.Add(ts)

    End Sub

    Private Sub ClearForm()
        txtPartNumber.Text = ""
        txtPartNumber.Focus()
        dgParts.DataSource = Nothing
        dgParts.Update()
    End Sub

    Public Sub FindPart()
        If Not txtPartNumber.Text = "" Then
            Cursor.Current = Cursors.WaitCursor
            dt = GetMTPartByLocationDS(txtPartNumber.Text).Tables(0)
            dgParts.DataSource = dt
            dgParts.Update()

            ts.MappingName = "PARTS"

            ' Width is set for the first four column styles, so the style needs at least four
            ' columns.
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 120
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 50
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 50
            dgParts.TableStyles(0).GridColumnStyles(3).Width = 50
            Cursor.Current = Cursors.Default
        End If

        ' This check runs even when the box is empty, so it then tests the previous search's rows.
        If dt.Rows.Count = 0 Then MessageBox.Show("No Parts Found.", "No Parts Found")

    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        FindPart()
    End Sub

    Private Sub txtItem_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress
        ' Pressing Enter in the part number box runs the same search as the Lookup button.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            FindPart()
        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Hiding keeps this form instance and its grid contents for later reuse.
        Me.Hide()
    End Sub
End Class
