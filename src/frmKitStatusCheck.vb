Imports CoreLab.Oracle

''' <summary>
''' Shows where a pallet, carton or kit is: its location, status and pallet. A pallet shows its
''' most recently moved carton or kit.
''' </summary>
Public Class frmKitStatusCheck

    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub

    Private Sub ClearForm()
        txtLocation.Text = ""
        txtStatus.Text = ""
        txtPallet.Text = ""
        txtPartNumber.Focus()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Pairs with the Deactivate handler below, so scans reach this form only while it is the
    ''' active one.
    ''' </summary>
    Private Sub frmKitStatusCheck_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        EnableScanner()
    End Sub

    Private Sub frmKitStatusCheck_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        DisableScanner()
    End Sub

    Private Sub frmKitStatusCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub

    ''' <summary>
    ''' Fires for each read; only a successful read is processed, and any other result is shown by
    ''' name without touching the form.
    ''' </summary>
    Private Sub Scan(ByVal sender As Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        If readerData.Result = Symbol.Results.SUCCESS Then
            ProcessBC(readerData.Text)
        Else
            MessageBox.Show("Error with BC Read: " & readerData.Result.ToString, "BC Error")
        End If
    End Sub

    ''' <summary>
    ''' Reading stays off while the barcode is checked and looked up, so a second scan cannot start
    ''' another lookup behind an open message box; it is switched back on at the end on every path.
    ''' Text of three characters or fewer is rejected before the pallet, carton and kit checks run.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        Barcode1.EnableScanner = False
        If Len(BC) > 3 Then
            If ValidPalletNumber(BC) Or ValidCartonNumber(BC) Or ValidKitNumber(BC) Then
                ' The scanned text goes into the same box a user types in, so CallStatusCheck
                ' reads one input either way.
                txtPartNumber.Text = BC
                CallStatusCheck()
            Else
                MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalid BC")
        End If
        Barcode1.EnableScanner = True
    End Sub

    ''' <summary>
    ''' Clears the earlier results first, then looks the upper-cased text up as an item number or as
    ''' a pallet number. The left joins with ISNULL show the raw location or status ID when it has
    ''' no row in LOCS or STATUS. Only the first row is shown. Oracle errors are reported in a
    ''' message box, and the connection is closed in every case.
    ''' </summary>
    Private Sub CallStatusCheck()
        Dim cn As New OracleConnection
        Dim cm As New OracleCommand
        Dim dr As OracleDataReader

        ClearForm()
        ' Because ClearForm has already run, an empty input also blanks the old results before the
        ' warning.
        If txtPartNumber.Text = "" Then
            MessageBox.Show("You must enter Pallet, Carton or Kit.", "Invalid Info")
            Exit Sub
        End If
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            cm.CommandType = CommandType.Text
            cm.Connection = cn
            cm.CommandText = "SELECT ISNULL(LOCS.LOC_DESC,KIT_ITEMS.LOC_ID) AS LOC_DESC,ISNULL(STATUS.STATUS_DESC,KIT_ITEMS.STATUS_ID) AS STATUS_DESC,KIT_ITEMS.PALLET_NO FROM KIT_ITEMS" & _
                " LEFT JOIN LOCS ON KIT_ITEMS.LOC_ID=LOCS.LOC_ID LEFT JOIN STATUS ON KIT_ITEMS.STATUS_ID=STATUS.STATUS_ID" & _
                " WHERE KIT_ITEMS.ITEM_NO=@ITEM_NO OR KIT_ITEMS.PALLET_NO=@ITEM_NO ORDER BY KIT_ITEMS.EDITED_DATE DESC"
            cm.Parameters.AddWithValue("@ITEM_NO", txtPartNumber.Text.ToUpper)
            dr = cm.ExecuteReader
            If dr.Read Then
                txtLocation.Text = dr("LOC_DESC").ToString
                txtStatus.Text = dr("STATUS_DESC").ToString
                txtPallet.Text = dr("PALLET_NO").ToString
            Else
                MessageBox.Show("Pallet/Carton/Kit Not Found.", "Not Found")
            End If
            cn.Commit()
        Catch ex As OracleException
            MessageBox.Show(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Typed input goes straight to the lookup, without the length and format checks that a scan
    ''' gets.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        CallStatusCheck()
    End Sub
End Class
