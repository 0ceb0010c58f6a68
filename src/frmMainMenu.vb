' Runs the program's start screen. It reads the connection string and scanner ID from config.txt,
' enables the inventory and shipment submenus only while a user is logged in, and holds shared
' codes and flags for other screens. Each time the form is activated it rereads the config and
' refreshes the buttons, so a login or logout done on another form shows up when the user returns.
' The login and submenu forms are made once with this form and brought back with Show, and exit is
' allowed only while logged out.
Imports SelriRa.MainMod

Public Class frmMainMenu

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' These fields are Shared, so any form reads them through the class name without needing this
    ''' instance. The code here assigns only ConnectionString and ScannerID.
    ''' </summary>
    Public Shared SN_HEADER As String = "SN"
    Public Shared SN_HEADER2 As String = "W0"
    Public Shared PT_HEADER As String = "PT"
    Public Shared ORDERROW_HEADER As String = "ON"
    Public Shared LOCATION_HEADER As String = "LO"
    Public Shared LINE_HEADER As String = "LIN"
    Public Shared ROW_HEADER As String = "ROW"
    Public Shared COMPLETE_BC As String = "COMPLETE"
    Public Shared MT_HEADER As String = "MT"
    Public Shared TRANSFER_HEADER As String = "TR"
    Public Shared FABRIC_SN_HEADER As String = "FR"
    Public Shared FG_HEADER As String = "FG"
    Public Shared SHIPLOAD_HEADER As String = "SL"
    Public Shared KIT_LOCATION_HEADER As String = "KLO"
    Public Shared KIT_STATUS_HEADER As String = "KST"
    Public Shared KIT_STATUS_AT_TABLE As String = "AT"
    ''' <summary>
    ''' A pallet number has KIT_PALLET_CHAR at KIT_PALLET_POS (1-based), as the "P" of the pallets
    ''' that kit check-out makes.
    ''' </summary>
    Public Shared KIT_PALLET_POS As Integer = 1
    Public Shared KIT_PALLET_CHAR As String = "P"

    Public Shared CHECKIN_TYPE As String = "I"
    Public Shared CHECKOUT_TYPE As String = "O"
    Public Shared SHIPPED_TYPE As String = "S"

    ''' <summary>
    ''' Made once and reused. The submenus hide themselves rather than close, so each Show brings
    ''' back the same instance until exit disposes it.
    ''' </summary>
    Private Login As New frmLogin
    Private MenuInventory As New frmMenu_Inventory
    Private MenuShipment As New frmMenu_Shipment
    Public Shared ConnectionString, ConnectionString2 As String
    ''' <summary>
    ''' Stops Activated from starting a second load. A message box shown during a load reactivates
    ''' this form when it closes, and without this flag that would start another load.
    ''' </summary>
    Private Loading As Boolean = False

    Public Shared CurrentUser, ScannerID As String
    ''' <summary>
    ''' The plant whose stock the screens work on, from the logged-in user's row.
    ''' </summary>
    Public Shared LocationID As String
    ''' <summary>
    ''' The program runs on a scanner, so the screens start its reader; their Enter keys work either way.
    ''' </summary>
    Public Shared SCANNERLIVE As Boolean = True
    ''' <summary>
    ''' "YES": the trailer and location screens accept only known trailers and locations.
    ''' </summary>
    Public Shared ValidateTrailerFlag As String = "YES"
    Public Shared ValidateLocationFlag As String = "YES"

    Public Sub LoadConnectionString()
        Loading = True
        ' config.txt sits beside the executable. Its first line is the connection string and its
        ' second the scanner ID. If the second line is missing, ReadLine returns Nothing for
        ' ScannerID.
        Dim ConfigFile As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\" + "config.txt"
        Try
            If System.IO.File.Exists(ConfigFile) Then
                Using SR As New System.IO.StreamReader(ConfigFile)
                    ConnectionString = SR.ReadLine
                    ScannerID = SR.ReadLine
                End Using
            Else
                MsgBox("File not found: " + ConfigFile, MsgBoxStyle.Critical, "App Shutdown")
                ' Application.Exit returns to this method, so the code still goes on to clear
                ' Loading.
                Application.Exit()
            End If
        Catch ex As Exception
            MsgBox(ex.Message(), MsgBoxStyle.Critical, "Reading Setup File")
            Application.Exit()
        End Try
        Loading = False
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' The button's caption doubles as the login state, and UpdateForm keeps it in step with
        ' CurrentUser.
        If btnLogin.Text = "Login" Then
            Login.Show()
            ' The same login form is shown every time, so its scanner is started again after each
            ' Show.
            Login.EnableScanner()
        Else
            Dim result = MessageBox.Show( _
            "Are you sure you want to logout?", _
            "Logout Confirmation", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.Yes Then
                MainMod.UserLogout()
                UpdateForm()
            End If
        End If
    End Sub
    Private Sub frmMainMenu_Activated(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated also fires when the user comes back from the login form or a submenu, and that
        ' is how the buttons pick up a new login.
        If Not Loading Then
            LoadConnectionString()
            UpdateForm()
        End If
    End Sub
    Private Sub UpdateForm()
        ' VB string comparison treats Nothing as empty, so an unset CurrentUser also counts as
        ' logged out and disables both submenus.
        If CurrentUser <> "" Then
            btnLogin.Text = "Logout"
            btnMenuInventory.Enabled = True
            btnMenuShipment.Enabled = True
        Else
            btnLogin.Text = "Login"
            btnMenuInventory.Enabled = False
            btnMenuShipment.Enabled = False
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Exit is offered only when logged out. The three child forms are disposed before
        ' MainMod.CloseApplication is called.
        If btnLogin.Text = "Login" Then
            Dim result = MessageBox.Show( _
            "Are you sure you want to exit?", _
            "Exit Confirmation", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.Yes Then
                Login.Dispose()
                MenuInventory.Dispose()
                MenuShipment.Dispose()
                MainMod.CloseApplication()
            End If
        Else
            ' The OK/Cancel result is ignored, so either choice leaves the program running.
            MessageBox.Show("You must logout before exiting.", "Not Logged Out", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub btnMenuInventory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenuInventory.Click
        MenuInventory.Show()
    End Sub

    Private Sub btnMenuShipment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuShipment.Click
        MenuShipment.Show()
    End Sub

    Private Sub frmMainMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
