''' <summary>
''' Submenu that opens the count and lookup screens, keeping at most one of each alive through its
''' two fields. Going back disposes both screens and only hides this form, so the main menu can show
''' the same instance again.
''' </summary>
Public Class frmMenu_Inventory

    Private Count As frmCount
    Private Lookup As frmLookup

    Private Sub btnCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCount.Click
        ' Each click disposes the form it made before and puts a new one in this field.
        If Count IsNot Nothing Then Count.Dispose()
        Count = New frmCount
        Count.Show()
        Count.EnableScanner()
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        If Lookup IsNot Nothing Then Lookup.Dispose()
        Lookup = New frmLookup
        Lookup.Show()
        Lookup.EnableScanner()
    End Sub

    Private Sub btnMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click
        ' The fields keep their disposed forms, and the next open disposes them again before
        ' replacing them.
        If Count IsNot Nothing Then
            Count.Dispose()
        End If
        If Lookup IsNot Nothing Then
            Lookup.Dispose()
        End If
        Me.Hide()
    End Sub
End Class
