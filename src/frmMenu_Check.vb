' Acts as a submenu that opens the check-in, lookup and count forms, holding each opened form in a
' field of its own. Each button disposes the form it opened earlier before showing a new one. The
' main menu button disposes any form still held and hides this menu instead of closing it.
Imports System
Imports System.Data.SqlClient

Public Class frmMenu_Check
    Dim CheckIn As frmCheckIn
    Dim Lookup As frmLookup
    Dim Count As frmCount
    Private Sub btnMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainMenu.Click

        If Not CheckIn Is Nothing Then
            CheckIn.Dispose()
        End If

        If Not Lookup Is Nothing Then
            Lookup.Dispose()
        End If

        If Not Count Is Nothing Then
            Count.Dispose()
        End If

        ' Hiding rather than closing keeps this instance and its fields alive, so the menu can be
        ' shown again.
        Me.Hide()
    End Sub


    Private Sub btnLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookup.Click
        ' Disposing first closes an earlier lookup window rather than leaving it open beside the
        ' new one, so every click yields a fresh form.
        If Not Lookup Is Nothing Then Lookup.Dispose()
        Lookup = New frmLookup
        Lookup.Show()
    End Sub


    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        If Not CheckIn Is Nothing Then CheckIn.Dispose()
        CheckIn = New frmCheckIn
        CheckIn.Show()
    End Sub

    Private Sub btnCount_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCount.Click
        If Not Count Is Nothing Then Count.Dispose()
        Count = New frmCount
        Count.Show()
    End Sub

    Private Sub frmMenu_Check_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
