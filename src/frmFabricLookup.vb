''' <summary>
''' Looks up where a fabric part is stored. A scanned or typed item code is stripped of "FR", passed
''' to FabricGetPartDS, and the first table of the result is shown in dgParts. Activated creates and
''' starts a fresh reader, and Deactivate detaches and stops it. A successful scan, the Lookup
''' button and the Enter key all run FindPart.
''' </summary>
Public Class frmFabricLookup
    ''' <summary>
    ''' Added to the grid on Load; FindPart maps it to the "PartLocation" table so its column widths
    ''' apply.
    ''' </summary>
    Private ts As New DataGridTableStyle
    '
    ' Non-UI state for the application
    Private myScanSampleAPI As MC3100ScannerApp.API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Terminates any reader left from an earlier activation before creating a new one, so only
        ' one API object holds the scanner.
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        myScanSampleAPI = New MC3100ScannerApp.API()
        ' Create the API object
        isReaderInitiated = myScanSampleAPI.InitReader()
        ' Initialize the reader
        myScanSampleAPI.isBackground = False
        ' Attach the event handler
        myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        ' Start reading in the foreground
        myScanSampleAPI.StartRead(False)
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' The API object stays alive until the next Activated terminates it; this relies on
        ' Activated having run first.
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
        dgParts.TableStyles.Add(ts)
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        ' If invoke is required then a different thread created the event (this is always the case)
        If Me.InvokeRequired = True Then
            ' Invoke the delegate on the proper thread with the specified arguments
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})

        Else ' No invoke is required
            ' Reached on the UI thread, either directly or after the Invoke above re-enters this
            ' method through the same handler.
            Dim myData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData()
            Select Case (myData.Result)
                Case Symbol.Results.SUCCESS
                    txtItem.Text = myData.Text
                    FindPart()

                Case Symbol.Results.E_SCN_READNOTASCANNED
                Case Else
                    ' Display an error 
                    MessageBox.Show("Error with BC Read: " & myData.Result.ToString(), "BC Error")
            End Select
            ' Restart the asynchronous read
            myScanSampleAPI.StartRead(False)
        End If

    End Sub


    Private Sub ClearForm()

        txtItem.Text = ""
        txtItem.Focus()
        dgParts.DataSource = Nothing
        dgParts.Update()

    End Sub

    Public Sub FindPart()
        ' Read before ClearForm empties txtItem; every "FR" is removed, not only a prefix, so
        ' "FR1234" becomes "1234".
        Dim SN As String = Replace(txtItem.Text, "FR", "")
        ClearForm()

        ' Empty input, or input that is only "FR", leaves nothing to look up and shows the message
        ' over an already cleared grid.
        If SN <> "" Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            dgParts.DataSource = FabricGetPartDS(SN).Tables(0)
            dgParts.Update()
            ts.MappingName = "PartLocation"
            dgParts.TableStyles(0).GridColumnStyles(0).Width = 120
            dgParts.TableStyles(0).GridColumnStyles(1).Width = 50
            dgParts.TableStyles(0).GridColumnStyles(2).Width = 50
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            MessageBox.Show("No Items Found.")
        End If

    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        FindPart()
    End Sub

    Private Sub txtItem_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItem.KeyPress
        ' Chr(13) is Enter, so Enter in the item box runs the same lookup as the button.
        If e.KeyChar = Chr(13) Then
            FindPart()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub dgParts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgParts.CurrentCellChanged

    End Sub
End Class
