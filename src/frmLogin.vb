Public Class frmLogin
    Dim ScannerEnabled As Boolean = False

    Public Sub EnableScanner()
        ScannerEnabled = True
    End Sub

    Public Sub DisableScanner()
        ScannerEnabled = False
    End Sub

    Private Sub ClearForm()
        txtUserID.Text = ""
        txtUserID.Focus()
    End Sub

    Private Sub frmLogin_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        DisableScanner()
    End Sub

    ''' <summary>
    ''' Checks the user ID against the users table. A known user is logged in and the form hides,
    ''' so the main menu comes back with its menus enabled.
    ''' </summary>
    Private Sub DoLogin()
        Dim Msg As String
        If txtUserID.Text = "" Then
            MessageBox.Show("Enter a User ID.", "No User ID", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            Msg = MainMod.UserLogin(txtUserID.Text)
            If Msg <> "" Then
                MessageBox.Show("Unable to Login. Reason: " & Msg, "Error", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                Me.Hide()
            End If
        End If
        ClearForm()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        DoLogin()
    End Sub

    Private Sub txtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserID.KeyPress
        If e.KeyChar = Chr(13) Then
            DoLogin()
        End If
    End Sub
End Class
