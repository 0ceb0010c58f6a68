Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' Starts the SQL Server stand-in on a free loopback port with a new database, once for the run,
''' and points the program at it.
''' </summary>
Public Class Database
    Implements IDisposable

    Private Server As Process

    Public Sub New()
        Dim Root As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(Root, "stubs"))
            Root = Path.GetDirectoryName(Root.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim Probe As New TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Dim Port As Integer = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "selrira-test-" & Guid.NewGuid().ToString("N"))
        Dim Info As New ProcessStartInfo("dotnet", String.Format("""{0}"" {1} ""{2}"" ""{3}""", _
            Path.Combine(Root, "stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll"), Port, Folder, Path.Combine(Root, "db/schema.sql")))
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Server = Process.Start(Info)
        If Not Server.StandardOutput.ReadLine().Contains("listening") Then Throw New Exception("The SQL Server stand-in did not start.")
        frmMainMenu.ConnectionString = "Data Source=127.0.0.1," & Port & ";Initial Catalog=master;User ID=test;Password=test;Encrypt=False"
        frmMainMenu.ScannerID = "TEST"
        Console.SetIn(Scanner)
    End Sub

    ''' <summary>
    ''' The program's standard input, where each line is a scanner read.
    ''' </summary>
    Private Class ScannerInput
        Inherits TextReader
        Public ReadOnly Lines As New Concurrent.BlockingCollection(Of String)
        Public Overrides Function ReadLine() As String
            Return Lines.Take()
        End Function
    End Class

    Private Shared ReadOnly Scanner As New ScannerInput

    ''' <summary>
    ''' Reads a barcode with the scanner, and lets the screens handle it.
    ''' </summary>
    Public Shared Sub Scan(ByVal Text As String)
        Scanner.Lines.Add(Text)
        For i As Integer = 1 To 30
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Opens a screen as its menu button does, and activates it as the window manager would.
    ''' </summary>
    Public Shared Function Open(Of T As Form)(ByVal MenuButton As Button) As T
        MenuButton.PerformClick()
        Return Activate(Application.OpenForms.OfType(Of T).Last())
    End Function

    ''' <summary>
    ''' Shows a screen (one that no menu opens) and activates it as the window manager would.
    ''' </summary>
    Public Shared Function Activate(Of T As Form)(ByVal Screen As T) As T
        Screen.Show()
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Screen, New Object() {EventArgs.Empty})
        Return Screen
    End Function

    ''' <summary>
    ''' Runs SQL on the stand-in and returns the first column of the first row, if any.
    ''' </summary>
    Public Shared Function Sql(ByVal Text As String) As Object
        Using cn As New SqlConnection(frmMainMenu.ConnectionString)
            cn.Open()
            Return New SqlCommand(Text, cn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Empties the tables, puts in the user jsmith at location 1 and the test's rows, and logs in.
    ''' </summary>
    Public Shared Sub Reset(ByVal Rows As String)
        Dim Tables() As String = {"Users", "Part", "PartCategory", "PartSN", "PartSNMasterTicket", "LoadItems", "LinesUpholstery", "AdjustmentReason", "BinLocation", "PartQty", "Transfers", "TransferItems", "ScanDataLog", "LOCS", "STATUS", "KIT_ITEMS", "KIT_COUNTS", "ScannerTrailerData", "MAS_CALVEFEN.dbo.PM_WorkTicketHeader", "MAS_PLF.dbo.WO1_WorkOrderMaster", "MAS_Reports.dbo.ShipLoadOldWO", "MAS_Reports.dbo.ShipLoadManualSN",
            "MAS_Reports.dbo.ScannerTrailerData", "MAS_JALLANIX.dbo.ScannerTrailerData", "MAS_Reports.dbo.ScannerFGLocation", "MAS_Reports.dbo.ScannerTransfers"}
        Sql(String.Join("", Tables.Select(Function(T) "DELETE FROM " & T & ";")) & "INSERT INTO Users (UserID,LocationID) VALUES ('jsmith',1);" & Rows)
        MainMod.UserLogin("jsmith")
    End Sub

    ''' <summary>
    ''' The bin location of a roll or serial.
    ''' </summary>
    Public Shared Function Bin(ByVal ID As Integer) As Object
        Return Sql("SELECT Bin FROM PartSN WHERE ID=" & ID)
    End Function

    ''' <summary>
    ''' Types the text into a box and presses Enter, as a user or a keyboard-wedge scanner does.
    ''' </summary>
    Public Shared Sub Enter(ByVal Box As TextBox, ByVal Text As String)
        Box.Text = Text
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, New Object() {New KeyPressEventArgs(Chr(13))})
    End Sub

    ''' <summary>
    ''' Taps a cell of a grid, as a user does: the grid takes the focus and edits the cell.
    ''' </summary>
    Public Shared Sub Tap(ByVal Grid As DataGrid, ByVal Row As Integer, ByVal Column As Integer)
        Grid.Focus()
        Dim Cell As Drawing.Rectangle = Grid.GetCellBounds(Row, Column)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, New Object() {New MouseEventArgs(MouseButtons.Left, 1, Cell.X + 2, Cell.Y + 2, 0)})
    End Sub

    ''' <summary>
    ''' Runs an action of a screen, answering each message box it shows with the next answer
    ''' (OK once the answers run out), and returns the texts of the boxes it showed.
    ''' </summary>
    Public Shared Function Answer(ByVal Action As Action, ByVal ParamArray Answers() As DialogResult) As List(Of String)
        Dim Shown As New List(Of String)
        Dim Timer As New Timer
        Timer.Interval = 50
        AddHandler Timer.Tick, Sub()
                                   For Each F As Form In Application.OpenForms
                                       If F.Modal Then
                                           Shown.Add(F.Text & ": " & CStr(F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)))
                                           F.DialogResult = If(Shown.Count <= Answers.Length, Answers(Shown.Count - 1), DialogResult.OK)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        Try
            Action()
        Finally
            Timer.Dispose()
        End Try
        Return Shown
    End Function

    ''' <summary>
    ''' Takes the focus from a screen, as the window manager does when another window comes to the
    ''' front: it is deactivated, which stops its reader.
    ''' </summary>
    Public Shared Sub Leave(ByVal Screen As Form)
        GetType(Form).GetMethod("OnDeactivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Screen, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Leaves a screen as the user does: it is deactivated and closed.
    ''' </summary>
    Public Shared Sub Close(ByVal Screen As Form)
        Leave(Screen)
        Screen.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Server.HasExited Then Server.Kill()
    End Sub
End Class

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of Database)
End Class
