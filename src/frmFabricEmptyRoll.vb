' Checks in empty fabric rolls by serial number. The scanner lifecycle matches the count form:
' each activation replaces the API instance, hooks myReader_ReadNotify and starts a read, and
' deactivation detaches and stops it. A scanned or typed value must carry the fabric serial
' prefix. ProcessBC strips that prefix and calls CallCheckIn at once, which submits the serial and
' clears the box.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports SelriRa.MC3100ScannerApp

Public Class frmFabricEmptyRoll
    Inherits System.Windows.Forms.Form
    Private myScanSampleAPI As API = Nothing
    Private myReadNotifyHandler As EventHandler = Nothing
    Private myStatusNotifyHandler As EventHandler = Nothing
    Private isReaderInitiated As Boolean = False

    Private Sub frmCheckIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Terminates any reader left from an earlier activation before creating a new one.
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
            ' Re-runs the handler through Invoke so the text box is only touched on the UI thread.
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
            ' Another read is started after every notification, including errors.
            myScanSampleAPI.StartRead(False)
        End If
    End Sub

    Private Sub ClearForm()
        txtSN.Text = ""
        txtSN.Focus()
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Values of two characters or fewer are rejected; for a 9-character scan the last 7
        ' characters become the serial.
        If Len(BC) > 2 Then
            If Strings.Left(BC, 2) = frmMainMenu.FABRIC_SN_HEADER Then
                txtSN.Text = Strings.Right(BC, Len(BC) - 2)
                ' No second field is needed, so every valid scan submits immediately.
                CallCheckIn()
            Else
                MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If
    End Sub

    Private Sub CallCheckIn()
        If txtSN.Text <> "" Then
            ' An empty return means success; any other text is shown as the failure reason.
            Dim ErrMsg As String = CheckInFabricEmptyRoll(txtSN.Text)
            If ErrMsg <> "" Then
                MessageBox.Show("Unable to Check In Empty Roll. Reason: " & ErrMsg, "Error")
            End If
            ' The serial is cleared whether or not the check-in failed.
            ClearForm()
        Else
            MessageBox.Show("You must enter a SN.", "Invalid Info")
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub txtPartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Enter sends typed text through ProcessBC, so a typed serial must include the prefix.
        If e.KeyChar = ChrW(13) Then
            ProcessBC(txtSN.Text)
        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        CallCheckIn()
    End Sub
End Class
