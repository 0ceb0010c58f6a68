' Loads rolls onto a shipment by checking each scanned roll against the pick list of one order.
' Barcodes from either text box go to ProcessBC: a PT_HEADER code loads the order's pick list into
' dt and the grid, and an SN_HEADER code or any other code is validated and passed to LoadPart.
' LoadPart matches the roll to a pick-list row, first by item ID and then by description, and adds
' or removes the roll through MainMod before reloading the pick list. A roll cannot be processed
' until a pick list has filled dt, and OrderID holds the order that added rolls are posted to.
Imports System.Data.SqlClient
Public Class frmShipmentLoad
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Added to the grid once in the Load handler; LoadPickList maps it to the PICKLIST table and
	''' sets its column styles by position.
	''' </summary>
	Dim ts As New DataGridTableStyle
	''' <summary>
	''' Pick-list rows for the current order, replaced on each LoadPickList. Positions used: 0 entry
	''' ID, 1 item shown in prompts, 2 ordered qty, 3 scanned qty, 4 item ID, 5 part for lookup, 7
	''' description. A row count of zero is how ProcessBC tells that no pick list is loaded.
	''' </summary>
	Dim dt As New DataTable
	''' <summary>
	''' Set only when an order barcode is processed; LoadPart posts rolls to it and compares a
	''' roll's order against it.
	''' </summary>
	Dim OrderID As String
	''' <summary>
	''' At most one lookup window is held; it is disposed before being replaced and when this form
	''' is hidden.
	''' </summary>
	Dim Lookup As frmLookup2

    ''' <summary>
    ''' Turned off at the start of each processing step, back on at its end, and off when the form
    ''' deactivates.
    ''' </summary>
    Private ScannerEnabled As Boolean = False

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

    Public Sub EnableScanner()
        ScannerEnabled = True
    End Sub

    Public Sub DisableScanner()
        ScannerEnabled = False
    End Sub

	''' <summary>
	''' Only the grid binding is dropped; dt keeps its rows, so its row count still reflects the
	''' last loaded pick list.
	''' </summary>
	Private Sub ClearForm()

		txtSN.Text = ""
		txtOrder.Focus()
		dgParts.DataSource = Nothing
		dgParts.Update()

	End Sub

	''' <summary>
	''' Hides the form rather than closing it, so dt, OrderID and the grid style stay as they are
	''' for the next time it is shown.
	''' </summary>
	Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

		If Not Lookup Is Nothing Then
			Lookup.Dispose()
		End If

		Me.Hide()

	End Sub

	''' <summary>
	''' Opens a new lookup window and, if a grid row is current and a pick list is loaded, searches
	''' it for column 5 of that row.
	''' </summary>
	Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

		Dim Row As Long, Part As String

		Row = dgParts.CurrentCell.RowNumber

		If Not Lookup Is Nothing Then Lookup.Dispose()
		Lookup = New frmLookup2
		Lookup.Show()
        Lookup.EnableScanner()

		If Row >= 0 And dt.Rows.Count > 0 Then

			Part = dt.Rows(Row).Item(5).ToString

			Lookup.txtItem.Text = Part
			Lookup.FindPart()

		End If

	End Sub

    Private Sub frmShipmentLoad_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.DisableScanner()
    End Sub

    ''' <summary>
    ''' Routes a barcode by its two-character prefix. A code of 2 characters or fewer is rejected.
    ''' For example, the PT_HEADER prefix followed by 12345 loads order 12345. The SN_HEADER prefix
    ''' followed by a serial validates that serial. Any other code is resolved to a roll ID as a
    ''' whole.
    ''' </summary>
    Private Sub ProcessBC(ByVal BC As String)
        Me.DisableScanner()

        If Len(BC) > 2 Then

			' The first two characters are upper-cased before the comparison.
			If UCase(Strings.Left(BC, 2)) = frmMainMenu.PT_HEADER Then
				txtOrder.Text = Strings.Right(BC, Len(BC) - 2)
				OrderID = txtOrder.Text
				Me.LoadPickList(OrderID)

			ElseIf UCase(Strings.Left(BC, 2)) = frmMainMenu.SN_HEADER Then
				If dt.Rows.Count > 0 Then
					' Result codes as handled here: 0 means the roll can be added, 1 not received,
					' 2 already shipped, 3 deleted, and any other value means not found.
					Dim ValidPart As Integer = MainMod.ValidPartNumber(Strings.Right(BC, Len(BC) - 2))
					If ValidPart = 0 Then
						txtSN.Text = Strings.Right(BC, Len(BC) - 2)
						Me.LoadPart(txtSN.Text)
					ElseIf ValidPart = 1 Then
						MessageBox.Show("Roll not Received. Roll must be received into inventory before adding to shipment.", "Roll Not Received", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
					ElseIf ValidPart = 2 Then
						MessageBox.Show("Roll already Shipped on another shipment.", "Roll Already Shipped", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
					ElseIf ValidPart = 3 Then
						MessageBox.Show("Roll Deleted from System.", "Roll Deleted", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
					Else
						MessageBox.Show("Roll SN Not Found.", "Roll Not Found", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

					End If
				Else
					MessageBox.Show("No Picklist Loaded.", "No Picklist Loaded", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
				End If

			Else
				If dt.Rows.Count > 0 Then
					Dim RollID As Long
					' With no known prefix, the entire barcode is turned into a roll ID, and that
					' ID is checked the same way as a serial.
					RollID = MainMod.GetRollID(BC)
					Dim ValidPart As Integer = MainMod.ValidPartNumber(CStr(RollID))
                    If ValidPart = 0 Then
                        txtSN.Text = RollID
                        Me.LoadPart(txtSN.Text)
					ElseIf ValidPart = 1 Then
						MessageBox.Show("Roll not Received. Roll must be received into inventory before adding to shipment.", "Roll Not Received", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
					ElseIf ValidPart = 2 Then
						MessageBox.Show("Roll already Shipped on another shipment.", "Roll Already Shipped", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
					ElseIf ValidPart = 3 Then
						MessageBox.Show("Roll Deleted from System.", "Roll Deleted", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
					Else
						MessageBox.Show("Roll SN Not Found.", "Roll Not Found", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

					End If

				Else
					MessageBox.Show("No Picklist Loaded.", "No Picklist Loaded", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
				End If
			End If
		Else
			MessageBox.Show("Invalid Barcodes Scanned.", "Invalide BC", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
		End If

		Me.EnableScanner()
	End Sub

	''' <summary>
	''' Pressing Enter in the serial box sends its text through the same prefix routing, so an order
	''' barcode typed here also loads an order.
	''' </summary>
	Private Sub txtItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress

		If e.KeyChar = Chr(13) Then
			Me.DisableScanner()
			ProcessBC(txtSN.Text)
			Me.EnableScanner()
		End If

	End Sub

	''' <summary>
	''' Pressing Enter in the order box also runs full routing, so a serial entered here is treated
	''' as a roll.
	''' </summary>
	Private Sub txtLoad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrder.KeyPress

		If e.KeyChar = Chr(13) Then
			Me.DisableScanner()
			ProcessBC(txtOrder.Text)
			Me.EnableScanner()
		End If

	End Sub

	Private Sub frmShipmentLoad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' The style is added once here; LoadPickList later edits it through TableStyles(0).
		ClearForm()
		dgParts.TableStyles.Add(ts)

	End Sub

	''' <summary>
	''' Adds, removes or rejects one roll against the loaded pick list, based on the order the roll
	''' is already scanned to.
	''' </summary>
	Private Sub LoadPart(ByVal SN As String)
		Dim RollOrderID As String, RollItemID As String, RollQty As Double, RollDesc As String, i As Long
		Dim Add As Boolean = False, Ans As DialogResult

		Dim GoodPart As Boolean = False, responsevar As Boolean = True
		Dim PLEntryID As String = ""

		Me.DisableScanner()

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		RollOrderID = MainMod.GetScanOrderID(SN)
		System.Windows.Forms.Cursor.Current = Cursors.Default

		' A value of 0 means the roll is on no order yet. The next branch handles the current
		' order, and the final branch handles any other order.
		If MainMod.GetValue(RollOrderID) = 0 Then 'verify roll is not on any other order

			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			RollItemID = MainMod.GetItemID(SN) ' get the item ID from the roll
			RollDesc = MainMod.GetItemDescription(SN) 'get the item description from the roll
			RollQty = MainMod.GetValue(MainMod.GetItemQty(SN)) 'get QTY on the roll
			System.Windows.Forms.Cursor.Current = Cursors.Default

			' The first pass matches by item ID. A declined over-quantity prompt does not stop the
			' loop, so a later row with the same item ID can still take the roll.
			For i = 0 To dt.Rows.Count - 1
				If dt.Rows(i).Item(4) = RollItemID Then
					Add = True ' if it is on the picklist, set add = true so we know we can add it to the order, as we have found an item ID match

					' Column 3 is the scanned qty and column 2 is the ordered qty. Example:
					' scanned 80 plus a 30-unit roll gives 110, which is over 100 ordered, so the
					' user is asked.
					If MainMod.GetValue(dt.Rows(i).Item(3)) + RollQty > MainMod.GetValue(dt.Rows(i).Item(2)) Then

						Ans = MessageBox.Show("This Roll will exceed the Order Qty Remaining Balance, do you still want to add the roll?", "Qty Over", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If Ans = Windows.Forms.DialogResult.Yes Then
                            responsevar = True
                        Else
                            responsevar = False
                        End If

					Else
                        responsevar = True
					End If

                    If responsevar Then
                        PLEntryID = dt.Rows(i).Item(0) ' this is the picklist entry ID
                        GoodPart = True
                        Exit For
                    End If

				End If
			Next
			' if we have not found it on the order, then due to mistakes in tagging rolls with the wrong SKU, we
			' now want to search not by the item ID but by the item description. and if we find
			' a match we probably want to substitute that roll as it is the same exact item, it just has the wrong part
			' number on it
			If Not Add Then
				' The second pass runs only if no row matched by item ID. A row qualifies when its
				' column 7 equals the roll's description after trimming. Add becomes true only
				' when the user accepts the substitution.
				For i = 0 To dt.Rows.Count - 1
					If Trim(dt.Rows(i).Item(7)) = Trim(RollDesc) Then ' verify the descriptions match

						Ans = MessageBox.Show("This Roll was not an exact match, would you like to use it in place of Item: " & dt.Rows(i).Item(1) & "?", "Item Substitution", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

						If Ans = Windows.Forms.DialogResult.Yes Then
							Add = True ' if it is on the picklist, set add = true so we know we can add it to the order, as we have found an item ID match

                            If MainMod.GetValue(dt.Rows(i).Item(3)) + RollQty > MainMod.GetValue(dt.Rows(i).Item(2)) Then

                                Ans = MessageBox.Show("This Roll will exceed the Order Qty Remaining Balance, do you still want to add the roll?", "Qty Over", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                If Ans = Windows.Forms.DialogResult.Yes Then
                                    responsevar = True
                                Else
                                    responsevar = False
                                End If

                            Else
                                responsevar = True
                            End If

                            If responsevar Then
                                PLEntryID = dt.Rows(i).Item(0) ' this is the picklist entry ID
                                GoodPart = True
                                Exit For
                            End If


						End If

					End If

				Next
			End If

			' If Add is true but GoodPart is false, the user declined every over-quantity prompt,
			' so nothing is posted and no message is shown.
			If Add And GoodPart Then
				System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
				' After posting, the pick list is reloaded so that the scanned qty in column 3
				' reflects this roll.
				MainMod.AddRollToShipment(OrderID, PLEntryID, SN)
				LoadPickList(OrderID)
				System.Windows.Forms.Cursor.Current = Cursors.Default
			ElseIf Not Add Then
				MessageBox.Show("This SKU cannot be found on this Order.", "SKU Not On Order", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
			End If
		ElseIf MainMod.GetValue(RollOrderID) = OrderID Then
			Dim RemoveAns As DialogResult = MessageBox.Show("This Roll was previously scanned for this Order, do you want to remove it?", "Remove Roll From Order", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
			If RemoveAns = Windows.Forms.DialogResult.Yes Then
				System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
				MainMod.RemoveRollFromShipment(SN)
				LoadPickList(OrderID)
				System.Windows.Forms.Cursor.Current = Cursors.Default
			End If
		Else
			MessageBox.Show("This Roll has been scanned to another Order.", "Roll Scanned for Differnt Order", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
		End If

		' The serial box is cleared in every outcome so it is ready for the next scan.
		txtSN.Text = ""
		Me.EnableScanner()

	End Sub

	Private Sub LoadPickList(ByVal OrderID As String)

		Me.DisableScanner()
		' Clears the serial box and unbinds the grid before the new rows are bound.
		ClearForm()

		If OrderID <> "" Then
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' Only the first table of the returned set is used, and it replaces dt entirely.
			dt = MainMod.GetPickListDS(OrderID).Tables(0)
			dgParts.DataSource = dt
			dgParts.Update()

			ts.MappingName = "PICKLIST"
			' Columns 0 to 5 are given zero width, which hides them, so only the two description
			' columns are visible. This needs at least eight column styles.
			dgParts.TableStyles(0).GridColumnStyles(0).Width = 0
			dgParts.TableStyles(0).GridColumnStyles(0).HeaderText = "Row"
			dgParts.TableStyles(0).GridColumnStyles(1).Width = 0
			dgParts.TableStyles(0).GridColumnStyles(1).HeaderText = "Item"
			dgParts.TableStyles(0).GridColumnStyles(2).Width = 0
			dgParts.TableStyles(0).GridColumnStyles(2).HeaderText = "Ord"
			dgParts.TableStyles(0).GridColumnStyles(3).Width = 0
			dgParts.TableStyles(0).GridColumnStyles(3).HeaderText = "Scan"
			dgParts.TableStyles(0).GridColumnStyles(4).Width = 0
			dgParts.TableStyles(0).GridColumnStyles(4).HeaderText = "Item ID"
			dgParts.TableStyles(0).GridColumnStyles(5).Width = 0
			dgParts.TableStyles(0).GridColumnStyles(5).HeaderText = "Description"
			dgParts.TableStyles(0).GridColumnStyles(6).Width = 250
			dgParts.TableStyles(0).GridColumnStyles(6).HeaderText = "Description"
			dgParts.TableStyles(0).GridColumnStyles(7).Width = 100
			dgParts.TableStyles(0).GridColumnStyles(7).HeaderText = "Description 2"

			System.Windows.Forms.Cursor.Current = Cursors.Default
			' An empty result means the order ID did not match, and the order box is cleared for a
			' retry.
			If dt.Rows.Count = 0 Then
				MessageBox.Show("Order not found. Please try again.", "Order Not Found", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
				txtOrder.Text = ""
				txtOrder.Focus()
			Else
				Dim i As Long, Complete As Boolean = True

				System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
				' The order counts as complete when no row has ordered qty above scanned qty.
				' Example: rows of 100/100 and 50/60 are complete, but a row of 100/90 is not.
				For i = 0 To dt.Rows.Count - 1
					If MainMod.GetValue(dt.Rows(i).Item(2).ToString) > MainMod.GetValue(dt.Rows(i).Item(3).ToString) Then
						Complete = False
					End If
				Next
				System.Windows.Forms.Cursor.Current = Cursors.Default
				If Complete = True Then
					MessageBox.Show("This shipment is complete.", "Shipment Complete", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
				End If

			End If

			' Focus moves to the serial box after any load with a non-empty order ID, ready for
			' roll scans.
			txtSN.Focus()

		Else
			MessageBox.Show("No Order Found.", "No Order Found", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
		End If

		Me.EnableScanner()

	End Sub

	Private Sub DecodeControl1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub txtOrder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrder.TextChanged

	End Sub

	Private Sub txtSN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSN.TextChanged

	End Sub

End Class
