<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu_FinishedGoods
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnTransferOut = New System.Windows.Forms.Button
        Me.btnLookup = New System.Windows.Forms.Button
        Me.btnMainMenu = New System.Windows.Forms.Button
        Me.btnCount = New System.Windows.Forms.Button
        Me.btnShipmentLoad = New System.Windows.Forms.Button
        Me.btnLocationUpdate = New System.Windows.Forms.Button
        Me.btnTransferIn = New System.Windows.Forms.Button
        Me.btnShipmentLoadTxfr = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnTransferOut
        '
        Me.btnTransferOut.Location = New System.Drawing.Point(11, 50)
        Me.btnTransferOut.Name = "btnTransferOut"
        Me.btnTransferOut.Size = New System.Drawing.Size(100, 35)
        Me.btnTransferOut.TabIndex = 4
        Me.btnTransferOut.Text = "Transfer Out"
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(11, 172)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(207, 35)
        Me.btnLookup.TabIndex = 6
        Me.btnLookup.Text = "Lookup"
        '
        'btnMainMenu
        '
        Me.btnMainMenu.Location = New System.Drawing.Point(11, 213)
        Me.btnMainMenu.Name = "btnMainMenu"
        Me.btnMainMenu.Size = New System.Drawing.Size(207, 35)
        Me.btnMainMenu.TabIndex = 7
        Me.btnMainMenu.Text = "Main Menu"
        '
        'btnCount
        '
        Me.btnCount.Location = New System.Drawing.Point(11, 131)
        Me.btnCount.Name = "btnCount"
        Me.btnCount.Size = New System.Drawing.Size(207, 35)
        Me.btnCount.TabIndex = 8
        Me.btnCount.Text = "Count"
        '
        'btnShipmentLoad
        '
        Me.btnShipmentLoad.Location = New System.Drawing.Point(11, 9)
        Me.btnShipmentLoad.Name = "btnShipmentLoad"
        Me.btnShipmentLoad.Size = New System.Drawing.Size(100, 35)
        Me.btnShipmentLoad.TabIndex = 9
        Me.btnShipmentLoad.Text = "Ship Load"
        '
        'btnLocationUpdate
        '
        Me.btnLocationUpdate.Location = New System.Drawing.Point(11, 91)
        Me.btnLocationUpdate.Name = "btnLocationUpdate"
        Me.btnLocationUpdate.Size = New System.Drawing.Size(207, 35)
        Me.btnLocationUpdate.TabIndex = 10
        Me.btnLocationUpdate.Text = "Location Update"
        '
        'btnTransferIn
        '
        Me.btnTransferIn.Location = New System.Drawing.Point(117, 50)
        Me.btnTransferIn.Name = "btnTransferIn"
        Me.btnTransferIn.Size = New System.Drawing.Size(101, 35)
        Me.btnTransferIn.TabIndex = 11
        Me.btnTransferIn.Text = "Transfer In"
        '
        'btnShipmentLoadTxfr
        '
        Me.btnShipmentLoadTxfr.Location = New System.Drawing.Point(117, 9)
        Me.btnShipmentLoadTxfr.Name = "btnShipmentLoadTxfr"
        Me.btnShipmentLoadTxfr.Size = New System.Drawing.Size(101, 35)
        Me.btnShipmentLoadTxfr.TabIndex = 12
        Me.btnShipmentLoadTxfr.Text = "Ship Load Txfr"
        '
        'frmMenu_FinishedGoods
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnShipmentLoadTxfr)
        Me.Controls.Add(Me.btnTransferIn)
        Me.Controls.Add(Me.btnLocationUpdate)
        Me.Controls.Add(Me.btnShipmentLoad)
        Me.Controls.Add(Me.btnCount)
        Me.Controls.Add(Me.btnMainMenu)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.btnTransferOut)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu_FinishedGoods"
        Me.Text = "Finished Goods Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTransferOut As System.Windows.Forms.Button
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents btnMainMenu As System.Windows.Forms.Button
    Friend WithEvents btnCount As System.Windows.Forms.Button
    Friend WithEvents btnShipmentLoad As System.Windows.Forms.Button
    Friend WithEvents btnLocationUpdate As System.Windows.Forms.Button
    Friend WithEvents btnTransferIn As System.Windows.Forms.Button
    Friend WithEvents btnShipmentLoadTxfr As System.Windows.Forms.Button
End Class
