' Deletes a scanned or typed serial number from the trailer data table once the number is
' validated against work-order or manual-serial records. While the form is active the barcode
' reader is armed for one read at a time, and each successful scan is copied into txtSN and handed
' to ProcessBC, the same path the Enter key takes. DoFunctions keeps one command object and adds
' its parameters once per call, so the validation queries and the final DELETE all share those
' bound values.
Imports Symbol.Barcode

Public Class frmDeleteSNFromTrailer

    Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Dim myReadNotifyHandler As EventHandler = Nothing
    Dim myStatusNotifyHandler As EventHandler = Nothing
    Dim isReaderInitiated As Boolean = False

#Region "BarCode Section"
    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not frmMainMenu.SCANNERLIVE Then Exit Sub
        ' Any reader left from an earlier activation is terminated first, so coming back to the
        ' form never leaves two readers attached.
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        myScanSampleAPI = New MC3100ScannerApp.API()
        isReaderInitiated = myScanSampleAPI.InitReader()
        myScanSampleAPI.isBackground = False
        myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        ' StartRead(False) arms a single read, and myReader_ReadNotify re-arms the reader after
        ' each result.
        myScanSampleAPI.StartRead(False)
        txtSN.Focus()
    End Sub
    ''' <summary>
    ''' btnBack only hides the form, so this handler detaches and stops the reader, and Activated
    ''' builds a fresh one when the form is shown again.
    ''' </summary>
    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Not frmMainMenu.SCANNERLIVE Then Exit Sub
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End Sub
#End Region

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call ClearForm()
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Not frmMainMenu.SCANNERLIVE Then Exit Sub
        If Me.InvokeRequired Then
            ' The notification can arrive off the UI thread, so the same handler is re-invoked on
            ' the form's thread before any control is touched.
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
        Else
            Dim myReaderData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData
            Select Case myReaderData.Result
                Case Symbol.Results.SUCCESS
                    Call ProcessBC(myReaderData.Text)
                ' A canceled read is dropped with no message, and the reader is still re-armed
                ' below.
                Case Symbol.Results.CANCELED
                Case Else
                    MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString, "BC Error")
            End Select
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub ClearForm()
        txtSN.Text = ""
        txtSN.Focus()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' ChrW(13) is the Enter key, which submits a typed number through the same path as a scan.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Call ProcessBC(txtSN.Text)
        End If
    End Sub
    Private Sub ProcessBC(ByVal BC As String)
        ' DoFunctions reads txtSN rather than a parameter, so the scanned text must be placed in
        ' the box first.
        txtSN.Text = BC
        'Do the Function for the bar-code entered.
        If txtSN.Text <> "" Then
            Call DoFunctions()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub
    Private Sub DoFunctions()
        Dim sqlConnect As New SqlClient.SqlConnection()
        Dim sqlCommand As New SqlClient.SqlCommand()
        Dim sqlReader As SqlClient.SqlDataReader
        Dim Line As String
        Dim ValidSN As Boolean = False
        Dim SN As String = "", SKU As String = "", WO As String = ""
        If txtSN.Text = "" Then Exit Sub
        Try
            sqlConnect.ConnectionString = frmMainMenu.ConnectionString
            sqlConnect.Open()

            sqlCommand.Connection = sqlConnect
            ' A leading digit marks a work-order serial, so "1234567003" gives WO "1234567" and
            ' Line "003". It is looked up as WorkTicketNo "000001234567" and is valid when the
            ' GetValue result for 003 is at most that for QuantityOrdered.
            If IsNumeric(Mid(txtSN.Text, 1, 1)) Then
                SN = txtSN.Text
                WO = Mid(SN, 1, 7)
                Line = Mid(SN, 8, 3)
                If IsNumeric(Line) And IsNumeric(SN) Then
                    sqlCommand.CommandText = "SELECT ParentItemCode,QuantityOrdered FROM MAS_CALVEFEN.dbo.PM_WorkTicketHeader WHERE WorkTicketNo=@WorkOrder"
                    ' All four parameters are added even though this query uses only @WorkOrder,
                    ' because the command keeps them for the old-WO lookup and the DELETE below.
                    sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@SerialNumber", SqlDbType.VarChar)).Value = SN
                    sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@WorkOrder", SqlDbType.VarChar)).Value = "00000" & WO
                    sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                    sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                    sqlReader = sqlCommand.ExecuteReader

                    If sqlReader.Read() Then
                        If GetValue(Line) <= GetValue(CStr(sqlReader("QuantityOrdered"))) Then
                            ValidSN = True
                            SKU = Trim(CStr(sqlReader("ParentItemCode")))
                        Else
                            ValidSN = False
                        End If
                    End If
                    sqlReader.Close()
                Else
                    ValidSN = False
                End If
                ' The old-WO fallback only runs when both values are numeric, because only then
                ' were the parameters bound. It reuses the @WorkOrder value that is already padded
                ' with zeros.
                If Not ValidSN And IsNumeric(Line) And IsNumeric(SN) Then
                    'Check to see if it is an Old WO.
                    sqlCommand.CommandText = "SELECT ItemBillNumber FROM MAS_Reports.dbo.ShipLoadOldWO WHERE WorkOrder=@WorkOrder"
                    sqlReader = sqlCommand.ExecuteReader
                    If sqlReader.Read() Then
                        ValidSN = True
                        SKU = Trim(CStr(sqlReader("ItemBillNumber")))
                    End If
                    sqlReader.Close()
                End If

            Else
                SN = txtSN.Text

                ' Any serial that does not start with a digit can only match a manually entered
                ' serial in the SKU table.
                sqlCommand.CommandText = "SELECT SKU FROM MAS_Reports.dbo.ShipLoadManualSN WHERE SerialNumber=@SerialNumber"
                sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@SerialNumber", SqlDbType.VarChar)).Value = SN
                sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@WorkOrder", SqlDbType.VarChar)).Value = ""
                sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@ScannerID", SqlDbType.VarChar)).Value = frmMainMenu.ScannerID
                sqlCommand.Parameters.Add(New SqlClient.SqlParameter("@EnteredBy", SqlDbType.VarChar)).Value = frmMainMenu.CurrentUser
                sqlReader = sqlCommand.ExecuteReader

                If sqlReader.Read() Then
                    ValidSN = True
                    SKU = Trim(CStr(sqlReader("SKU")))
                End If
                sqlReader.Close()
            End If


            If ValidSN Then
                ' @SerialNumber was bound in whichever branch ran, and it equals the full text in
                ' txtSN. Every trailer row whose BC matches is removed.
                sqlCommand.CommandText = "DELETE FROM MAS_JALLANIX.dbo.ScannerTrailerData WHERE BC=@SerialNumber "
                sqlCommand.ExecuteNonQuery()
                Call ClearForm()

            Else
                MessageBox.Show("Invalid SN Entered.", "Invalid SN")
                txtSN.Text = ""
                txtSN.Focus()
            End If

        Catch ex As Exception
            ' Any database error is shown to the user, and the box keeps its text so the number
            ' can be retried.
            MessageBox.Show(ex.ToString())

        Finally
            ' The connection is closed here on both the success and error paths.
            sqlConnect.Close()
        End Try
    End Sub
End Class
