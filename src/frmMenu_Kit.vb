''' <summary>
''' Opens one child form for each kit task from this menu and keeps a field for each, so the forms
''' can be disposed later. Each button handler disposes any earlier instance of its form, creates a
''' new one and shows it. For the scanning screens it then calls EnableScanner, after Show. The
''' main-menu button disposes every child form still referenced and hides this menu instead of
''' closing it, so the menu and its fields survive for the next visit.
''' </summary>
Public Class frmMenu_Kit

    Private PalletLoad As frmKitPalletLoad
    Private CheckIn As frmKitCheckIn
    Private Checkout As frmKitCheckOut
    Private StatusUpdate As frmKitStatusUpdate
    Private KitPrep As frmKitPrep
    Private Inventory As frmKitInventory
    Private KitStatus As frmKitStatusCheck

    Private Sub btnMainMenu_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click
        If PalletLoad IsNot Nothing Then
            PalletLoad.Dispose()
        End If

        If CheckIn IsNot Nothing Then
            CheckIn.Dispose()
        End If

        If Checkout IsNot Nothing Then
            Checkout.Dispose()
        End If

        If StatusUpdate IsNot Nothing Then
            StatusUpdate.Dispose()
        End If

        If KitPrep IsNot Nothing Then
            KitPrep.Dispose()
        End If

        If Inventory IsNot Nothing Then
            Inventory.Dispose()
        End If

        If KitStatus IsNot Nothing Then
            KitStatus.Dispose()
        End If

        ' Hiding rather than closing keeps this form alive, so its fields still point at the
        ' disposed children when the menu is shown again.
        Me.Hide()
    End Sub

    Private Sub btnPalletLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PalletLoad = New frmKitPalletLoad
        PalletLoad.Show()
        PalletLoad.EnableScanner()
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        ' Disposing the earlier instance first means repeated clicks replace the open check-in
        ' form instead of stacking another one.
        If CheckIn IsNot Nothing Then CheckIn.Dispose()
        CheckIn = New frmKitCheckIn
        CheckIn.Show()
        CheckIn.EnableScanner()
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If Checkout IsNot Nothing Then Checkout.Dispose()
        Checkout = New frmKitCheckOut
        Checkout.Show()
        Checkout.EnableScanner()
    End Sub

    Private Sub btnStatusUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatusUpdate.Click
        If StatusUpdate IsNot Nothing Then StatusUpdate.Dispose()
        StatusUpdate = New frmKitStatusUpdate
        StatusUpdate.Show()
        StatusUpdate.EnableScanner()
    End Sub

    Private Sub btnKitPrep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKitPrep.Click
        If KitPrep IsNot Nothing Then KitPrep.Dispose()
        KitPrep = New frmKitPrep
        ' KitPrep and Inventory are shown without an EnableScanner call, unlike the other task
        ' forms.
        KitPrep.Show()
    End Sub

    Private Sub btnInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInventory.Click
        If Inventory IsNot Nothing Then Inventory.Dispose()
        Inventory = New frmKitInventory
        Inventory.Show()
    End Sub

    Private Sub btnKitStatusCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKitStatusCheck.Click
        If KitStatus IsNot Nothing Then KitStatus.Dispose()
        KitStatus = New frmKitStatusCheck
        KitStatus.Show()
        KitStatus.EnableScanner()
    End Sub
End Class
