''' <summary>
''' A menu form that opens the finished-goods screens, keeping one field per screen so each button
''' has at most one live instance of its screen from this menu at a time. Every screen button
''' disposes the instance it made earlier, if any, then creates and shows a fresh one. The main-menu
''' button disposes every screen still held and hides this form instead of closing it.
''' </summary>
Public Class frmMenu_FinishedGoods

    'Dim Forms
    Private ShipLoad As frmShipmentLoad
    Private ShipLoadTxfr As frmShipmentLoadTxfr

    ''' <summary>
    ''' Every field stays Nothing until its button is first pressed, which is why each handler tests
    ''' for Nothing before calling Dispose.
    ''' </summary>
    Private TransferOut As frmTransferFG
    Private TransferIn As frmTransferFGIn

    Private LocationUpdate As frmLocationUpdateFG
    Private Count As frmCountFG
    Private Lookup As frmLookupFG


    Private Sub btnMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click

        'Close all menu windows before leaving
        If Not ShipLoad Is Nothing Then ShipLoad.Dispose()
        If Not ShipLoadTxfr Is Nothing Then ShipLoadTxfr.Dispose()

        If Not TransferOut Is Nothing Then TransferOut.Dispose()
        If Not TransferIn Is Nothing Then TransferIn.Dispose()

        If Not LocationUpdate Is Nothing Then LocationUpdate.Dispose()
        If Not Count Is Nothing Then Count.Dispose()
        If Not Lookup Is Nothing Then Lookup.Dispose()

        ' Hiding rather than closing keeps this menu instance, and its fields, for the next time
        ' it is shown.
        Me.Hide()

    End Sub

    Private Sub btnShipLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShipmentLoad.Click

        ' Each press disposes the screen it made before and keeps only the new one.
        If Not ShipLoad Is Nothing Then ShipLoad.Dispose()
        ShipLoad = New frmShipmentLoad
        ShipLoad.Show()

    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferOut.Click

        ' A second press discards the earlier Transfer Out screen along with anything entered on
        ' it, then shows a new one.
        If Not TransferOut Is Nothing Then TransferOut.Dispose()
        TransferOut = New frmTransferFG
        TransferOut.Show()

    End Sub

    Private Sub btnLocationUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationUpdate.Click

        If Not LocationUpdate Is Nothing Then LocationUpdate.Dispose()
        LocationUpdate = New frmLocationUpdateFG
        LocationUpdate.Show()

    End Sub

    Private Sub btnCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCount.Click

        If Not Count Is Nothing Then Count.Dispose()
        Count = New frmCountFG
        Count.Show()

    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click

        If Not Lookup Is Nothing Then Lookup.Dispose()
        Lookup = New frmLookupFG
        Lookup.Show()

    End Sub

    Private Sub btnTransferIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferIn.Click


        If Not TransferIn Is Nothing Then TransferIn.Dispose()
        TransferIn = New frmTransferFGIn
        TransferIn.Show()

    End Sub

    Private Sub btnShipmentLoadTxfr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShipmentLoadTxfr.Click

        ' Same replace-on-press rule as the other buttons, kept apart from ShipLoad so both
        ' shipment screens can be open together.
        If Not ShipLoadTxfr Is Nothing Then ShipLoadTxfr.Dispose()
        ShipLoadTxfr = New frmShipmentLoadTxfr
        ShipLoadTxfr.Show()

    End Sub

End Class
