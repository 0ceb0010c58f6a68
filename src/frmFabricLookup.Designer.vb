<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFabricLookup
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
        Me.btnBack = New System.Windows.Forms.Button
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.btnLookup = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(47, 236)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(226, 44)
        Me.btnBack.TabIndex = 16
        Me.btnBack.Text = "Back"
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(3, 54)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(312, 23)
        Me.txtItem.TabIndex = 13
        '
        'dgParts
        '
        Me.dgParts.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgParts.Location = New System.Drawing.Point(3, 83)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(312, 147)
        Me.dgParts.TabIndex = 15
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(169, 28)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(146, 24)
        Me.btnLookup.TabIndex = 14
        Me.btnLookup.Text = "Lookup"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 19)
        Me.Label3.Text = "Serial Number:"
        '
        'frmFabricLookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.dgParts)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.Label3)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmFabricLookup"
        Me.Text = "Fabric Lookup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
