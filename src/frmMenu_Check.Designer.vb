<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu_Check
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
        Me.btnCheckIn = New System.Windows.Forms.Button
        Me.btnLookup = New System.Windows.Forms.Button
        Me.btnMainMenu = New System.Windows.Forms.Button
        Me.btnCount = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnCheckIn
        '
        Me.btnCheckIn.Location = New System.Drawing.Point(56, 13)
        Me.btnCheckIn.Name = "btnCheckIn"
        Me.btnCheckIn.Size = New System.Drawing.Size(207, 35)
        Me.btnCheckIn.TabIndex = 4
        Me.btnCheckIn.Text = "Check In"
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(56, 95)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(207, 35)
        Me.btnLookup.TabIndex = 6
        Me.btnLookup.Text = "Lookup"
        '
        'btnMainMenu
        '
        Me.btnMainMenu.Location = New System.Drawing.Point(56, 136)
        Me.btnMainMenu.Name = "btnMainMenu"
        Me.btnMainMenu.Size = New System.Drawing.Size(207, 35)
        Me.btnMainMenu.TabIndex = 7
        Me.btnMainMenu.Text = "Main Menu"
        '
        'btnCount
        '
        Me.btnCount.Location = New System.Drawing.Point(56, 54)
        Me.btnCount.Name = "btnCount"
        Me.btnCount.Size = New System.Drawing.Size(207, 35)
        Me.btnCount.TabIndex = 8
        Me.btnCount.Text = "Count"
        '
        'frmMenu_Check
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCount)
        Me.Controls.Add(Me.btnMainMenu)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.btnCheckIn)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu_Check"
        Me.Text = "Finished Goods Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCheckIn As System.Windows.Forms.Button
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents btnMainMenu As System.Windows.Forms.Button
    Friend WithEvents btnCount As System.Windows.Forms.Button
End Class
