<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu_Shipment
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnMainMenu As System.Windows.Forms.Button
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents btnShipmentLoad As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnMainMenu = New System.Windows.Forms.Button
        Me.btnLookup = New System.Windows.Forms.Button
        Me.btnShipmentLoad = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnMainMenu
        '
        Me.btnMainMenu.Location = New System.Drawing.Point(16, 214)
        Me.btnMainMenu.Name = "btnMainMenu"
        Me.btnMainMenu.Size = New System.Drawing.Size(207, 50)
        Me.btnMainMenu.TabIndex = 10
        Me.btnMainMenu.Text = "Main Menu"
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(16, 91)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(207, 50)
        Me.btnLookup.TabIndex = 9
        Me.btnLookup.Text = "Lookup"
        '
        'btnShipmentLoad
        '
        Me.btnShipmentLoad.Location = New System.Drawing.Point(16, 35)
        Me.btnShipmentLoad.Name = "btnShipmentLoad"
        Me.btnShipmentLoad.Size = New System.Drawing.Size(207, 50)
        Me.btnShipmentLoad.TabIndex = 8
        Me.btnShipmentLoad.Text = "Shipment Load"
        '
        'frmMenu_Shipment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(318, 295)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnMainMenu)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.btnShipmentLoad)
        Me.MinimizeBox = False
        Me.Name = "frmMenu_Shipment"
        Me.Text = "Shipment Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
