<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu_Fabric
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
        Me.btnCount = New System.Windows.Forms.Button
        Me.btnMainMenu = New System.Windows.Forms.Button
        Me.btnLookup = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.btnEmptyRoll = New System.Windows.Forms.Button
        Me.btnSetLocation = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnCount
        '
        Me.btnCount.Location = New System.Drawing.Point(54, 153)
        Me.btnCount.Name = "btnCount"
        Me.btnCount.Size = New System.Drawing.Size(207, 35)
        Me.btnCount.TabIndex = 12
        Me.btnCount.Text = "Count"
        '
        'btnMainMenu
        '
        Me.btnMainMenu.Location = New System.Drawing.Point(54, 235)
        Me.btnMainMenu.Name = "btnMainMenu"
        Me.btnMainMenu.Size = New System.Drawing.Size(207, 35)
        Me.btnMainMenu.TabIndex = 11
        Me.btnMainMenu.Text = "Main Menu"
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(54, 194)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(207, 35)
        Me.btnLookup.TabIndex = 10
        Me.btnLookup.Text = "Lookup"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Location = New System.Drawing.Point(54, 30)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(207, 35)
        Me.btnCheckOut.TabIndex = 13
        Me.btnCheckOut.Text = "Check Out"
        '
        'btnEmptyRoll
        '
        Me.btnEmptyRoll.Location = New System.Drawing.Point(54, 71)
        Me.btnEmptyRoll.Name = "btnEmptyRoll"
        Me.btnEmptyRoll.Size = New System.Drawing.Size(207, 35)
        Me.btnEmptyRoll.TabIndex = 14
        Me.btnEmptyRoll.Text = "Empty Roll"
        '
        'btnSetLocation
        '
        Me.btnSetLocation.Location = New System.Drawing.Point(54, 112)
        Me.btnSetLocation.Name = "btnSetLocation"
        Me.btnSetLocation.Size = New System.Drawing.Size(207, 35)
        Me.btnSetLocation.TabIndex = 15
        Me.btnSetLocation.Text = "Set Location"
        '
        'frmMenu_Fabric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSetLocation)
        Me.Controls.Add(Me.btnEmptyRoll)
        Me.Controls.Add(Me.btnCheckOut)
        Me.Controls.Add(Me.btnCount)
        Me.Controls.Add(Me.btnMainMenu)
        Me.Controls.Add(Me.btnLookup)
        Me.MaximizeBox = False
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmMenu_Fabric"
        Me.Text = "Fabric Menu"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCount As System.Windows.Forms.Button
    Friend WithEvents btnMainMenu As System.Windows.Forms.Button
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnEmptyRoll As System.Windows.Forms.Button
    Friend WithEvents btnSetLocation As System.Windows.Forms.Button
End Class
