<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckInMT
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
        Me.txtPartID = New System.Windows.Forms.TextBox
        Me.cmbWorkstation = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMasterTicketQty = New System.Windows.Forms.TextBox
        Me.chkRetainWorkstation = New System.Windows.Forms.CheckBox
        Me.MainMenu2 = New System.Windows.Forms.MainMenu
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnCheckIn = New System.Windows.Forms.Button
        Me.txtCheckInQty = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtPartID
        '
        Me.txtPartID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtPartID.Location = New System.Drawing.Point(89, 270)
        Me.txtPartID.MaxLength = 10
        Me.txtPartID.Name = "txtPartID"
        Me.txtPartID.Size = New System.Drawing.Size(120, 26)
        Me.txtPartID.TabIndex = 65
        Me.txtPartID.Visible = False
        '
        'cmbWorkstation
        '
        Me.cmbWorkstation.Location = New System.Drawing.Point(0, 26)
        Me.cmbWorkstation.Name = "cmbWorkstation"
        Me.cmbWorkstation.Size = New System.Drawing.Size(226, 23)
        Me.cmbWorkstation.TabIndex = 64
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 19)
        Me.Label4.Text = "Work Station:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 19)
        Me.Label2.Text = "Master Ticket Qty / Check In Qty:"
        '
        'txtMasterTicketQty
        '
        Me.txtMasterTicketQty.Enabled = False
        Me.txtMasterTicketQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtMasterTicketQty.Location = New System.Drawing.Point(1, 118)
        Me.txtMasterTicketQty.MaxLength = 10
        Me.txtMasterTicketQty.Name = "txtMasterTicketQty"
        Me.txtMasterTicketQty.Size = New System.Drawing.Size(99, 26)
        Me.txtMasterTicketQty.TabIndex = 63
        '
        'chkRetainWorkstation
        '
        Me.chkRetainWorkstation.Location = New System.Drawing.Point(2, 150)
        Me.chkRetainWorkstation.Name = "chkRetainWorkstation"
        Me.chkRetainWorkstation.Size = New System.Drawing.Size(187, 26)
        Me.chkRetainWorkstation.TabIndex = 61
        Me.chkRetainWorkstation.Text = "Retain Workstation"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(1, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(226, 44)
        Me.btnBack.TabIndex = 62
        Me.btnBack.Text = "Back"
        '
        'btnCheckIn
        '
        Me.btnCheckIn.Location = New System.Drawing.Point(1, 182)
        Me.btnCheckIn.Name = "btnCheckIn"
        Me.btnCheckIn.Size = New System.Drawing.Size(226, 44)
        Me.btnCheckIn.TabIndex = 60
        Me.btnCheckIn.Text = "Check In"
        '
        'txtCheckInQty
        '
        Me.txtCheckInQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtCheckInQty.Location = New System.Drawing.Point(106, 118)
        Me.txtCheckInQty.MaxLength = 10
        Me.txtCheckInQty.Name = "txtCheckInQty"
        Me.txtCheckInQty.Size = New System.Drawing.Size(120, 26)
        Me.txtCheckInQty.TabIndex = 59
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(1, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 19)
        Me.Label3.Text = "Serial #:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(1, 70)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(225, 26)
        Me.txtSN.TabIndex = 58
        '
        'frmCheckInMT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 315)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPartID)
        Me.Controls.Add(Me.cmbWorkstation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMasterTicketQty)
        Me.Controls.Add(Me.chkRetainWorkstation)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnCheckIn)
        Me.Controls.Add(Me.txtCheckInQty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSN)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckInMT"
        Me.Text = "frmCheckInMT"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPartID As System.Windows.Forms.TextBox
    Friend WithEvents cmbWorkstation As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMasterTicketQty As System.Windows.Forms.TextBox
    Friend WithEvents chkRetainWorkstation As System.Windows.Forms.CheckBox
    Private WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnCheckIn As System.Windows.Forms.Button
    Friend WithEvents txtCheckInQty As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
End Class
