<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents btnMenuInventory As System.Windows.Forms.Button
    Friend WithEvents btnMenuShipment As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnLogin = New System.Windows.Forms.Button
        Me.btnMenuInventory = New System.Windows.Forms.Button
        Me.btnMenuShipment = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(17, 35)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(207, 50)
        Me.btnLogin.TabIndex = 0
        Me.btnLogin.Text = "Login"
        '
        'btnMenuInventory
        '
        Me.btnMenuInventory.Location = New System.Drawing.Point(17, 147)
        Me.btnMenuInventory.Name = "btnMenuInventory"
        Me.btnMenuInventory.Size = New System.Drawing.Size(207, 50)
        Me.btnMenuInventory.TabIndex = 4
        Me.btnMenuInventory.Text = "Inventory Menu"
        '
        'btnMenuShipment
        '
        Me.btnMenuShipment.Location = New System.Drawing.Point(17, 91)
        Me.btnMenuShipment.Name = "btnMenuShipment"
        Me.btnMenuShipment.Size = New System.Drawing.Size(207, 50)
        Me.btnMenuShipment.TabIndex = 5
        Me.btnMenuShipment.Text = "Shipment Menu"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(17, 226)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(207, 50)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "Exit (Version 2.0)"
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnMenuShipment)
        Me.Controls.Add(Me.btnMenuInventory)
        Me.Controls.Add(Me.btnLogin)
        Me.MinimizeBox = False
        Me.Name = "frmMainMenu"
        Me.Text = "Main Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
