''' <summary>
''' Submenu that opens the shipment lookup and shipment load screens, keeping at most one of each
''' alive through its two fields. Going back disposes both screens and only hides this form, so the
''' main menu can show the same instance again.
''' </summary>
Public Class frmMenu_Shipment

    Private Lookup As frmLookup2
    Private ShipLoad As frmShipmentLoad

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' Each click disposes the form it made before and puts a new one in this field.
        If Lookup IsNot Nothing Then Lookup.Dispose()
        Lookup = New frmLookup2
        Lookup.Show()
        Lookup.EnableScanner()
    End Sub

    Private Sub btnMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click
        ' The fields keep their disposed forms, and the next open disposes them again before
        ' replacing them.
        If ShipLoad IsNot Nothing Then
            ShipLoad.Dispose()
        End If
        If Lookup IsNot Nothing Then
            Lookup.Dispose()
        End If
        Me.Hide()
    End Sub

    Private Sub btnShipmentLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShipmentLoad.Click
        If ShipLoad IsNot Nothing Then ShipLoad.Dispose()
        ShipLoad = New frmShipmentLoad
        ShipLoad.Show()
        ShipLoad.EnableScanner()
    End Sub

End Class
