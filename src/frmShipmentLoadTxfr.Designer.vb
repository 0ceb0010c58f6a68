<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShipmentLoadTxfr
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
        Me.btnLookup = New System.Windows.Forms.Button
        Me.txtLoadID2 = New System.Windows.Forms.TextBox
        Me.btnBack = New System.Windows.Forms.Button
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLoadID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTransferID = New System.Windows.Forms.TextBox
        Me.txtTransferID2 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(124, 263)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(111, 37)
        Me.btnLookup.TabIndex = 24
        Me.btnLookup.Text = "Lookup"
        '
        'txtLoadID2
        '
        Me.txtLoadID2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtLoadID2.Location = New System.Drawing.Point(241, 3)
        Me.txtLoadID2.MaxLength = 10
        Me.txtLoadID2.Name = "txtLoadID2"
        Me.txtLoadID2.Size = New System.Drawing.Size(105, 26)
        Me.txtLoadID2.TabIndex = 23
        Me.txtLoadID2.Visible = False
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(3, 263)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(115, 37)
        Me.btnBack.TabIndex = 22
        Me.btnBack.Text = "Back"
        '
        'dgParts
        '
        Me.dgParts.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgParts.Location = New System.Drawing.Point(3, 93)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(232, 165)
        Me.dgParts.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 19)
        Me.Label1.Text = "Load:"
        '
        'txtLoadID
        '
        Me.txtLoadID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtLoadID.Location = New System.Drawing.Point(50, 3)
        Me.txtLoadID.MaxLength = 10
        Me.txtLoadID.Name = "txtLoadID"
        Me.txtLoadID.Size = New System.Drawing.Size(185, 26)
        Me.txtLoadID.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 19)
        Me.Label3.Text = "SN:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(50, 63)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(185, 26)
        Me.txtSN.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 19)
        Me.Label2.Text = "Txfr:"
        '
        'txtTransferID
        '
        Me.txtTransferID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferID.Location = New System.Drawing.Point(50, 33)
        Me.txtTransferID.MaxLength = 10
        Me.txtTransferID.Name = "txtTransferID"
        Me.txtTransferID.Size = New System.Drawing.Size(185, 26)
        Me.txtTransferID.TabIndex = 28
        '
        'txtTransferID2
        '
        Me.txtTransferID2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferID2.Location = New System.Drawing.Point(241, 33)
        Me.txtTransferID2.MaxLength = 10
        Me.txtTransferID2.Name = "txtTransferID2"
        Me.txtTransferID2.Size = New System.Drawing.Size(105, 26)
        Me.txtTransferID2.TabIndex = 31
        Me.txtTransferID2.Visible = False
        '
        'frmShipmentLoadTxfr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtTransferID2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTransferID)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.txtLoadID2)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.dgParts)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLoadID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSN)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShipmentLoadTxfr"
        Me.Text = "Shipment Load & Txfr"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents txtLoadID2 As System.Windows.Forms.TextBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLoadID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTransferID As System.Windows.Forms.TextBox
    Friend WithEvents txtTransferID2 As System.Windows.Forms.TextBox
End Class
