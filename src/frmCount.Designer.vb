<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSaveShipment = New System.Windows.Forms.Button
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPartNumber = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.chkUpdateItem = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "Back"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(16, 194)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(207, 35)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Clear"
        '
        'btnSaveShipment
        '
        Me.btnSaveShipment.Location = New System.Drawing.Point(16, 143)
        Me.btnSaveShipment.Name = "btnSaveShipment"
        Me.btnSaveShipment.Size = New System.Drawing.Size(207, 35)
        Me.btnSaveShipment.TabIndex = 10
        Me.btnSaveShipment.Text = "Save Shipment"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Enabled = False
        Me.txtCustomerName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtCustomerName.Location = New System.Drawing.Point(7, 91)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(225, 26)
        Me.txtCustomerName.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(226, 19)
        Me.Label8.Text = "Customer"
        '
        'txtOrderID
        '
        Me.txtOrderID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtOrderID.Location = New System.Drawing.Point(7, 26)
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(225, 26)
        Me.txtOrderID.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(7, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(226, 19)
        Me.Label6.Text = "Enter order number to ship"
        '
        'txtPartNumber
        '
        Me.txtPartNumber.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtPartNumber.Location = New System.Drawing.Point(3, 109)
        Me.txtPartNumber.Name = "txtPartNumber"
        Me.txtPartNumber.Size = New System.Drawing.Size(226, 26)
        Me.txtPartNumber.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 19)
        Me.Label3.Text = "Part Number:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 19)
        Me.Label4.Text = "Location:"
        '
        'txtLocation
        '
        Me.txtLocation.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtLocation.Location = New System.Drawing.Point(3, 50)
        Me.txtLocation.MaxLength = 10
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(225, 26)
        Me.txtLocation.TabIndex = 2
        '
        'chkUpdateItem
        '
        Me.chkUpdateItem.Checked = True
        Me.chkUpdateItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateItem.Location = New System.Drawing.Point(31, 188)
        Me.chkUpdateItem.Name = "chkUpdateItem"
        Me.chkUpdateItem.Size = New System.Drawing.Size(176, 20)
        Me.chkUpdateItem.TabIndex = 5
        Me.chkUpdateItem.Text = "Update Item Bin Location"
        '
        'frmCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(318, 295)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkUpdateItem)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPartNumber)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmCount"
        Me.Text = "Count"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSaveShipment As System.Windows.Forms.Button
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents txtPartNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents chkUpdateItem As System.Windows.Forms.CheckBox
End Class
