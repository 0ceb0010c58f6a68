<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferMT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Friend WithEvents txtTransferID2 As System.Windows.Forms.TextBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTransferID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMasterTicketQty As System.Windows.Forms.TextBox
    Friend WithEvents txtTransferQty As System.Windows.Forms.TextBox
    Friend WithEvents txtPartID As System.Windows.Forms.TextBox
    Friend WithEvents txtTransferItemID As System.Windows.Forms.TextBox
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.btnLookup = New System.Windows.Forms.Button()
        Me.txtTransferID2 = New System.Windows.Forms.TextBox()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.dgParts = New System.Windows.Forms.DataGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTransferID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMasterTicketQty = New System.Windows.Forms.TextBox()
        Me.txtTransferQty = New System.Windows.Forms.TextBox()
        Me.txtPartID = New System.Windows.Forms.TextBox()
        Me.txtTransferItemID = New System.Windows.Forms.TextBox()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(84, 266)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(70, 37)
        Me.btnLookup.TabIndex = 32
        Me.btnLookup.Text = "Lookup"
        '
        'txtTransferID2
        '
        Me.txtTransferID2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferID2.Location = New System.Drawing.Point(74, 294)
        Me.txtTransferID2.MaxLength = 10
        Me.txtTransferID2.Name = "txtTransferID2"
        Me.txtTransferID2.Size = New System.Drawing.Size(121, 26)
        Me.txtTransferID2.TabIndex = 31
        Me.txtTransferID2.Visible = False
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(3, 266)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(76, 37)
        Me.btnBack.TabIndex = 30
        Me.btnBack.Text = "Back"
        '
        'dgParts
        '
        Me.dgParts.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgParts.Location = New System.Drawing.Point(3, 113)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(232, 147)
        Me.dgParts.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 19)
        Me.Label1.Text = "Txfr:"
        '
        'txtTransferID
        '
        Me.txtTransferID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferID.Location = New System.Drawing.Point(50, 3)
        Me.txtTransferID.MaxLength = 10
        Me.txtTransferID.Name = "txtTransferID"
        Me.txtTransferID.Size = New System.Drawing.Size(185, 26)
        Me.txtTransferID.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 19)
        Me.Label3.Text = "SN:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(50, 32)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(185, 26)
        Me.txtSN.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 19)
        Me.Label2.Text = "Master Ticket Qty / Transfer Qty:"
        '
        'txtMasterTicketQty
        '
        Me.txtMasterTicketQty.Enabled = False
        Me.txtMasterTicketQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtMasterTicketQty.Location = New System.Drawing.Point(5, 81)
        Me.txtMasterTicketQty.MaxLength = 10
        Me.txtMasterTicketQty.Name = "txtMasterTicketQty"
        Me.txtMasterTicketQty.Size = New System.Drawing.Size(99, 26)
        Me.txtMasterTicketQty.TabIndex = 37
        '
        'txtTransferQty
        '
        Me.txtTransferQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferQty.Location = New System.Drawing.Point(110, 81)
        Me.txtTransferQty.MaxLength = 10
        Me.txtTransferQty.Name = "txtTransferQty"
        Me.txtTransferQty.Size = New System.Drawing.Size(120, 26)
        Me.txtTransferQty.TabIndex = 36
        '
        'txtPartID
        '
        Me.txtPartID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtPartID.Location = New System.Drawing.Point(141, 294)
        Me.txtPartID.MaxLength = 10
        Me.txtPartID.Name = "txtPartID"
        Me.txtPartID.Size = New System.Drawing.Size(120, 26)
        Me.txtPartID.TabIndex = 55
        Me.txtPartID.Visible = False
        '
        'txtTransferItemID
        '
        Me.txtTransferItemID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferItemID.Location = New System.Drawing.Point(88, 326)
        Me.txtTransferItemID.MaxLength = 10
        Me.txtTransferItemID.Name = "txtTransferItemID"
        Me.txtTransferItemID.Size = New System.Drawing.Size(120, 26)
        Me.txtTransferItemID.TabIndex = 56
        Me.txtTransferItemID.Visible = False
        '
        'btnTransfer
        '
        Me.btnTransfer.Location = New System.Drawing.Point(160, 266)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(75, 37)
        Me.btnTransfer.TabIndex = 57
        Me.btnTransfer.Text = "Transfer"
        '
        'frmTransferMT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.txtTransferItemID)
        Me.Controls.Add(Me.txtPartID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMasterTicketQty)
        Me.Controls.Add(Me.txtTransferQty)
        Me.Controls.Add(Me.btnLookup)
        Me.Controls.Add(Me.txtTransferID2)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.dgParts)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTransferID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSN)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferMT"
        Me.Text = "frmTransferMT"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
End Class
