<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckOutMT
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMasterTicketQty = New System.Windows.Forms.TextBox
        Me.btnBack = New System.Windows.Forms.Button
        Me.chkRetainWorkstation = New System.Windows.Forms.CheckBox
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.txtCheckOutQty = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.cmbWorkstation = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPartID = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 19)
        Me.Label2.Text = "Master Ticket Qty / Check Out Qty:"
        '
        'txtMasterTicketQty
        '
        Me.txtMasterTicketQty.Enabled = False
        Me.txtMasterTicketQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtMasterTicketQty.Location = New System.Drawing.Point(4, 119)
        Me.txtMasterTicketQty.MaxLength = 10
        Me.txtMasterTicketQty.Name = "txtMasterTicketQty"
        Me.txtMasterTicketQty.Size = New System.Drawing.Size(99, 26)
        Me.txtMasterTicketQty.TabIndex = 30
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 233)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(226, 44)
        Me.btnBack.TabIndex = 29
        Me.btnBack.Text = "Back"
        '
        'chkRetainWorkstation
        '
        Me.chkRetainWorkstation.Location = New System.Drawing.Point(5, 151)
        Me.chkRetainWorkstation.Name = "chkRetainWorkstation"
        Me.chkRetainWorkstation.Size = New System.Drawing.Size(187, 26)
        Me.chkRetainWorkstation.TabIndex = 28
        Me.chkRetainWorkstation.Text = "Retain Workstation"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Location = New System.Drawing.Point(4, 183)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(226, 44)
        Me.btnCheckOut.TabIndex = 27
        Me.btnCheckOut.Text = "Check Out"
        '
        'txtCheckOutQty
        '
        Me.txtCheckOutQty.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtCheckOutQty.Location = New System.Drawing.Point(109, 119)
        Me.txtCheckOutQty.MaxLength = 10
        Me.txtCheckOutQty.Name = "txtCheckOutQty"
        Me.txtCheckOutQty.Size = New System.Drawing.Size(120, 26)
        Me.txtCheckOutQty.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 19)
        Me.Label3.Text = "Serial #:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(4, 71)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(225, 26)
        Me.txtSN.TabIndex = 25
        '
        'cmbWorkstation
        '
        Me.cmbWorkstation.Location = New System.Drawing.Point(3, 27)
        Me.cmbWorkstation.Name = "cmbWorkstation"
        Me.cmbWorkstation.Size = New System.Drawing.Size(226, 23)
        Me.cmbWorkstation.TabIndex = 50
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 19)
        Me.Label4.Text = "Work Station:"
        '
        'txtPartID
        '
        Me.txtPartID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtPartID.Location = New System.Drawing.Point(92, 271)
        Me.txtPartID.MaxLength = 10
        Me.txtPartID.Name = "txtPartID"
        Me.txtPartID.Size = New System.Drawing.Size(120, 26)
        Me.txtPartID.TabIndex = 54
        Me.txtPartID.Visible = False
        '
        'frmCheckOutMT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPartID)
        Me.Controls.Add(Me.cmbWorkstation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMasterTicketQty)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.chkRetainWorkstation)
        Me.Controls.Add(Me.btnCheckOut)
        Me.Controls.Add(Me.txtCheckOutQty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSN)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckOutMT"
        Me.Text = "frmCheckOutMT"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMasterTicketQty As System.Windows.Forms.TextBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents chkRetainWorkstation As System.Windows.Forms.CheckBox
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents txtCheckOutQty As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents cmbWorkstation As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPartID As System.Windows.Forms.TextBox
End Class
