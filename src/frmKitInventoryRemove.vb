' Sends one kit or carton code to the server for removal, with the date held in dtDate, and hides
' the form once the server returns an empty result. Scanner reads follow form activation:
' Activated turns them on and Deactivate turns them off, unless MessageShown is set. Each message
' box is wrapped by setting MessageShown true and then false, so the deactivation and reactivation
' a modal box causes do not toggle the scanner. Scan passes successful reads to ProcessBC, which
' checks length and format, fills txtKit and calls CallCheckIn, the same routine the button uses.
Option Explicit On 

Public Class frmKitInventoryRemove

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' True only while a message box is open, so that Activated and Deactivate leave the scanner as
    ''' the surrounding code set it.
    ''' </summary>
    Private MessageShown As Boolean = False

    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub

    Private Sub ClearForm()
        txtKit.Text = ""
    End Sub

    ''' <summary>
    ''' Runs each time the form comes to the front, so a form shown again after Hide gets reads
    ''' switched back on.
    ''' </summary>
    Private Sub frmKitInventoryRemove_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not MessageShown Then
            EnableScanner()
        End If
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Not MessageShown Then
            DisableScanner()
        End If
    End Sub

    ''' <summary>
    ''' Load runs only the first time the form is shown, so txtKit is not cleared when a hidden form
    ''' is shown again.
    ''' </summary>
    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ClearForm()
        txtKit.Focus()
    End Sub

    ''' <summary>
    ''' A failed read only shows the result code; the scanner's enabled state is left unchanged.
    ''' </summary>
    Private Sub Scan(ByVal sender As Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        If readerData.Result = Symbol.Results.SUCCESS Then
            ProcessBC(readerData.Text)
        Else
            MessageShown = True
            System.Windows.Forms.MessageBox.Show("Error with BC Read: " & readerData.Result.ToString, "BC Error")
            MessageShown = False
        End If
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Reads are not switched back on at the end, since a removal hides the form; a refused
        ' scan or a server refusal turns them on again.
        Barcode1.EnableScanner = False
        ' Codes of three characters or fewer are refused before any format check; for example, a
        ' three-character scan shows the plural Invalid Barcodes message.
        If Len(BC) > 3 Then
            If ValidKitNumber(BC) Or ValidCartonNumber(BC) Then
                txtKit.Text = BC
                CallCheckIn()
            Else
                MessageShown = True
                System.Windows.Forms.MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
                MessageShown = False
                Barcode1.EnableScanner = True
            End If
        Else
            MessageShown = True
            System.Windows.Forms.MessageBox.Show("Invalid Barcodes Scanned.", "Invalid BC")
            MessageShown = False
            Barcode1.EnableScanner = True
        End If
    End Sub

    Private Sub CallCheckIn()
        If Not txtKit.Text = "" Then
            ' Both the check and the server call use the uppercased text, so what is sent matches
            ' what was validated.
            If ValidKitNumber(txtKit.Text.ToUpper) Or ValidCartonNumber(txtKit.Text.ToUpper) Then
                'send to the server
                ' dtDate is hidden, so the user cannot change the date sent.
                Dim Result As String = CountKitCartonRemove(dtDate.Value, txtKit.Text.ToUpper)
                ' An empty string from CountKitCartonRemove means success; any other text is shown
                ' as the reason, and reads are switched back on for another try.
                If Not Result = "" Then
                    MessageShown = True
                    System.Windows.Forms.MessageBox.Show("Unable to Remove Carton/Kit. Reason: " & Result, "Error")
                    MessageShown = False
                    Barcode1.EnableScanner = True
                Else
                    'good
                    'Checkin Successful so we hide.
                    Me.Hide()
                End If

            Else
                MessageShown = True
                System.Windows.Forms.MessageBox.Show("Invalid Carton/Kit Barcode.", "Invalid Info")
                MessageShown = False
            End If
        Else
            ' A scanned code always passes the length test, so an empty box here comes from
            ' pressing the button.
            MessageShown = True
            System.Windows.Forms.MessageBox.Show("You must enter Carton/Kit.", "Invalid Info")
            MessageShown = False
        End If
    End Sub


    Private Sub btnProcessKit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessKit.Click
        CallCheckIn()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub
End Class
