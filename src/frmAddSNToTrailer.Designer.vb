<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAddSNToTrailer

    Inherits System.Windows.Forms.Form
    'declare controls
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTrailer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents chkRetainTrailer As System.Windows.Forms.CheckBox

#Region " Windows Form Designer generated code "

    Private mainMenu1 As System.Windows.Forms.MainMenu
    'Form overrides dispose to clean up the component list.
    'Requited by the Compact Framework Windows Form designer.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Compact Framework Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The Compact Framework Windows Form designer requires the following procedure
    'It can be modified using the Compact Framework Windows Form designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnBack = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTrailer = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.chkRetainTrailer = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(3, 192)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(215, 44)
        Me.btnBack.TabIndex = 9
        Me.btnBack.Text = "Back"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(215, 19)
        Me.Label4.Text = "Trailer Number:"
        '
        'txtTrailer
        '
        Me.txtTrailer.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtTrailer.Location = New System.Drawing.Point(3, 25)
        Me.txtTrailer.MaxLength = 10
        Me.txtTrailer.Name = "txtTrailer"
        Me.txtTrailer.Size = New System.Drawing.Size(214, 26)
        Me.txtTrailer.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(215, 19)
        Me.Label3.Text = "Serial Number BC:"
        '
        'txtSN
        '
        Me.txtSN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtSN.Location = New System.Drawing.Point(3, 76)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(215, 26)
        Me.txtSN.TabIndex = 7
        '
        'chkRetainTrailer
        '
        Me.chkRetainTrailer.Location = New System.Drawing.Point(14, 118)
        Me.chkRetainTrailer.Name = "chkRetainTrailer"
        Me.chkRetainTrailer.Size = New System.Drawing.Size(178, 21)
        Me.chkRetainTrailer.TabIndex = 12
        Me.chkRetainTrailer.Text = "Retain Trailer"
        '
        'frmAddSNToTrailer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(260, 265)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkRetainTrailer)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTrailer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSN)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmAddSNToTrailer"
        Me.Text = "Add SN to Trailer"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
