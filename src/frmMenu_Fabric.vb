' Acts as the fabric submenu, opening the check-out, empty roll, set location, lookup and count
' forms. Each form is held in a field of its own. Every button follows the same pattern: dispose
' the form it opened last time, create a new one, then show it, so there is never more than one
' copy of each. The main menu button disposes any held forms and then hides this menu.
Imports System
Imports System.Data.SqlClient

Public Class frmMenu_Fabric
    Dim CheckOut As frmFabricCheckOut
    Dim EmptyRoll As frmFabricEmptyRoll
    Dim SetLocation As frmFabricSetLocation
    Dim Lookup As frmFabricLookup
    Dim Count As frmFabricCount
    ''' <summary>
    ''' All five fields are checked because any mix of them may be open. Disposing them here closes
    ''' those windows along with the menu.
    ''' </summary>
    Private Sub btnMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click
        If Not CheckOut Is Nothing Then
            CheckOut.Dispose()
        End If
        If Not EmptyRoll Is Nothing Then
            EmptyRoll.Dispose()
        End If
        If Not SetLocation Is Nothing Then
            SetLocation.Dispose()
        End If
        If Not Lookup Is Nothing Then
            Lookup.Dispose()
        End If
        If Not Count Is Nothing Then
            Count.Dispose()
        End If

        ' Only hides the form, so the fields keep their references. Reopening this menu and
        ' clicking a button disposes that old reference again before it is replaced.
        Me.Hide()
    End Sub

    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' Dispose runs before the new instance is created, so the earlier lookup window and its
        ' entered data are thrown away rather than reused.
        If Not Lookup Is Nothing Then Lookup.Dispose()
        Lookup = New frmFabricLookup
        Lookup.Show()
    End Sub

    Private Sub btnCount_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCount.Click
        If Not Count Is Nothing Then Count.Dispose()
        Count = New frmFabricCount
        Count.Show()
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If Not CheckOut Is Nothing Then CheckOut.Dispose()
        CheckOut = New frmFabricCheckOut
        CheckOut.Show()
    End Sub

    Private Sub btnEmptyRoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmptyRoll.Click
        If Not EmptyRoll Is Nothing Then EmptyRoll.Dispose()
        EmptyRoll = New frmFabricEmptyRoll
        EmptyRoll.Show()
    End Sub

    ''' <summary>
    ''' Set location follows the same replace-on-click pattern, so a second click discards any
    ''' location entered in the open window.
    ''' </summary>
    Private Sub btnSetLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetLocation.Click
        If Not SetLocation Is Nothing Then SetLocation.Dispose()
        SetLocation = New frmFabricSetLocation
        SetLocation.Show()
    End Sub
End Class
