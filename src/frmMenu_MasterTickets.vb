''' <summary>
''' Menu that opens any of seven forms and tracks the most recent instance of each in its own field.
''' Each button disposes the form of that kind it opened before, creates a fresh one and shows it
''' modelessly. This leaves at most one open form per field. Main Menu disposes every tracked form
''' and then hides this menu.
''' </summary>
Public Class frmMenu_MasterTickets

    Private CheckOut As frmCheckOutMT
    Private CheckIn As frmCheckInMT
    Private Transfer As frmTransferMT
    Private LocationUpdate As frmLocationUpdateMT
    Private QuantityUpdate As frmQuantityUpdateMT
    Private Count As frmCountMT
    Private Lookup As frmLookupMT

    Private Sub btnMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click

        'Ensure that all the forms are disposed of properly
        If Not (CheckOut Is Nothing) Then CheckOut.Dispose()
        If Not (CheckIn Is Nothing) Then CheckIn.Dispose()
        If Not (Transfer Is Nothing) Then Transfer.Dispose()
        If Not (LocationUpdate Is Nothing) Then LocationUpdate.Dispose()
        If Not (QuantityUpdate Is Nothing) Then QuantityUpdate.Dispose()
        If Not (Count Is Nothing) Then Count.Dispose()
        If Not (Lookup Is Nothing) Then Lookup.Dispose()

        ' Hide rather than Close keeps this instance and its fields alive. The fields still refer
        ' to the disposed forms, and the next button click disposes that form again before
        ' replacing it.
        Me.Hide()

    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' Each click disposes the form it built before and keeps the new one in this field, so
        ' Main Menu can dispose it.
        If Not (CheckOut Is Nothing) Then CheckOut.Dispose()
        CheckOut = New frmCheckOutMT
        ' Show returns at once, so the menu stays usable while the form is open, and a second
        ' click replaces it with a new blank instance.
        CheckOut.Show()
    End Sub

    ''' <summary>
    ''' The remaining buttons follow the same dispose, create and show order as Check Out, each with
    ''' its own field.
    ''' </summary>
    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        If Not (CheckIn Is Nothing) Then CheckIn.Dispose()
        CheckIn = New frmCheckInMT
        CheckIn.Show()
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        If Not (Transfer Is Nothing) Then Transfer.Dispose()
        Transfer = New frmTransferMT
        Transfer.Show()
    End Sub

    Private Sub btnLocationUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationUpdate.Click
        If Not (LocationUpdate Is Nothing) Then LocationUpdate.Dispose()
        LocationUpdate = New frmLocationUpdateMT
        LocationUpdate.Show()
    End Sub

    Private Sub btnQuantityUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuantityUpdate.Click
        If Not (QuantityUpdate Is Nothing) Then QuantityUpdate.Dispose()
        QuantityUpdate = New frmQuantityUpdateMT
        QuantityUpdate.Show()
    End Sub

    Private Sub btnCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCount.Click
        If Not (Count Is Nothing) Then Count.Dispose()
        Count = New frmCountMT
        Count.Show()
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        If Not (Lookup Is Nothing) Then Lookup.Dispose()
        Lookup = New frmLookupMT
        Lookup.Show()
    End Sub

End Class
