' Stand-in for the Access OLE DB provider (the System.Data.OleDb classes) over SQLite, which does
' the work through Mono.Data.Sqlite. Only the members that the program calls. "Data Source=" names
' the SQLite file; Provider and Jet OLEDB keys are ignored. The program's Jet SQL is translated
' in one place, OleDbCommand.JetSql, and "?" parameters bind by position whatever their names.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As New SqliteConnection()
        Private m_ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
                Dim keys As New DbConnectionStringBuilder()
                keys.ConnectionString = value
                ' A missing file is an error, as in Jet, rather than a new empty database.
                Dim target As New SqliteConnectionStringBuilder()
                target.DataSource = CStr(keys("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
                target.FailIfMissing = True
                Inner.ConnectionString = target.ConnectionString
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        ' The user tables, in the columns of the OLE DB TABLES rowset (the name in column 2).
        ' Only the table list is asked for, so the collection name and restrictions are not read.
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues As String()) As DataTable
            Dim tables As New DataTable("Tables")
            For Each name As String In New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                tables.Columns.Add(name, GetType(String))
            Next
            tables.Columns.Add("TABLE_GUID", GetType(Guid))
            tables.Columns.Add("DESCRIPTION", GetType(String))
            tables.Columns.Add("TABLE_PROPID", GetType(Long))
            tables.Columns.Add("DATE_CREATED", GetType(Date))
            tables.Columns.Add("DATE_MODIFIED", GetType(Date))
            Dim command As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name COLLATE NOCASE", Inner)
            Using reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    tables.Rows.Add(Nothing, Nothing, reader.GetString(0), "TABLE")
                End While
            End Using
            Return tables
        End Function
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Inner As New SqliteCommand()
        Private m_CommandText As String
        Private m_Connection As OleDbConnection
        Private ReadOnly m_Parameters As New OleDbParameterCollection(Inner.Parameters)

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String
            Get
                Return m_CommandText
            End Get
            Set(ByVal value As String)
                m_CommandText = value
                Inner.CommandText = JetSql(value)
            End Set
        End Property

        Public Property Connection As OleDbConnection
            Get
                Return m_Connection
            End Get
            Set(ByVal value As OleDbConnection)
                m_Connection = value
                Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return m_Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        ' Jet SQL to SQLite SQL: DELETE * FROM -> DELETE FROM; "text" -> 'text'; CLng(x) and
        ' CInt(x) -> CAST(x AS INTEGER); CStr(x) -> CAST(x AS TEXT); CBool(x) -> (x <> 0);
        ' True/False -> 1/0. Literals and [names] are passed over. A CAST keeps its type's
        ' affinity, so CAST(RecordNo AS INTEGER) = '5' matches row 5 as CLng(RecordNo) = "5" does.
        Friend Shared Function JetSql(ByVal sql As String) As String
            If sql Is Nothing Then Return Nothing
            ' What each open parenthesis turns into when it closes.
            Dim closers As New Stack(Of String)()
            Return Regex.Replace(sql, "'(?:[^']|'')*'|""(?:[^""]|"""")*""|\[[^\]]*\]|\b(CLng|CInt|CStr|CBool)\s*\(|\b(True|False)\b|\bDELETE\s+\*\s*(?=FROM\b)|[()]",
                Function(m As Match) As String
                    Dim t As String = m.Value
                    If t.StartsWith("""") Then Return "'" & t.Substring(1, t.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
                    If m.Groups(2).Success Then Return If(t.ToUpperInvariant() = "TRUE", "1", "0")
                    If t.StartsWith("'") OrElse t.StartsWith("[") Then Return t
                    Select Case m.Groups(1).Value.ToUpperInvariant()
                        Case "CLNG", "CINT"
                            closers.Push(" AS INTEGER)") : Return "CAST("
                        Case "CSTR"
                            closers.Push(" AS TEXT)") : Return "CAST("
                        Case "CBOOL"
                            closers.Push(" <> 0)") : Return "("
                    End Select
                    If t = "(" Then closers.Push(")") : Return t
                    If t = ")" Then Return If(closers.Count > 0, closers.Pop(), t)
                    Return "DELETE "
                End Function, RegexOptions.IgnoreCase)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly m_Inner As SqliteParameterCollection

        Friend Sub New(ByVal inner As SqliteParameterCollection)
            m_Inner = inner
        End Sub

        ' Jet binds "?" by position; a parameter without a name binds by position in SQLite too.
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqliteParameter
            Return m_Inner.AddWithValue(Nothing, value)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Inner As New SqliteDataAdapter()
        Private m_SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property SelectCommand As OleDbCommand
            Get
                Return m_SelectCommand
            End Get
            Set(ByVal value As OleDbCommand)
                m_SelectCommand = value
                Inner.SelectCommand = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Property MissingSchemaAction As MissingSchemaAction
            Get
                Return Inner.MissingSchemaAction
            End Get
            Set(ByVal value As MissingSchemaAction)
                Inner.MissingSchemaAction = value
            End Set
        End Property

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Inner.Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet) As Integer
            Return Inner.Update(dataSet)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose()
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly m_Inner As SqliteCommandBuilder

        ' The builder hooks itself to the adapter and writes its INSERT, UPDATE and DELETE.
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            m_Inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

End Namespace
