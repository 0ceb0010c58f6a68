' Builds pallet loads by pairing one pallet code with carton codes and sending each pair to the
' server through PalletLoad. A scanned code whose character at frmMainMenu.KIT_PALLET_POS equals
' frmMainMenu.KIT_PALLET_CHAR fills txtPallet. Any other valid carton code fills txtCarton and
' triggers CallPalletLoad at once, which the Add Carton button also calls. After a send, only the
' carton box is cleared, so the pallet stays set for further cartons, and reads are switched on
' and off with form activation.
Option Explicit On 

Public Class frmKitPalletLoad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub EnableScanner()
        Barcode1.EnableScanner = True
    End Sub

    Public Sub DisableScanner()
        Barcode1.EnableScanner = False
    End Sub

    ''' <summary>
    ''' The pallet box is left as it is, so the next carton goes onto the same pallet.
    ''' </summary>
    Private Sub ClearForm()
        txtCarton.Text = ""
        txtCarton.Focus()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmKitPalletLoad_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        EnableScanner()
    End Sub

    Private Sub frmCheckIn_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        DisableScanner()
    End Sub

    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ClearForm()
        ' Focus ends on the pallet box, since a pallet is needed before any carton can be sent.
        txtPallet.Focus()
    End Sub

    Private Sub Scan(ByVal sender As Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles Barcode1.OnRead
        If readerData.Result = Symbol.Results.SUCCESS Then
            ProcessBC(readerData.Text)
        Else
            MessageBox.Show("Error with BC Read: " & readerData.Result.ToString, "BC Error")
        End If
    End Sub

    Private Sub ProcessBC(ByVal BC As String)
        ' Reads stay off while a code is handled and are switched back on at the end of every
        ' path, including after a server refusal.
        Barcode1.EnableScanner = False
        'check if a carton number or pallet code
        If Len(BC) > 3 Then
            ' Mid is 1-based; a pallet scan only fills txtPallet and sends nothing.
            If Mid(BC, frmMainMenu.KIT_PALLET_POS, 1) = frmMainMenu.KIT_PALLET_CHAR Then
                txtPallet.Text = BC
            Else
                ' A carton scanned before any pallet reaches CallPalletLoad, gets the Pallet and
                ' Carton message and stays in txtCarton, so after scanning the pallet the button
                ' must be pressed to send it.
                If ValidCartonNumber(BC) Then
                    txtCarton.Text = BC
                    CallPalletLoad()
                Else
                    MessageBox.Show("Invalid Barcode Scanned.", "Invalid BC")
                End If
            End If
        Else
            MessageBox.Show("Invalid Barcodes Scanned.", "Invalid BC")
        End If
        Barcode1.EnableScanner = True
    End Sub

    Private Sub CallPalletLoad()
        Dim Result As String
        ' If either box is empty, the message is shown and both entries are kept.
        If Not txtPallet.Text = "" And Not txtCarton.Text = "" Then
            ' A pallet typed by hand is checked only by ValidPalletNumber, not by the character
            ' test used for scans.
            If ValidPalletNumber(txtPallet.Text) Then
                If ValidCartonNumber(txtCarton.Text) Then
                    'send to the server
                    Result = PalletLoad(txtPallet.Text, txtCarton.Text)
                    If Not Result = "" Then
                        MessageBox.Show("Unable to Load Carton. Reason: " & Result, "Error")
                    End If

                    ' Clears the carton whether or not the server refused it, so a refused carton
                    ' must be scanned again.
                    ClearForm()
                Else
                    MessageBox.Show("Invalid Carton BC.", "Invalid BC")
                End If
            Else
                MessageBox.Show("Invalid Pallet BC.", "Invalid BC")
            End If
        Else
            MessageBox.Show("You must enter a Pallet and Carton.", "Invalid Info")
        End If
    End Sub

    Private Sub btnAddCarton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCarton.Click
        CallPalletLoad()
    End Sub
End Class
