' Stand-in for System.Data.OleDb with the Microsoft Jet engine, which Mono does not implement
' ("OleDb is not implemented") and which can't be had on this platform. Compiled into the program,
' these classes win over System.Data's classes of the same full name. Only the members that the
' program calls are here; the work is handed on to SQLite through Mono.Data.Sqlite. The file named
' by the connection string's Data Source is an SQLite database; the Jet password is not used.
' Access's DateValue('...') is provided as an SQL function that reads a date in the current culture.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Date] = 7
    End Enum

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal inner As Exception)
            MyBase.New(inner.Message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Friend Inner As New SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(DateValueFunction))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' Takes a Jet connection string and keeps only its Data Source for SQLite.
        ''' </summary>
        Public WriteOnly Property ConnectionString As String
            Set(ByVal value As String)
                Dim builder As New Common.DbConnectionStringBuilder
                builder.ConnectionString = value
                Inner.ConnectionString = "Data Source=" & CStr(builder("Data Source")).Trim
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Try
                Inner.Open()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private m_Command As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            m_Command = command
        End Sub

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As SqliteParameter
            Return m_Command.Parameters.Add(parameterName, DbType.DateTime)
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqliteParameter
            Return m_Command.Parameters.AddWithValue(parameterName, value)
        End Function
    End Class

    Public Class OleDbCommand
        Friend Inner As SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Inner = New SqliteCommand(cmdText, connection.Inner)
        End Sub

        Public WriteOnly Property CommandText As String
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return New OleDbParameterCollection(Inner)
            End Get
        End Property

        Public Function ExecuteScalar() As Object
            Try
                Return Inner.ExecuteScalar()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Inner.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend Inner As New SqliteDataAdapter
        Private m_SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            m_SelectCommand = selectCommand
            Inner.SelectCommand = selectCommand.Inner
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public ReadOnly Property SelectCommand As OleDbCommand
            Get
                Return m_SelectCommand
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Try
                Return Inner.Fill(dataSet, srcTable)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Try
                Return Inner.Fill(dataTable)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Try
                Return Inner.Update(dataSet, srcTable)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Builds the adapter's INSERT, UPDATE and DELETE from its SELECT, as the Jet one does.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Private m_Builder As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            m_Builder = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

    ''' <summary>
    ''' Access's DateValue: the date that a text in the current culture names.
    ''' </summary>
    <SqliteFunction(Name:="DateValue", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class DateValueFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Date.Parse(CStr(args(0))).Date
        End Function
    End Class

End Namespace
