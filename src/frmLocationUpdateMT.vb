' Lets an operator pair a serial number with a location and an adjustment reason, then submit a
' location update. Scanner reads (only when frmMainMenu.SCANNERLIVE is set) and Enter key presses
' both feed ProcessBC. ProcessBC sorts each barcode into the serial or location box by its prefix
' or first character, and calls DoFunction once both boxes hold text. DoFunction checks the entry,
' validates the location, calls UpdateLocationMT and then resets the form through ClearForm. The
' reader object is rebuilt on every activation, and its read handler is detached on deactivation.
Imports System.Data.SqlClient

Public Class frmLocationUpdateMT

   Dim myScanSampleAPI As MC3100ScannerApp.API = Nothing
   Dim myReadNotifyHandler As EventHandler = Nothing
   Dim myStatusNotifyHandler As EventHandler = Nothing
   Dim isReaderInitiated As Boolean = False

   Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
      'Locate your MC3000 reader and initiate the attachment of this application to it
      If frmMainMenu.SCANNERLIVE Then
         ' A new API object is created on every activation, so any reader left from an earlier
         ' activation is terminated first.
         If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
         myScanSampleAPI = New MC3100ScannerApp.API
         isReaderInitiated = myScanSampleAPI.InitReader()

         myScanSampleAPI.isBackground = False
         myReadNotifyHandler = AddressOf myReader_ReadNotify
         myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)

         ' StartRead(False) arms a single read, and myReader_ReadNotify re-arms the reader after
         ' handling each result.
         myScanSampleAPI.StartRead(False)

      End If

   End Sub

   Private Sub Form_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
      'When you navigate away from your application, deattach and release the reader
      If frmMainMenu.SCANNERLIVE Then
         myScanSampleAPI.DetachReadNotify()
         myScanSampleAPI.StopRead()
      End If

   End Sub

   Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
      ' Purpose: This callback function will automatically get invoked every
      ' time a successful triggered read event occured. The RFID read process
      ' is done in background by the trigger event itself.
      If frmMainMenu.SCANNERLIVE Then
         If Me.InvokeRequired Then
            ' Scan callbacks can arrive off the UI thread. Invoking the same handler on the form's
            ' thread makes it re-enter and take the Else branch, where the text boxes can be
            ' touched.
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
         Else
            Dim readerData As Symbol.Barcode.ReaderData = myScanSampleAPI.Reader.GetNextReaderData()
            If readerData.Result = Symbol.Results.SUCCESS Then
               ProcessBC(readerData.Text)
            ElseIf readerData.Result = CType(&HA000001D, Symbol.Results) Then
               ' Format Validation of Label Response Text Failed
               ' meaning only a portion of the label was read and cannot be decoded completely
            Else
               MessageBox.Show("Error with BC Read: " + readerData.Result.ToString, "BC Error")
            End If

            ' The reader is re-armed after every outcome, including errors and partial reads, so
            ' the next trigger press is still received.
            myScanSampleAPI.StartRead(False)
         End If
      End If

   End Sub

   Private Sub From_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ClearForm()
      LoadReasons()
      txtSN.Focus()
   End Sub

   Private Sub ClearForm()
      txtSN.Text = ""
      ' With chkRetainLocation checked, the reason and location survive a clear, so each further
      ' serial scan submits straight away.
      If Not chkRetainLocation.Checked Then
         cmbReason.SelectedIndex = -1
         txtLocation.Text = ""
      End If
      txtSN.Focus()

   End Sub

   Private Sub ProcessBC(ByVal BC As String)

      ' Barcodes of two characters or fewer are rejected, which also guarantees the two-character
      ' prefix comparisons below have something to compare.
      If Len(BC) > 2 Then
         If Strings.Left(BC, 2) = frmMainMenu.MT_HEADER Then
            Dim tmpSN As String = Strings.Right(BC, Len(BC) - 2)
            ' Leading zeros are stripped, e.g. a header followed by "000123" gives "123". An
            ' all-zero serial shrinks to "", so DoFunction is not called.
            Do While Mid(tmpSN, 1, 1) = "0"
               tmpSN = Mid(tmpSN, 2, tmpSN.Length - 1)
            Loop
            txtSN.Text = tmpSN
            If txtLocation.Text <> "" And txtSN.Text <> "" Then
               DoFunction()
            End If
         ElseIf Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
            txtLocation.Text = Strings.Right(BC, Len(BC) - 2)
            If txtLocation.Text <> "" And txtSN.Text <> "" Then
               DoFunction()
            End If

         ElseIf Char.IsLetter(CChar(Strings.Left(BC, 1))) Then
            If Strings.Left(BC, 1) = "B" Then
               txtSN.Text = BC
               If txtLocation.Text <> "" And txtSN.Text <> "" Then
                  DoFunction()
               End If
            Else
               txtLocation.Text = BC
               If txtLocation.Text <> "" And txtSN.Text <> "" Then
                  DoFunction()
               End If

            End If
         Else
            txtSN.Text = BC
            If txtLocation.Text <> "" And txtSN.Text <> "" Then
               DoFunction()
            End If

         End If

      Else
         MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")

      End If

   End Sub

   Private Sub LoadReasons()
      Dim com As New SqlClient.SqlCommand
      Dim cn As New SqlClient.SqlConnection

      Try
         Cursor.Current = Cursors.WaitCursor
         cmbReason.Items.Clear()
         cn.ConnectionString = frmMainMenu.ConnectionString
         cn.Open()
         com.Connection = cn
         com.CommandText = "SELECT ID,Name FROM AdjustmentReason ORDER BY Name"
         Dim dr As SqlDataReader = com.ExecuteReader
         While dr.Read
            ' Each ListItem keeps the reason's ID alongside its display name, so DoFunction can
            ' read the ID back from the selected item.
            cmbReason.Items.Add(New ListItem(CStr(dr.Item("ID")), CStr(dr.Item("Name"))))
         End While
         dr.Close()

      Catch ex As Exception
         MessageBox.Show(ex.ToString)
      Finally
         ' Resets the cursor and closes the connection whether or not loading failed.
         Cursor.Current = Cursors.Default
         cn.Close()
      End Try

   End Sub

   Private Sub DoFunction()
      ' Because scans call this automatically, a missing reason is reported here even though both
      ' boxes were filled by scanning.
      If txtSN.Text <> "" And txtLocation.Text <> "" And cmbReason.SelectedIndex >= 0 Then
         If ValidLocation(txtLocation.Text, "MT") Then
            Dim errorMessage As String = UpdateLocationMT(txtSN.Text, txtLocation.Text, CLng(GetValue(CType(cmbReason.SelectedItem, ListItem).ID)))
            If errorMessage <> "" Then
               MessageBox.Show("Unable to Update Location. Reason: " + errorMessage, "Error")
            End If
            ' The form is cleared whether or not the update returned an error message.
            ClearForm()
         Else
            MessageBox.Show("Invalid Location.", "Invalide Location")

         End If

      Else
         MessageBox.Show("You must enter a Reason, SN, and Location.", "Invalid Info")
      End If

   End Sub

   Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
      ' The form is hidden rather than closed, so its fields and reader object remain on the
      ' instance.
      Me.Hide()
   End Sub

   Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
      ' Enter runs typed text through the same barcode rules as a scan.
      If e.KeyChar = Chr(13) Then
         ProcessBC(txtSN.Text)
      End If
   End Sub

   Private Sub txtLocation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
      ' Typed text here is classified by ProcessBC, so a location starting with a digit or "B"
      ' lands in the serial box.
      If e.KeyChar = Chr(13) Then
         ProcessBC(txtLocation.Text)
      End If
   End Sub

   Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
      DoFunction()
   End Sub

   End Class
