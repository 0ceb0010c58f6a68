<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu_Kit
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
        Me.btnMainMenu = New System.Windows.Forms.Button
        Me.btnCheckIn = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.btnStatusUpdate = New System.Windows.Forms.Button
        Me.btnKitPrep = New System.Windows.Forms.Button
        Me.btnInventory = New System.Windows.Forms.Button
        Me.btnKitStatusCheck = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnMainMenu
        '
        Me.btnMainMenu.Location = New System.Drawing.Point(16, 211)
        Me.btnMainMenu.Name = "btnMainMenu"
        Me.btnMainMenu.Size = New System.Drawing.Size(207, 35)
        Me.btnMainMenu.TabIndex = 6
        Me.btnMainMenu.Text = "Main Menu"
        '
        'btnCheckIn
        '
        Me.btnCheckIn.Location = New System.Drawing.Point(16, 12)
        Me.btnCheckIn.Name = "btnCheckIn"
        Me.btnCheckIn.Size = New System.Drawing.Size(207, 35)
        Me.btnCheckIn.TabIndex = 1
        Me.btnCheckIn.Text = "Check In"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Location = New System.Drawing.Point(16, 51)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(207, 35)
        Me.btnCheckOut.TabIndex = 2
        Me.btnCheckOut.Text = "Check Out"
        '
        'btnStatusUpdate
        '
        Me.btnStatusUpdate.Location = New System.Drawing.Point(16, 266)
        Me.btnStatusUpdate.Name = "btnStatusUpdate"
        Me.btnStatusUpdate.Size = New System.Drawing.Size(207, 35)
        Me.btnStatusUpdate.TabIndex = 3
        Me.btnStatusUpdate.Text = "Status Update"
        Me.btnStatusUpdate.Visible = False
        '
        'btnKitPrep
        '
        Me.btnKitPrep.Location = New System.Drawing.Point(16, 92)
        Me.btnKitPrep.Name = "btnKitPrep"
        Me.btnKitPrep.Size = New System.Drawing.Size(207, 35)
        Me.btnKitPrep.TabIndex = 4
        Me.btnKitPrep.Text = "Kit Prep"
        '
        'btnInventory
        '
        Me.btnInventory.Location = New System.Drawing.Point(16, 171)
        Me.btnInventory.Name = "btnInventory"
        Me.btnInventory.Size = New System.Drawing.Size(207, 35)
        Me.btnInventory.TabIndex = 5
        Me.btnInventory.Text = "Inventory"
        '
        'btnKitStatusCheck
        '
        Me.btnKitStatusCheck.Location = New System.Drawing.Point(16, 132)
        Me.btnKitStatusCheck.Name = "btnKitStatusCheck"
        Me.btnKitStatusCheck.Size = New System.Drawing.Size(207, 35)
        Me.btnKitStatusCheck.TabIndex = 7
        Me.btnKitStatusCheck.Text = "Kit Status Check"
        '
        'frmMenu_Kit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.btnKitStatusCheck)
        Me.Controls.Add(Me.btnInventory)
        Me.Controls.Add(Me.btnKitPrep)
        Me.Controls.Add(Me.btnStatusUpdate)
        Me.Controls.Add(Me.btnCheckOut)
        Me.Controls.Add(Me.btnMainMenu)
        Me.Controls.Add(Me.btnCheckIn)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "frmMenu_Kit"
        Me.Text = "frmMenu_Kit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnMainMenu As System.Windows.Forms.Button
    Friend WithEvents btnCheckIn As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnStatusUpdate As System.Windows.Forms.Button
    Friend WithEvents btnKitPrep As System.Windows.Forms.Button
    Friend WithEvents btnInventory As System.Windows.Forms.Button
    Friend WithEvents btnKitStatusCheck As System.Windows.Forms.Button
End Class
