<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu_MasterTickets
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
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnLocationUpdate = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.btnCount = New System.Windows.Forms.Button
        Me.btnMainMenu = New System.Windows.Forms.Button
        Me.btnLookup = New System.Windows.Forms.Button
        Me.btnTransfer = New System.Windows.Forms.Button
        Me.btnCheckIn = New System.Windows.Forms.Button
        Me.btnQuantityUpdate = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnLocationUpdate
        '
        Me.btnLocationUpdate.Location = New System.Drawing.Point(14, 92)
        Me.btnLocationUpdate.Name = "btnLocationUpdate"
        Me.btnLocationUpdate.Size = New System.Drawing.Size(105, 35)
        Me.btnLocationUpdate.TabIndex = 16
        Me.btnLocationUpdate.Text = "Loc. Update"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Location = New System.Drawing.Point(14, 10)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(105, 35)
        Me.btnCheckOut.TabIndex = 15
        Me.btnCheckOut.Text = "Check Out"
        '
        'btnCount
        '
        Me.btnCount.Location = New System.Drawing.Point(14, 133)
        Me.btnCount.Name = "btnCount"
        Me.btnCount.Size = New System.Drawing.Size(207, 35)
        Me.btnCount.TabIndex = 14
        Me.btnCount.Text = "Count"
        '
        'btnMainMenu
        '
        Me.btnMainMenu.Location = New System.Drawing.Point(14, 215)
        Me.btnMainMenu.Name = "btnMainMenu"
        Me.btnMainMenu.Size = New System.Drawing.Size(207, 35)
        Me.btnMainMenu.TabIndex = 13
        Me.btnMainMenu.Text = "Main Menu"
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(14, 174)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(207, 35)
        Me.btnLookup.TabIndex = 12
        Me.btnLookup.Text = "Lookup"
        '
        'btnTransfer
        '
        Me.btnTransfer.Location = New System.Drawing.Point(14, 51)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(207, 35)
        Me.btnTransfer.TabIndex = 11
        Me.btnTransfer.Text = "Transfer"
        '
        'btnCheckIn
        '
        Me.btnCheckIn.Location = New System.Drawing.Point(125, 10)
        Me.btnCheckIn.Name = "btnCheckIn"
        Me.btnCheckIn.Size = New System.Drawing.Size(96, 35)
        Me.btnCheckIn.TabIndex = 17
        Me.btnCheckIn.Text = "Check In"
        '
        'btnQuantityUpdate
        '
        Me.btnQuantityUpdate.Location = New System.Drawing.Point(125, 92)
        Me.btnQuantityUpdate.Name = "btnQuantityUpdate"
        Me.btnQuantityUpdate.Size = New System.Drawing.Size(96, 35)
        Me.btnQuantityUpdate.TabIndex = 18
        Me.btnQuantityUpdate.Text = "Qty Update"
        '
        'frmMenu_MasterTickets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnQuantityUpdate)
        Me.Controls.Add(Me.btnCheckIn)
        Me.Controls.Add(Me.btnLocationUpdate)
        Me.Controls.Add(Me.btnCheckOut)
        Me.Controls.Add(Me.btnCount)
        Me.Controls.Add(Me.btnMainMenu)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.btnTransfer)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu_MasterTickets"
        Me.Text = "Master Tickets Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLocationUpdate As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnCount As System.Windows.Forms.Button
    Friend WithEvents btnMainMenu As System.Windows.Forms.Button
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents btnCheckIn As System.Windows.Forms.Button
    Friend WithEvents btnQuantityUpdate As System.Windows.Forms.Button
End Class
