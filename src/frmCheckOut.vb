''' <summary>
''' A check-out form that collects a part number, location and line, either scanned or typed, and
''' submits them to CheckOutBC. The scanner is on only while the form is active. Each read goes from
''' Scan to ProcessBC, which places a prefixed value in its field, treats the completion code as a
''' submit, or checks the value as a part number. A submit needs a part number and a location, and
''' clearing afterwards keeps the line value.
''' </summary>
Public Class frmCheckOut

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Code Fully Implemented"


    Public Sub EnableScanner()
        Me.Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Me.Barcode1.EnableScanner = False
    End Sub

    ''' <summary>
    ''' txtLine is not cleared, so a scanned line carries over to the next check-out.
    ''' </summary>
    Private Sub ClearForm()
        Me.txtPartNumber.Text = ""
        Me.txtLocation.Text = ""
        Me.txtPartNumber.Focus()
    End Sub

#End Region


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmCheckOut_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        EnableScanner()
    End Sub

    Private Sub frmCheckOut_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearForm()
    End Sub


#Region "BC Scanning Code"

    Private Sub Scan(ByVal sender As Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        ' This is an event handler for the OnRead event.

        ' Copy the data to the UI contol:
        If (readerData.Result = Symbol.Results.SUCCESS) Then
            ProcessBC(readerData.Text)
        Else
            MessageBox.Show("Error with BC Read: " & readerData.Result.ToString(), "BC Error")
        End If
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Reads are blocked while this scan is handled, including any message box or check-out
        ' call, and re-enabled at the end.
        Barcode1.EnableScanner = False

        ' Scans of 3 characters or fewer are rejected, since a header scan needs its prefix plus
        ' data. A 7-character location scan leaves the last 5 characters as the location.
        If Len(BC) > 3 Then
            ' The two-character location header is tested before the three-character line header,
            ' so the order decides which field a scan fills.
            If Strings.Left(BC, 2) = frmMainMenu.LOCATION_HEADER Then
                Me.txtLocation.Text = Strings.Right(BC, Len(BC) - 2)
            ElseIf Strings.Left(BC, 3) = frmMainMenu.LINE_HEADER Then
                Me.txtLine.Text = Strings.Right(BC, Len(BC) - 3)
            ElseIf BC = frmMainMenu.COMPLETE_BC Then
                CallCheckOut()
            Else
                ' A ValidPartNumber result of 0 means the part number is accepted.
                If ValidPartNumber(BC) = 0 Then
                    Me.txtPartNumber.Text = BC
                Else
                    MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC")
        End If

        Barcode1.EnableScanner = True

    End Sub

    Private Sub CallCheckOut()

        ' Line may be blank; only part number and location are required.
        If Me.txtPartNumber.Text <> "" And Me.txtLocation.Text <> "" Then
            Dim checkOutErr As String = CheckOutBC(Me.txtPartNumber.Text, Me.txtLocation.Text, txtLine.Text)
            ' An empty string means success. The form is cleared either way, so a failed part must
            ' be entered again.
            If checkOutErr <> "" Then
                MessageBox.Show("Unable to Check Out Part. Reason: " & checkOutErr, "Error")
            End If

            ClearForm()
        Else
            MessageBox.Show("You must enter a Location and Part Number.", "Invalid Info")
        End If

    End Sub

#End Region 'BC codes

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        CallCheckOut()
    End Sub

End Class
