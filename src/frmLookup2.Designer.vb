<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookup2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnLookup = New System.Windows.Forms.Button
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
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
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 19)
        Me.Label3.Text = "Desc/SN:"
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(88, 29)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(146, 24)
        Me.btnLookup.TabIndex = 1
        Me.btnLookup.Text = "Lookup"
        '
        'dgParts
        '
        Me.dgParts.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgParts.Location = New System.Drawing.Point(3, 90)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(312, 190)
        Me.dgParts.TabIndex = 2
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(3, 59)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(111, 23)
        Me.txtItem.TabIndex = 0
        '
        'txtSN
        '
        Me.txtSN.Location = New System.Drawing.Point(120, 59)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(111, 23)
        Me.txtSN.TabIndex = 4
        '
        'frmLookup2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(318, 295)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.dgParts)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.Label3)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmLookup2"
        Me.Text = "Lookup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSaveShipment As System.Windows.Forms.Button
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
End Class
