Imports CoreLab.Oracle

''' <summary>
''' Checks a typed kit in at a table (a location whose description starts with "T") with the status
''' At Table. The menu starts no scanner for this screen.
''' </summary>
Public Class frmKitPrep

    Private Sub ClearForm()
        txtKit.Text = ""
        txtKit.Focus()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub frmKitPrep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLocations()
        ClearForm()
    End Sub

    Private Sub LoadLocations()
        Dim cn As New OracleConnection
        Dim cm As New OracleCommand
        Dim dr As OracleDataReader
        Try
            cn.ConnectionString = frmMainMenu.ConnectionString
            cn.Open()
            cm.CommandType = CommandType.Text
            cm.Connection = cn
            cm.CommandText = "SELECT LOC_ID,LOC_DESC FROM LOCS WHERE LOC_DESC LIKE 'T%' ORDER BY LOC_DESC"
            dr = cm.ExecuteReader
            ' Both lists are filled together, so an index in one names the same table in the other.
            While dr.Read
                cmbLocation.Items.Add(dr("LOC_DESC"))
                cmbLocationID.Items.Add(dr("LOC_ID"))
            End While
            cn.Commit()
        Catch ex As OracleException
            MessageBox.Show(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub CallKitPrep()
        Dim strError As String
        If txtKit.Text <> "" And cmbLocation.SelectedIndex >= 0 Then
            If ValidKitNumber(txtKit.Text.ToUpper) Then
                strError = CheckInBCKit(txtKit.Text.ToUpper, CStr(cmbLocationID.Items(cmbLocation.SelectedIndex)), frmMainMenu.KIT_STATUS_AT_TABLE)
                If strError <> "" Then
                    MessageBox.Show("Unable to Prep Kit. Reason: " & strError, "Error")
                End If
                ' The table stays for the next kit.
                ClearForm()
            Else
                MessageBox.Show("Invalid Kit Number.", "Invalid Info")
            End If
        Else
            MessageBox.Show("You must enter Kit Number & Table.", "Invalid Info")
        End If
    End Sub

    Private Sub btnPrep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrep.Click
        CallKitPrep()
    End Sub
End Class
