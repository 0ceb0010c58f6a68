<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferFGIn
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
        Me.MainMenu2 = New System.Windows.Forms.MainMenu
        Me.txtTransferID2 = New System.Windows.Forms.TextBox
        Me.btnBack = New System.Windows.Forms.Button
        Me.dgParts = New System.Windows.Forms.DataGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTransferID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnLookup
        '
        Me.btnLookup.Location = New System.Drawing.Point(124, 268)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(111, 37)
        Me.btnLookup.TabIndex = 32
        Me.btnLookup.Text = "Lookup"
        '
        'txtTransferID2
        '
        Me.txtTransferID2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferID2.Location = New System.Drawing.Point(20, 48)
        Me.txtTransferID2.MaxLength = 10
        Me.txtTransferID2.Name = "txtTransferID2"
        Me.txtTransferID2.Size = New System.Drawing.Size(121, 26)
        Me.txtTransferID2.TabIndex = 31
        Me.txtTransferID2.Visible = False
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(3, 268)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(115, 37)
        Me.btnBack.TabIndex = 30
        Me.btnBack.Text = "Back"
        '
        'dgParts
        '
        Me.dgParts.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgParts.Location = New System.Drawing.Point(3, 66)
        Me.dgParts.Name = "dgParts"
        Me.dgParts.Size = New System.Drawing.Size(232, 196)
        Me.dgParts.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 19)
        Me.Label1.Text = "Txfr:"
        '
        'txtTransferID
        '
        Me.txtTransferID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTransferID.Location = New System.Drawing.Point(50, 5)
        Me.txtTransferID.MaxLength = 10
        Me.txtTransferID.Name = "txtTransferID"
        Me.txtTransferID.Size = New System.Drawing.Size(185, 26)
        Me.txtTransferID.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 19)
        Me.Label3.Text = "SN:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(50, 34)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(185, 26)
        Me.txtSN.TabIndex = 27
        '
        'frmTransferFGIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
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
        Me.Name = "frmTransferFGIn"
        Me.Text = "Transfer In"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLookup As System.Windows.Forms.Button
    Private WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents txtTransferID2 As System.Windows.Forms.TextBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents dgParts As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTransferID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
End Class
