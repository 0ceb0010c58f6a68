<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKitPrep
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

    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKit As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLocationID As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrep As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtKit = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.cmbLocationID = New System.Windows.Forms.ComboBox
        Me.btnPrep = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "Back"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 19)
        Me.Label1.Text = "Kit:"
        '
        'txtKit
        '
        Me.txtKit.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.txtKit.Location = New System.Drawing.Point(5, 28)
        Me.txtKit.Name = "txtKit"
        Me.txtKit.Size = New System.Drawing.Size(228, 26)
        Me.txtKit.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 19)
        Me.Label2.Text = "Table:"
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Location = New System.Drawing.Point(5, 82)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(228, 22)
        Me.cmbLocation.TabIndex = 1
        '
        'cmbLocationID
        '
        Me.cmbLocationID.Location = New System.Drawing.Point(150, 8)
        Me.cmbLocationID.Name = "cmbLocationID"
        Me.cmbLocationID.Size = New System.Drawing.Size(80, 22)
        Me.cmbLocationID.TabIndex = 3
        Me.cmbLocationID.Visible = False
        '
        'btnPrep
        '
        Me.btnPrep.Location = New System.Drawing.Point(5, 118)
        Me.btnPrep.Name = "btnPrep"
        Me.btnPrep.Size = New System.Drawing.Size(228, 32)
        Me.btnPrep.TabIndex = 2
        Me.btnPrep.Text = "Prep Kit"
        '
        'frmKitPrep
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.btnPrep)
        Me.Controls.Add(Me.cmbLocationID)
        Me.Controls.Add(Me.cmbLocation)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtKit)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmKitPrep"
        Me.Text = "Kit Prep"
        Me.ResumeLayout(False)

    End Sub

End Class
