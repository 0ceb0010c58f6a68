' Stand-in for SQL Server (not available here): a small TDS 7.4 server on 127.0.0.1 that answers
' System.Data.SqlClient (pre-login without encryption, login, SQL batches and sp_executesql calls)
' and runs each statement on SQLite, after mapping the T-SQL that the program uses.
' Usage: SqlServer <port> <database folder> <schema file>
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Private Db As SqliteConnection
    Private ReadOnly DbLock As New Object
    Private ReadOnly OtherDatabases() As String = {"MAS_Reports", "MAS_CALVEFEN", "MAS_JALLANIX", "MAS_PLF"}
    ' LCID 1033, case-insensitive, sort 52: SQL_Latin1_General_CP1_CI_AS
    Private ReadOnly Collation() As Byte = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly Latin1 As Encoding = Encoding.Latin1

    Sub Main(ByVal args() As String)
        Dim Port As Integer = CInt(args(0))
        Dim Folder As String = args(1)
        Directory.CreateDirectory(Folder)
        Dim DbFile As String = Path.Combine(Folder, "main.db")
        Dim IsNew As Boolean = Not File.Exists(DbFile)
        Db = New SqliteConnection("Data Source=" & DbFile)
        Db.Open()
        For Each Name As String In OtherDatabases
            RunNonQuery("ATTACH DATABASE '" & Path.Combine(Folder, Name & ".db").Replace("'", "''") & "' AS " & Name)
        Next
        If IsNew Then RunNonQuery(MapSchema(File.ReadAllText(args(2))))
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & Port)
        ' Each connection gets its own background thread, and connections are accepted until the
        ' process ends. All statements still run one at a time under DbLock, unlike SQL Server,
        ' which runs the queries of different sessions in parallel.
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim T As New Thread(Sub() Serve(Client))
            T.IsBackground = True
            T.Start()
        Loop
    End Sub

    Private Sub RunNonQuery(ByVal Sql As String)
        Using Cmd As SqliteCommand = Db.CreateCommand()
            Cmd.CommandText = Sql
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

#Region "T-SQL to SQLite"
    Public Function MapSql(ByVal Sql As String) As String
        Dim Opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        ' UPDATE ... IF @@ROWCOUNT=0 INSERT INTO T (cols) VALUES (vals)  ->  UPDATE ...; INSERT INTO T (cols) SELECT vals WHERE changes()=0
        Sql = Regex.Replace(Sql, "\bIF\s+@@ROWCOUNT\s*=\s*0\s+(INSERT\s+INTO\s+[\w.\[\]]+\s*\([^)]*\))\s*VALUES\s*\((.*?)\)\s*(?=;|$)", "; $1 SELECT $2 WHERE changes()=0", Opt)
        Sql = Regex.Replace(Sql, "@@ROWCOUNT", "changes()", Opt)
        ' GETDATE becomes SQLite's local time as text, so it is stored and compared as a string
        ' rather than as a datetime value.
        Sql = Regex.Replace(Sql, "\bGETDATE\s*\(\s*\)", "datetime('now','localtime')", Opt)
        Sql = Regex.Replace(Sql, "\bISNULL\s*\(", "IFNULL(", Opt)
        Sql = Regex.Replace(Sql, "\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()", Opt)
        Sql = Regex.Replace(Sql, "\bAS\s+N?VARCHAR\s*(\(\s*(\d+|MAX)\s*\))?\s*\)", "AS TEXT)", Opt)
        Sql = Regex.Replace(Sql, "\b(\w+)\.dbo\.", "$1.", Opt)
        Sql = Regex.Replace(Sql, "(?<![\w.])dbo\.", "", Opt)
        Return Sql
    End Function

    Public Function MapSchema(ByVal Ddl As String) As String
        Dim Opt As RegexOptions = RegexOptions.IgnoreCase
        Ddl = Regex.Replace(Ddl, "\b(BIG)?INT\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)\s+(NOT\s+NULL\s+)?PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", Opt)
        ' SQL Server's default collation compares text without regard to case.
        Ddl = Regex.Replace(Ddl, "\b(N?VARCHAR|N?CHAR)\s*(\(\s*(\d+|MAX)\s*\))?", "$0 COLLATE NOCASE", Opt)
        Return MapSql(Ddl)
    End Function
#End Region

#Region "TDS"
    Private Sub Serve(ByVal Client As TcpClient)
        Try
            Using Client
                Dim S As NetworkStream = Client.GetStream()
                Do
                    Dim Type As Byte
                    Dim Msg() As Byte = ReadMessage(S, Type)
                    If Msg Is Nothing Then Exit Do
                    Select Case Type
                        Case &H12 : SendMessage(S, PreLoginResponse())
                        ' Nothing in the login packet is read, so every user name, password and
                        ' database name gets the same acknowledgment, unlike SQL Server, which
                        ' checks them. The session always reports master as its database.
                        Case &H10 : SendMessage(S, LoginResponse())
                        Case &H1 : SendMessage(S, Execute(Encoding.Unicode.GetString(Msg, HeadersLength(Msg), Msg.Length - HeadersLength(Msg)), New Dictionary(Of String, Object), False))
                        Case &H3 : SendMessage(S, ExecuteRpc(Msg))
                        ' An attention (cancel) request is acknowledged with the attention DONE
                        ' status. Each batch has already run to the end before the next message is
                        ' read, so nothing is cancelled.
                        Case &H6
                            Dim W As New TdsWriter
                            W.Done(&HFD, &H20, 0, 0)
                            SendMessage(S, W.ToArray())
                        ' Any other message type is answered with a bare DONE instead of an error.
                        Case Else
                            Dim W As New TdsWriter
                            W.Done(&HFD, 0, 0, 0)
                            SendMessage(S, W.ToArray())
                    End Select
                Loop
            End Using
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Function ReadMessage(ByVal S As Stream, ByRef Type As Byte) As Byte()
        Dim Body As New MemoryStream
        Dim Header(7) As Byte
        Do
            If Not ReadFully(S, Header, 8) Then Return Nothing
            Type = Header(0)
            Dim Length As Integer = (CInt(Header(2)) << 8) Or Header(3)
            Dim Data(Length - 9) As Byte
            If Not ReadFully(S, Data, Length - 8) Then Return Nothing
            Body.Write(Data, 0, Data.Length)
            If (Header(1) And 1) = 1 Then Return Body.ToArray()
        Loop
    End Function

    Private Function ReadFully(ByVal S As Stream, ByVal Buffer() As Byte, ByVal Count As Integer) As Boolean
        Dim Done As Integer = 0
        While Done < Count
            Dim N As Integer = S.Read(Buffer, Done, Count - Done)
            If N <= 0 Then Return False
            Done += N
        End While
        Return True
    End Function

    Private Sub SendMessage(ByVal S As Stream, ByVal Data() As Byte)
        Const Size As Integer = 4088
        Dim Pos As Integer = 0
        Dim Id As Byte = 1
        Do
            Dim N As Integer = Math.Min(Size, Data.Length - Pos)
            Dim Last As Boolean = Pos + N >= Data.Length
            Dim Packet(N + 7) As Byte
            Packet(0) = 4
            Packet(1) = If(Last, CByte(1), CByte(0))
            Packet(2) = CByte((N + 8) >> 8)
            Packet(3) = CByte((N + 8) And &HFF)
            Packet(6) = Id
            Array.Copy(Data, Pos, Packet, 8, N)
            S.Write(Packet, 0, Packet.Length)
            Pos += N
            Id = CByte((Id + 1) And &HFF)
            If Last Then Exit Do
        Loop
        S.Flush()
    End Sub

    Private Function HeadersLength(ByVal Msg() As Byte) As Integer
        Return BitConverter.ToInt32(Msg, 0)
    End Function

    Private Function PreLoginResponse() As Byte()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, terminator
        Dim Tokens() As Byte = {0, 1, 2, 3, 4}
        Dim Values()() As Byte = {New Byte() {16, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim W As New TdsWriter
        Dim Offset As Integer = Tokens.Length * 5 + 1
        For I As Integer = 0 To Tokens.Length - 1
            W.Byte1(Tokens(I))
            W.UInt16BE(Offset)
            W.UInt16BE(Values(I).Length)
            Offset += Values(I).Length
        Next
        W.Byte1(&HFF)
        For Each V As Byte() In Values
            W.Bytes(V)
        Next
        Return W.ToArray()
    End Function

    Private Function LoginResponse() As Byte()
        Dim W As New TdsWriter
        Dim Env As New TdsWriter
        Env.Byte1(1) : Env.BVarChar("master") : Env.BVarChar("master")
        W.Byte1(&HE3) : W.UInt16(Env.Length) : W.Bytes(Env.ToArray())
        Env = New TdsWriter
        Env.Byte1(7) : Env.Byte1(5) : Env.Bytes(Collation) : Env.Byte1(0)
        W.Byte1(&HE3) : W.UInt16(Env.Length) : W.Bytes(Env.ToArray())
        Dim Ack As New TdsWriter
        Ack.Byte1(1) : Ack.Bytes(New Byte() {&H74, 0, 0, 4}) : Ack.BVarChar("Microsoft SQL Server") : Ack.Bytes(New Byte() {16, 0, 7, &HD0})
        W.Byte1(&HAD) : W.UInt16(Ack.Length) : W.Bytes(Ack.ToArray())
        W.Done(&HFD, 0, 0, 0)
        Return W.ToArray()
    End Function

    ''' <summary>
    ''' Only sp_executesql runs, whether it is named or sent as its procedure ID. Any other
    ''' procedure name gets an error, unlike SQL Server, which would run a stored procedure of that
    ''' name.
    ''' </summary>
    Private Function ExecuteRpc(ByVal Msg() As Byte) As Byte()
        Dim R As New TdsReader(Msg, HeadersLength(Msg))
        Dim NameLength As Integer = R.UInt16()
        Dim ProcName As String
        If NameLength = &HFFFF Then
            ProcName = If(R.UInt16() = 10, "sp_executesql", "")
        Else
            ProcName = R.Unicode(NameLength * 2)
        End If
        R.UInt16() ' option flags
        Dim Values As New List(Of Object)
        Dim Params As New Dictionary(Of String, Object)
        While R.Position < Msg.Length
            Dim Name As String = R.Unicode(R.Byte1() * 2)
            R.Byte1() ' status
            Dim Value As Object = R.Value()
            ' The first value is the statement and the second the parameter declarations, which
            ' are not parsed. Each parameter binds with the type its value arrived in, and output
            ' parameters get no value back.
            If Values.Count >= 2 Then Params(Name) = Value
            Values.Add(Value)
        End While
        If String.Compare(ProcName, "sp_executesql", True) <> 0 Then
            Dim W As New TdsWriter
            W.ErrorToken("Could not find stored procedure '" & ProcName & "'.")
            W.Done(&HFE, 2, 0, 0)
            Return W.ToArray()
        End If
        Return Execute(CStr(Values(0)), Params, True)
    End Function

    Private Function Execute(ByVal Sql As String, ByVal Params As Dictionary(Of String, Object), ByVal IsRpc As Boolean) As Byte()
        Dim W As New TdsWriter
        Dim DoneToken As Byte = If(IsRpc, CByte(&HFF), CByte(&HFD))
        SyncLock DbLock
            Try
                Using Cmd As SqliteCommand = Db.CreateCommand()
                    Cmd.CommandText = MapSql(Sql)
                    For Each P As KeyValuePair(Of String, Object) In Params
                        Cmd.Parameters.AddWithValue(P.Key, ToSqlite(P.Value))
                    Next
                    Dim Affected As Integer
                    Using Reader As SqliteDataReader = Cmd.ExecuteReader()
                        Do
                            If Reader.FieldCount > 0 Then WriteResultSet(W, Reader, DoneToken)
                        Loop While Reader.NextResult()
                        Affected = Reader.RecordsAffected
                    End Using
                    If IsRpc Then
                        If Affected >= 0 Then W.Done(&HFF, &H11, 0, Affected)
                        W.Byte1(&H79) : W.Int32(0)
                        W.Done(&HFE, 0, 0, 0)
                    Else
                        W.Done(&HFD, If(Affected >= 0, &H10, 0), 0, Math.Max(Affected, 0))
                    End If
                End Using
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message & " in: " & Sql)
                ' Every failure, including a statement that SQLite cannot run after mapping, is
                ' sent as one error with number 50000, state 1 and class 16, not with SQL Server's
                ' own error number.
                W.ErrorToken(ex.Message)
                W.Done(If(IsRpc, CByte(&HFE), CByte(&HFD)), 2, 0, 0)
            End Try
        End SyncLock
        Return W.ToArray()
    End Function

    Private Function ToSqlite(ByVal Value As Object) As Object
        If Value Is Nothing Then Return DBNull.Value
        If TypeOf Value Is Decimal OrElse TypeOf Value Is Single Then Return CDbl(Value)
        If TypeOf Value Is Boolean Then Return If(CBool(Value), 1L, 0L)
        If TypeOf Value Is DateTime Then Return CDate(Value).ToString("yyyy-MM-dd HH:mm:ss")
        If TypeOf Value Is Byte OrElse TypeOf Value Is Short OrElse TypeOf Value Is Integer Then Return CLng(Value)
        Return Value
    End Function

    ' Column kinds sent to the client
    Private Enum Kind
        Text
        Int4
        Int8
        Float
        Bit
        DateTime
        Binary
    End Enum

    ''' <summary>
    ''' All rows are read into memory before the column metadata is written. Each column's type
    ''' comes from its SQLite declared type or, failing that, from the first value of a known type,
    ''' so the types a client sees can differ from SQL Server's for the same query.
    ''' </summary>
    Private Sub WriteResultSet(ByVal W As TdsWriter, ByVal Reader As SqliteDataReader, ByVal DoneToken As Byte)
        Dim Count As Integer = Reader.FieldCount
        Dim Declared(Count - 1) As String
        For I As Integer = 0 To Count - 1
            Try
                Declared(I) = Reader.GetDataTypeName(I).ToUpperInvariant()
            Catch ex As Exception
                Declared(I) = "BLOB"
            End Try
        Next
        Dim Rows As New List(Of Object())
        While Reader.Read()
            Dim Row(Count - 1) As Object
            Reader.GetValues(Row)
            Rows.Add(Row)
        End While
        Dim Kinds(Count - 1) As Kind
        W.Byte1(&H81)
        W.UInt16(Count)
        For I As Integer = 0 To Count - 1
            Kinds(I) = KindOf(Declared(I), Rows, I)
            W.Int32(0)
            W.UInt16(1)
            Select Case Kinds(I)
                ' Text columns are always described as an 8000-byte Unicode varchar, whatever the
                ' column's declared length.
                Case Kind.Text : W.Byte1(&HE7) : W.UInt16(8000) : W.Bytes(Collation)
                Case Kind.Int4 : W.Byte1(&H26) : W.Byte1(4)
                Case Kind.Int8 : W.Byte1(&H26) : W.Byte1(8)
                Case Kind.Float : W.Byte1(&H6D) : W.Byte1(8)
                Case Kind.Bit : W.Byte1(&H68) : W.Byte1(1)
                Case Kind.DateTime : W.Byte1(&H6F) : W.Byte1(8)
                Case Kind.Binary : W.Byte1(&HA5) : W.UInt16(8000)
            End Select
            W.BVarChar(Reader.GetName(I))
        Next
        For Each Row As Object() In Rows
            W.Byte1(&HD1)
            For I As Integer = 0 To Count - 1
                W.Value(Kinds(I), Row(I))
            Next
        Next
        W.Done(DoneToken, &H11, &HC1, Rows.Count)
    End Sub

    Private Function KindOf(ByVal Declared As String, ByVal Rows As List(Of Object()), ByVal Column As Integer) As Kind
        If Declared.Contains("CHAR") OrElse Declared.Contains("TEXT") OrElse Declared.Contains("CLOB") Then Return Kind.Text
        If Declared = "BIT" Then Return Kind.Bit
        If Declared = "BIGINT" OrElse Declared = "INTEGER" Then Return Kind.Int8
        If Declared.Contains("INT") Then Return Kind.Int4
        If Declared.Contains("DATE") OrElse Declared.Contains("TIME") Then Return Kind.DateTime
        If Declared.Contains("FLOAT") OrElse Declared.Contains("REAL") OrElse Declared.Contains("DOUBLE") OrElse Declared.Contains("DEC") OrElse Declared.Contains("NUMERIC") OrElse Declared.Contains("MONEY") Then Return Kind.Float
        For Each Row As Object() In Rows
            Dim V As Object = Row(Column)
            If TypeOf V Is Long Then Return Kind.Int8
            If TypeOf V Is Double Then Return Kind.Float
            If TypeOf V Is String Then Return Kind.Text
            If TypeOf V Is Byte() Then Return Kind.Binary
        Next
        Return Kind.Text
    End Function

    Private Class TdsWriter
        Private ReadOnly M As New MemoryStream

        Public ReadOnly Property Length As Integer
            Get
                Return CInt(M.Length)
            End Get
        End Property
        Public Function ToArray() As Byte()
            Return M.ToArray()
        End Function
        Public Sub Byte1(ByVal B As Integer)
            M.WriteByte(CByte(B And &HFF))
        End Sub
        Public Sub Bytes(ByVal B() As Byte)
            M.Write(B, 0, B.Length)
        End Sub
        Public Sub UInt16(ByVal V As Integer)
            Byte1(V) : Byte1(V >> 8)
        End Sub
        Public Sub UInt16BE(ByVal V As Integer)
            Byte1(V >> 8) : Byte1(V)
        End Sub
        Public Sub Int32(ByVal V As Integer)
            Bytes(BitConverter.GetBytes(V))
        End Sub
        Public Sub BVarChar(ByVal S As String)
            Byte1(S.Length) : Bytes(Encoding.Unicode.GetBytes(S))
        End Sub
        Public Sub Done(ByVal Token As Byte, ByVal Status As Integer, ByVal CurCmd As Integer, ByVal Rows As Long)
            Byte1(Token) : UInt16(Status) : UInt16(CurCmd) : Bytes(BitConverter.GetBytes(Rows))
        End Sub
        Public Sub ErrorToken(ByVal Message As String)
            Dim E As New TdsWriter
            E.Int32(50000) : E.Byte1(1) : E.Byte1(16)
            E.UInt16(Message.Length) : E.Bytes(Encoding.Unicode.GetBytes(Message))
            E.BVarChar("SqlServer") : E.BVarChar("") : E.Int32(1)
            Byte1(&HAA) : UInt16(E.Length) : Bytes(E.ToArray())
        End Sub

        Public Sub Value(ByVal K As Kind, ByVal V As Object)
            If V Is Nothing OrElse V Is DBNull.Value Then
                If K = Kind.Text OrElse K = Kind.Binary Then UInt16(&HFFFF) Else Byte1(0)
                Return
            End If
            Try
                Select Case K
                    Case Kind.Text
                        Dim B() As Byte = Encoding.Unicode.GetBytes(Convert.ToString(V, Globalization.CultureInfo.InvariantCulture))
                        ' Longer text is cut to 8000 bytes, where SQL Server would send the whole
                        ' value of a MAX column.
                        If B.Length > 8000 Then ReDim Preserve B(7999)
                        UInt16(B.Length) : Bytes(B)
                    Case Kind.Binary
                        Dim B() As Byte = If(TypeOf V Is Byte(), CType(V, Byte()), Encoding.UTF8.GetBytes(V.ToString()))
                        UInt16(B.Length) : Bytes(B)
                    Case Kind.Int4
                        Dim N As Integer = CInt(Convert.ToDouble(V, Globalization.CultureInfo.InvariantCulture))
                        Byte1(4) : Int32(N)
                    Case Kind.Int8
                        Dim N As Long = CLng(Convert.ToDouble(V, Globalization.CultureInfo.InvariantCulture))
                        Byte1(8) : Bytes(BitConverter.GetBytes(N))
                    Case Kind.Float
                        Byte1(8) : Bytes(BitConverter.GetBytes(Convert.ToDouble(V, Globalization.CultureInfo.InvariantCulture)))
                    Case Kind.Bit
                        Byte1(1) : Byte1(If(Convert.ToDouble(V, Globalization.CultureInfo.InvariantCulture) <> 0, 1, 0))
                    Case Kind.DateTime
                        Dim D As DateTime = If(TypeOf V Is DateTime, CDate(V), DateTime.Parse(V.ToString(), Globalization.CultureInfo.InvariantCulture))
                        Dim Since As TimeSpan = D - New DateTime(1900, 1, 1)
                        Byte1(8) : Int32(Since.Days)
                        Bytes(BitConverter.GetBytes(CUInt(Math.Round((Since - TimeSpan.FromDays(Since.Days)).TotalMilliseconds * 0.3))))
                End Select
            Catch ex As FormatException
                ' A value that cannot be converted to its column's type is sent as NULL instead of
                ' failing the query.
                If K = Kind.Text OrElse K = Kind.Binary Then UInt16(&HFFFF) Else Byte1(0)
            Catch ex As InvalidCastException
                If K = Kind.Text OrElse K = Kind.Binary Then UInt16(&HFFFF) Else Byte1(0)
            End Try
        End Sub
    End Class

    Private Class TdsReader
        Private ReadOnly Data() As Byte
        Public Position As Integer

        Public Sub New(ByVal Data() As Byte, ByVal Start As Integer)
            Me.Data = Data
            Position = Start
        End Sub
        Public Function Byte1() As Integer
            Position += 1
            Return Data(Position - 1)
        End Function
        Public Function UInt16() As Integer
            Position += 2
            Return BitConverter.ToUInt16(Data, Position - 2)
        End Function
        Public Function Int32() As Integer
            Position += 4
            Return BitConverter.ToInt32(Data, Position - 4)
        End Function
        Public Function Take(ByVal Count As Integer) As Byte()
            Dim B(Count - 1) As Byte
            Array.Copy(Data, Position, B, 0, Count)
            Position += Count
            Return B
        End Function
        Public Function Unicode(ByVal Count As Integer) As String
            Return Encoding.Unicode.GetString(Take(Count))
        End Function

        ' One RPC parameter: its TYPE_INFO, then its value.
        Public Function Value() As Object
            Dim Type As Integer = Byte1()
            Select Case Type
                Case &H26, &H6D, &H68, &H6F, &H6E, &H24
                    Byte1()
                    Dim Length As Integer = Byte1()
                    If Length = 0 Then Return Nothing
                    Dim B() As Byte = Take(Length)
                    Select Case Type
                        Case &H26
                            Select Case Length
                                Case 1 : Return CLng(B(0))
                                Case 2 : Return CLng(BitConverter.ToInt16(B, 0))
                                Case 4 : Return CLng(BitConverter.ToInt32(B, 0))
                                Case Else : Return BitConverter.ToInt64(B, 0)
                            End Select
                        Case &H6D : Return If(Length = 4, CDbl(BitConverter.ToSingle(B, 0)), BitConverter.ToDouble(B, 0))
                        Case &H68 : Return B(0) <> 0
                        Case &H6F
                            If Length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(B, 0)).AddMinutes(BitConverter.ToUInt16(B, 2))
                            Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(B, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(B, 4) / 0.3))
                        Case &H6E
                            If Length = 4 Then Return BitConverter.ToInt32(B, 0) / 10000D
                            Return ((CLng(BitConverter.ToInt32(B, 0)) << 32) Or BitConverter.ToUInt32(B, 4)) / 10000D
                        Case Else : Return New Guid(B).ToString()
                    End Select
                Case &H6A, &H6C
                    Byte1()
                    Byte1()
                    Dim Scale As Integer = Byte1()
                    Dim Length As Integer = Byte1()
                    If Length = 0 Then Return Nothing
                    Dim Positive As Boolean = Byte1() = 1
                    Dim Magnitude(15) As Byte
                    Array.Copy(Take(Length - 1), Magnitude, Length - 1)
                    Return New Decimal(BitConverter.ToInt32(Magnitude, 0), BitConverter.ToInt32(Magnitude, 4), BitConverter.ToInt32(Magnitude, 8), Not Positive, CByte(Scale))
                Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD
                    Dim MaxLength As Integer = UInt16()
                    Dim IsText As Boolean = Type <> &HA5 AndAlso Type <> &HAD
                    If IsText Then Take(5)
                    Dim B() As Byte
                    If MaxLength = &HFFFF Then
                        B = Plp()
                    Else
                        Dim Length As Integer = UInt16()
                        If Length = &HFFFF Then Return Nothing
                        B = Take(Length)
                    End If
                    If B Is Nothing Then Return Nothing
                    If Not IsText Then Return B
                    Return If(Type = &HE7 OrElse Type = &HEF, Encoding.Unicode.GetString(B), Latin1.GetString(B))
                Case &H63, &H23, &H22
                    Int32()
                    If Type <> &H22 Then Take(5)
                    Dim Length As Integer = Int32()
                    If Length = -1 Then Return Nothing
                    Dim B() As Byte = Take(Length)
                    If Type = &H22 Then Return B
                    Return If(Type = &H63, Encoding.Unicode.GetString(B), Latin1.GetString(B))
                Case &H28, &H2A
                    Dim Scale As Integer = If(Type = &H2A, Byte1(), 0)
                    Dim Length As Integer = Byte1()
                    If Length = 0 Then Return Nothing
                    Dim B() As Byte = Take(Length)
                    Dim TimeLength As Integer = Length - 3
                    Dim Ticks As Long = 0
                    For I As Integer = TimeLength - 1 To 0 Step -1
                        Ticks = (Ticks << 8) Or B(I)
                    Next
                    Dim Days As Integer = B(TimeLength) Or (CInt(B(TimeLength + 1)) << 8) Or (CInt(B(TimeLength + 2)) << 16)
                    Return New DateTime(1, 1, 1).AddDays(Days).AddTicks(CLng(Ticks * Math.Pow(10, 7 - Scale)))
                Case Else
                    Throw New NotSupportedException("Parameter type 0x" & Hex(Type) & " is not supported.")
            End Select
        End Function

        Private Function Plp() As Byte()
            Dim Total As Long = BitConverter.ToInt64(Take(8), 0)
            If Total = -1 Then Return Nothing
            Dim M As New MemoryStream
            Do
                Dim Chunk As Integer = Int32()
                If Chunk = 0 Then Exit Do
                M.Write(Take(Chunk), 0, Chunk)
            Loop
            Return M.ToArray()
        End Function
    End Class
#End Region

End Module
