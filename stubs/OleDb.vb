' Stand-in for the Access (Jet) OleDb engine, which Mono lacks (its System.Data.OleDb throws
' NotImplementedException). Declared in the System.Data.OleDb namespace of this program's own
' build, these classes take precedence over System.Data's, so the forms keep their OleDb code
' unchanged while the work is handed to SQLite through Mono.Data.Sqlite. The .mdb files the
' program opens are SQLite databases made by the build from src/Data/schema.sql.
' Only the members the forms call are here. The SQL stays as the forms write it: SQLite takes
' positional ? parameters, LIKE with %, and a column name quoted with double quotes.

Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection

        ''' <summary>
        ''' Takes any spelling of the Jet string ("Provider=...;Data Source=" &amp; path,
        ''' "provider = ...; Data Source =" &amp; path, ...) and keeps only the path, with "\" turned
        ''' into "/". Never throws, since the callers close the connection in Finally; a string
        ''' without a Data Source fails at Open.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim m As Match = Regex.Match(If(connectionString, String.Empty), "data\s*source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Dim path As String = If(m.Success, m.Groups(1).Value.Trim().Trim(""""c).Replace("\"c, "/"c), String.Empty)
            Inner = New SqliteConnection()
            If path.Length > 0 Then
                ' FailIfMissing: like Jet, a missing file is an error instead of a new empty database.
                Dim csb As New SqliteConnectionStringBuilder()
                csb.DataSource = path
                csb.FailIfMissing = True
                Inner.ConnectionString = csb.ConnectionString
            End If
        End Sub

        Public Sub Open()
            If Inner.ConnectionString.Length = 0 Then Throw New InvalidOperationException("The connection string names no Data Source.")
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    Public NotInheritable Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Inner = New SqliteDataAdapter(selectCommandText, selectConnection.Inner)
        End Sub

        ''' <summary>Parameters.AddWithValue binds the ? marks in the order they are added.</summary>
        Public ReadOnly Property SelectCommand As SqliteCommand
            Get
                Return Inner.SelectCommand
            End Get
        End Property

        Public Property MissingSchemaAction As MissingSchemaAction
            Get
                Return Inner.MissingSchemaAction
            End Get
            Set(ByVal value As MissingSchemaAction)
                Inner.MissingSchemaAction = value
            End Set
        End Property

        Public Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType, ByVal srcTable As String) As DataTable()
            Return Inner.FillSchema(dataSet, schemaType, srcTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    ''' <summary>Builds the INSERT, UPDATE and DELETE that Update sends, from the table's primary key.</summary>
    Public NotInheritable Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

End Namespace
