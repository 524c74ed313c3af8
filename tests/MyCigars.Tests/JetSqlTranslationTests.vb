' The program's Jet SQL run through the OleDb replacement against a real SQLite file. Its classes
' share their names with System.Data's own (BC30560 when named here), so they are made from
' MyCigars.exe by name and called late-bound.
Public Class JetSqlTranslationTests
    Implements IDisposable

    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "JetSql" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Con As Object

    Private Shared Function Make(ByVal typeName As String, ByVal ParamArray args() As Object) As Object
        Return Activator.CreateInstance(GetType(MyCigars.mCigar).Assembly.GetType("System.Data.OleDb." & typeName, True), args)
    End Function

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        Dim file As String = Path.Combine(m_Folder, "Test.db2")
        Mono.Data.Sqlite.SqliteConnection.CreateFile(file)
        m_Con = Make("OleDbConnection", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & file & ";Jet OLEDB:Database Password=x;")
        m_Con.Open()
        Execute("CREATE TABLE Brand (RecordNo INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Flag BOOLEAN)")
        Execute("INSERT INTO Brand (Name, Flag) VALUES ('A', 0), ('O''Hara', 1), ('C', 0), ('D', -1), ('E', 1), ('F', 0)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Con.Close()
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function Execute(ByVal sql As String) As Integer
        Return Make("OleDbCommand", sql, m_Con).ExecuteNonQuery()
    End Function

    Private Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim adapter As Object = Make("OleDbDataAdapter", sql, m_Con)
        For Each value As Object In values
            adapter.SelectCommand.Parameters.AddWithValue("?", value)
        Next
        Dim ds As New DataSet()
        adapter.Fill(ds, "Result")
        Return ds.Tables("Result")
    End Function

    <Fact>
    Public Sub DeleteStarAndDoubleQuotedLiterals()
        Assert.Equal(1, Execute("DELETE * from Brand WHERE Name = ""O'Hara"""))
        ' A double-quoted word is text in Jet even where it names a column.
        Assert.Equal(0, Query("SELECT * FROM Brand WHERE Name = ""Name""").Rows.Count)
        Assert.Equal(5, Query("SELECT * FROM Brand").Rows.Count)
    End Sub

    <Fact>
    Public Sub ConversionsCompareAsInJet()
        Dim rows As DataRowCollection = Query("SELECT * FROM Brand WHERE CLng(RecordNo) = ""5""").Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal(5L, rows(0)("RecordNo"))
        ' Jet keeps True as -1; any value but 0 is True.
        Assert.Equal(3, Query("SELECT * FROM Brand WHERE CBool(Flag) = True").Rows.Count)
        Assert.Equal("O'Hara", Query("SELECT * FROM Brand WHERE CStr(RecordNo) = ""2"" AND CInt(Flag) = 1").Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub ParametersBindByPosition()
        Dim command As Object = Make("OleDbCommand", "UPDATE Brand SET Name = ? WHERE RecordNo = ?", m_Con)
        command.Parameters.AddWithValue("@RecordNo", "Z")
        command.Parameters.AddWithValue("?", 3)
        Assert.Equal(1, command.ExecuteNonQuery())
        Assert.Equal("Z", Query("SELECT * FROM Brand WHERE CStr(Name) = ? AND RecordNo = ?", "Z", 3).Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub GetSchemaListsUserTables()
        Execute("CREATE TABLE frmBrand (RecID INTEGER PRIMARY KEY AUTOINCREMENT, MyLanguage TEXT)")
        Dim tables As DataTable = m_Con.GetSchema("tables", New String() {Nothing, Nothing, Nothing, "TABLE"})
        Assert.Equal(New String() {"Brand", "frmBrand"}, tables.Rows.Cast(Of DataRow).Select(Function(r) r(2).ToString()))
        Assert.All(tables.Rows.Cast(Of DataRow), Sub(r) Assert.Equal("TABLE", r("TABLE_TYPE")))
    End Sub
End Class
