<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuantityUpdateMT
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
        Me.cmbReason = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMasterTicketQty = New System.Windows.Forms.TextBox
        Me.txtNewQty = New System.Windows.Forms.TextBox
        Me.txtPartID = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmbReason
        '
        Me.cmbReason.Location = New System.Drawing.Point(3, 25)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(226, 23)
        Me.cmbReason.TabIndex = 66
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 19)
        Me.Label2.Text = "Reason:"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(5, 207)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(226, 44)
        Me.btnBack.TabIndex = 65
        Me.btnBack.Text = "Back"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(5, 157)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(226, 44)
        Me.btnUpdate.TabIndex = 63
        Me.btnUpdate.Text = "Update"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 19)
        Me.Label3.Text = "Serial #:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(4, 73)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(225, 26)
        Me.txtSN.TabIndex = 61
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 19)
        Me.Label4.Text = "Master Ticket Qty / New Qty:"
        '
        'txtMasterTicketQty
        '
        Me.txtMasterTicketQty.Enabled = False
        Me.txtMasterTicketQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtMasterTicketQty.Location = New System.Drawing.Point(4, 125)
        Me.txtMasterTicketQty.MaxLength = 10
        Me.txtMasterTicketQty.Name = "txtMasterTicketQty"
        Me.txtMasterTicketQty.Size = New System.Drawing.Size(99, 26)
        Me.txtMasterTicketQty.TabIndex = 72
        '
        'txtNewQty
        '
        Me.txtNewQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtNewQty.Location = New System.Drawing.Point(109, 125)
        Me.txtNewQty.MaxLength = 10
        Me.txtNewQty.Name = "txtNewQty"
        Me.txtNewQty.Size = New System.Drawing.Size(120, 26)
        Me.txtNewQty.TabIndex = 71
        '
        'txtPartID
        '
        Me.txtPartID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtPartID.Location = New System.Drawing.Point(109, 237)
        Me.txtPartID.MaxLength = 10
        Me.txtPartID.Name = "txtPartID"
        Me.txtPartID.Size = New System.Drawing.Size(120, 26)
        Me.txtPartID.TabIndex = 75
        Me.txtPartID.Visible = False
        '
        'frmQuantityUpdateMT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPartID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMasterTicketQty)
        Me.Controls.Add(Me.txtNewQty)
        Me.Controls.Add(Me.cmbReason)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSN)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuantityUpdateMT"
        Me.Text = "frmQuantityUpdateMT"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMasterTicketQty As System.Windows.Forms.TextBox
    Friend WithEvents txtNewQty As System.Windows.Forms.TextBox
    Friend WithEvents txtPartID As System.Windows.Forms.TextBox
End Class
