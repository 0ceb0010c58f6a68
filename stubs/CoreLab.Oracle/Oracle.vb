' Stand-in for the CoreLab Oracle client, which can't be had here (nor an Oracle server). It hands
' each call on to System.Data.SqlClient with the same connection string, so the kit tables live in
' the program's one database; SQL errors come back as OracleException. Statements commit as they
' run, so Commit has nothing left to do but refuse a connection that is not open.
Imports System.Data.Common

Namespace CoreLab.Oracle

    Public Class OracleException
        Inherits DbException
        Public Sub New(ByVal Inner As SqlException)
            MyBase.New(Inner.Message, Inner)
        End Sub
    End Class

    Public Class OracleConnection
        Friend ReadOnly Inner As New SqlConnection

        Public Property ConnectionString As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(ByVal value As String)
                Inner.ConnectionString = value
            End Set
        End Property

        Public Sub Open()
            Try
                Inner.Open()
            Catch ex As SqlException
                Throw New OracleException(ex)
            End Try
        End Sub

        Public Sub Commit()
            If Inner.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OracleCommand
        Private ReadOnly Inner As New SqlCommand
        Private Conn As OracleConnection

        Public Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public Property Connection As OracleConnection
            Get
                Return Conn
            End Get
            Set(ByVal value As OracleConnection)
                Conn = value
                Inner.Connection = value.Inner
            End Set
        End Property

        Public ReadOnly Property Parameters As SqlParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Function ExecuteReader() As OracleDataReader
            Try
                Return New OracleDataReader(Inner.ExecuteReader())
            Catch ex As SqlException
                Throw New OracleException(ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Inner.ExecuteNonQuery()
            Catch ex As SqlException
                Throw New OracleException(ex)
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Try
                Return Inner.ExecuteScalar()
            Catch ex As SqlException
                Throw New OracleException(ex)
            End Try
        End Function
    End Class

    Public Class OracleDataReader
        Private ReadOnly Inner As SqlDataReader

        Friend Sub New(ByVal Inner As SqlDataReader)
            Me.Inner = Inner
        End Sub

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        ''' <summary>
        ''' Only a column name is accepted here, unlike the library's data reader, which also takes
        ''' a column ordinal.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Inner(Name)
            End Get
        End Property
    End Class

End Namespace
