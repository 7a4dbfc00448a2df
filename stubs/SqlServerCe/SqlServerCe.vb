' Stand-in for System.Data.SqlServerCe (SQL Server Compact 3.5), which can't be had here.
' Only the members that the forms call; the work is handed on to SQLite through Mono.Data.Sqlite.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Friend ReadOnly Inner As New SqliteConnection()
        Private source As String = ""

        ' "DataSource=<path>"; SQLite needs "/" in the file name it opens.
        Public Property ConnectionString() As String
            Get
                Return "DataSource=" & source
            End Get
            Set(ByVal value As String)
                Dim path As String = Regex.Replace(value, "^\s*Data\s*Source\s*=\s*", "", RegexOptions.IgnoreCase).Replace("\", "/")
                ' Setting the same database again changes nothing, even while the connection is open.
                If path = source AndAlso Inner.State <> ConnectionState.Closed Then Return
                source = path
                Inner.ConnectionString = "Data Source=" & source & ";Version=3;Default Timeout=30"
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            If Not IO.File.Exists(source) Then Throw New SqlCeException("The database file cannot be found: " & source, 25046)
            Run(Sub() Inner.Open())
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(Inner.BeginTransaction())
        End Function

        ' Runs a SQLite call and reports its failure as SQL Server Compact does.
        Friend Shared Function Run(Of T)(ByVal work As Func(Of T)) As T
            ' Other SQLite failures keep SQLite's own error code as NativeError, whereas SQL
            ' Server Compact reports its own native error numbers.
            Try
                Return work()
            Catch ex As SqliteException
                ' A NOT NULL failure is 25005 in SQL Server Compact.
                Throw New SqlCeException(ex.Message, If(ex.Message.Contains("NOT NULL"), 25005, CInt(ex.ErrorCode)))
            End Try
        End Function

        Friend Shared Sub Run(ByVal work As Action)
            Run(Function()
                    work()
                    Return 0
                End Function)
        End Sub
    End Class

    Public Class SqlCeTransaction
        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(ByVal inner As SqliteTransaction)
            Me.Inner = inner
        End Sub

        Public Sub Commit()
            SqlCeConnection.Run(Sub() Inner.Commit())
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public Class SqlCeCommand
        Friend ReadOnly Inner As New SqliteCommand()
        Private conn As SqlCeConnection
        Private trans As SqlCeTransaction
        Private ReadOnly params As New SqlCeParameterCollection(Inner.Parameters)

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Property Connection() As SqlCeConnection
            Get
                Return conn
            End Get
            Set(ByVal value As SqlCeConnection)
                conn = value
                Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        ' SQL Server Compact takes INSERT INTO t(cols) (SELECT ...); SQLite wants the SELECT bare.
        Public Property CommandText() As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = Regex.Replace(value, "^(\s*INSERT\s+INTO\s+\w+\s*\([^)]*\))\s*\(\s*(SELECT\b.*)\)\s*$", "$1 $2", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End Set
        End Property

        Public Property Transaction() As SqlCeTransaction
            Get
                Return trans
            End Get
            Set(ByVal value As SqlCeTransaction)
                trans = value
                Inner.Transaction = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public ReadOnly Property Parameters() As SqlCeParameterCollection
            Get
                Return params
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return SqlCeConnection.Run(Function() Inner.ExecuteNonQuery())
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return SqlCeConnection.Run(Function() New SqlCeDataReader(Inner.ExecuteReader()))
        End Function
    End Class

    Public Class SqlCeParameterCollection
        Private ReadOnly inner As SqliteParameterCollection

        Friend Sub New(ByVal inner As SqliteParameterCollection)
            Me.inner = inner
        End Sub

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            inner.AddWithValue(parameterName, value)
        End Sub

        Public Sub Clear()
            inner.Clear()
        End Sub
    End Class

    ' The rows are read at once, so that a reader left open holds no SQLite lock: SQL Server
    ' Compact lets other connections write while a reader is open.
    Public Class SqlCeDataReader
        Private ReadOnly rows As New List(Of Object())
        Private current As Integer = -1

        Friend Sub New(ByVal reader As SqliteDataReader)
            Using reader
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    rows.Add(values)
                End While
            End Using
        End Sub

        Public Function Read() As Boolean
            current += 1
            Return current < rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return rows(current)(index)
            End Get
        End Property

        ''' <summary>
        ''' This does nothing here, because the constructor has already copied the rows and disposed
        ''' of the SQLite reader; the real Close releases an open reader.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal selectCommand As SqlCeCommand)
            Inner = New SqliteDataAdapter(selectCommand.Inner)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return SqlCeConnection.Run(Function() Inner.Fill(dataSet, srcTable))
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return SqlCeConnection.Run(Function() Inner.Update(dataSet, srcTable))
        End Function
    End Class

    ' Gives the adapter its insert, update and delete commands, built from its SELECT and the
    ' table's primary key.
    Public Class SqlCeCommandBuilder
        Private ReadOnly inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As SqlCeDataAdapter)
            inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

    Public Class SqlCeException
        Inherits Exception
        Private ReadOnly number As Integer

        Public Sub New(ByVal message As String, ByVal nativeError As Integer)
            MyBase.New(message)
            number = nativeError
        End Sub

        Public ReadOnly Property NativeError() As Integer
            Get
                Return number
            End Get
        End Property
    End Class

End Namespace
