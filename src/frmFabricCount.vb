' Counts fabric items at a location from scanner reads or typed entries. Each activation builds a
' fresh scanner API, hooks myReader_ReadNotify and starts a read, and deactivation detaches and
' stops it. Scanned or typed text goes through ProcessBC, which uses the two-character prefix to
' fill either the part box or the location box. CallCount submits the pair once both boxes are
' filled. Only the part box is cleared afterwards, so the location stays set for the following
' scans.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports SelriRa.MC3100ScannerApp

Public Class frmFabricCount
    Inherits System.Windows.Forms.Form
    Private myScanSampleAPI As API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' A reader from an earlier activation is terminated first, because deactivation only stops
        ' and detaches it.
        If Not myScanSampleAPI Is Nothing Then myScanSampleAPI.TermReader()
        myScanSampleAPI = New SelriRa.MC3100ScannerApp.API
        isReaderInitiated = myScanSampleAPI.InitReader()
        myScanSampleAPI.isBackground = False
        myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
        myScanSampleAPI.AttachReadNotify(myReadNotifyHandler)
        myScanSampleAPI.StartRead(False)
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        myScanSampleAPI.DetachReadNotify()
        myScanSampleAPI.StopRead()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If InvokeRequired Then
            ' Scanner notifications may arrive off the UI thread, so the same handler is re-run
            ' through Invoke and the Else branch touches the text boxes only on the UI thread.
            Me.Invoke(myReadNotifyHandler, New Object() {Sender, e})
        Else
            Dim myReaderData As Symbol.Barcode.ReaderData
            myReaderData = myScanSampleAPI.Reader.GetNextReaderData()
            If myReaderData.Result = Symbol.Results.SUCCESS Then
                With myReaderData
                    ProcessBC(.Text)
                End With
            ElseIf myReaderData.Result <> CType(&HA000001D, Symbol.Results) Then
                '' Scanner Error
                MessageBox.Show("Error with BC Read: " & myReaderData.Result.ToString, "BC Error")
            End If
            ' A read is started again after every notification, whether it succeeded, failed, or
            ' returned the one excluded result code.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub ClearForm()
        txtPartNumber.Text = ""
        txtPartNumber.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Values of two characters or fewer are rejected, so a stripped value keeps at least one
        ' character: a 10-character scan keeps its last 8.
        If Len(BC) > 2 Then
            If Strings.Left(BC, 2) = frmMainMenu.FABRIC_SN_HEADER Then
                txtPartNumber.Text = Strings.Right(BC, Len(BC) - 2)
                ' A part scan is counted at once only if a location is already set.
                If txtLocation.Text <> "" Then
                    CallCount()
                End If
            ElseIf Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                txtLocation.Text = Strings.Right(BC, Len(BC) - 2)
                ' A typed location is left in the part box; a part left there is counted.
                If txtPartNumber.Text = BC Then txtPartNumber.Text = ""
                ' Scanning a location while a part is still in its box triggers the count, so the
                ' two scans can come in either order.
                If txtLocation.Text <> "" And txtPartNumber.Text <> "" Then
                    CallCount()
                End If
            Else
                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub CallCount()
        If txtLocation.Text <> "" And txtPartNumber.Text <> "" Then
            ' The location must pass ValidLocation for the Fabric type; on failure both boxes are
            ' kept for correction.
            If ValidLocation(txtLocation.Text, "Fabric") Then
                Dim ErrMsg As String = FabricCountBC(txtLocation.Text, txtPartNumber.Text)
                If ErrMsg <> "" Then
                    MessageBox.Show("Unable to Count Part. Reason: " & ErrMsg, "Error")
                End If
                ' The part box is cleared after success and after a reported failure alike.
                ClearForm()
            Else
                MessageBox.Show("Invalid Location.", "Invalide Location")
            End If
        Else
            MessageBox.Show("Invalid Location/Serial Number.", "Invalid Location/Serial Number")
        End If
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPartNumber.KeyPress
        ' Enter (character 13) sends typed text through the same prefix check as a scan, so typed
        ' entries need the header too.
        If e.KeyChar = ChrW(13) Then
            ProcessBC(txtPartNumber.Text)
        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        CallCount()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub txtLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged

    End Sub
End Class
