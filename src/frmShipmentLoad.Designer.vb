<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShipmentLoad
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
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.txtSN = New System.Windows.Forms.TextBox
		Me.dgParts = New System.Windows.Forms.DataGrid
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtOrder = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		'
		'mainMenu1
		'
		Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
		Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
		'
		'MenuItem1
		'
		Me.MenuItem1.Text = "Back"
		'
		'MenuItem2
		'
		Me.MenuItem2.Text = "Lookup"
		'
		'txtSN
		'
		Me.txtSN.Location = New System.Drawing.Point(58, 52)
		Me.txtSN.Name = "txtSN"
		Me.txtSN.Size = New System.Drawing.Size(180, 23)
		Me.txtSN.TabIndex = 1
		'
		'dgParts
		'
		Me.dgParts.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.dgParts.Location = New System.Drawing.Point(8, 82)
		Me.dgParts.Name = "dgParts"
		Me.dgParts.Size = New System.Drawing.Size(307, 211)
		Me.dgParts.TabIndex = 2
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(49, 19)
		Me.Label3.Text = "Order:"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 51)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(49, 19)
		Me.Label1.Text = "SN:"
		'
		'txtOrder
		'
		Me.txtOrder.Location = New System.Drawing.Point(58, 29)
		Me.txtOrder.Name = "txtOrder"
		Me.txtOrder.Size = New System.Drawing.Size(180, 23)
		Me.txtOrder.TabIndex = 0
		'
		'frmShipmentLoad
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.AutoScroll = True
		Me.ClientSize = New System.Drawing.Size(318, 296)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtOrder)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtSN)
		Me.Controls.Add(Me.dgParts)
		Me.Controls.Add(Me.Label3)
		Me.Menu = Me.mainMenu1
		Me.Name = "frmShipmentLoad"
		Me.Text = "Ship Load"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents txtSN As System.Windows.Forms.TextBox
	Friend WithEvents dgParts As System.Windows.Forms.DataGrid
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

End Class
