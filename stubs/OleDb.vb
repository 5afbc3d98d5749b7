' Stand-in for the Jet 4.0 OLE DB provider (Microsoft.Jet.OLEDB.4.0) behind System.Data.OleDb, which
' doesn't exist here (Mono's OleDb throws "OleDb is not implemented"). These classes are compiled into
' the program and take the place of Mono's types of the same names. They hand the work on to SQLite
' through Mono.Data.Sqlite: the data file named in the connection string (shuju/db.mdb) is a SQLite
' database, and JetSql.Translate turns the Access SQL the program sends into SQLite SQL.
' Only the members the program calls are here.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""
        Friend Db As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim dataFile As String = JetSql.DataSourcePath(ConnectionString)
            If Not File.Exists(dataFile) Then Throw New FileNotFoundException("Could not find file '" & dataFile & "'.", dataFile)
            Dim cn As New SqliteConnection("Data Source=" & dataFile & ";Version=3;")
            cn.Open()
            ' A second connection may write while this one is busy; wait instead of failing at once.
            Using cmd As New SqliteCommand("PRAGMA busy_timeout = 10000", cn)
                cmd.ExecuteNonQuery()
            End Using
            Db = cn
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then
                Db.Dispose()
                Db = Nothing
            End If
        End Sub

        Friend Function OpenDb() As SqliteConnection
            If Db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Return Db
        End Function

        ''' <summary>
        ''' Only OleDbSchemaGuid.Columns, with restrictions {catalog, schema, table, column}
        ''' (Nothing = any; names compared without regard to case).
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If schema <> OleDbSchemaGuid.Columns Then Throw New NotSupportedException("Only OleDbSchemaGuid.Columns is supported.")
            Dim tableName As String = Nothing, columnName As String = Nothing
            If restrictions IsNot Nothing Then
                If restrictions.Length > 2 AndAlso restrictions(2) IsNot Nothing Then tableName = restrictions(2).ToString()
                If restrictions.Length > 3 AndAlso restrictions(3) IsNot Nothing Then columnName = restrictions(3).ToString()
            End If
            Dim dt As New DataTable("Columns")
            dt.Columns.Add("TABLE_CATALOG", GetType(String))
            dt.Columns.Add("TABLE_SCHEMA", GetType(String))
            dt.Columns.Add("TABLE_NAME", GetType(String))
            dt.Columns.Add("COLUMN_NAME", GetType(String))
            dt.Columns.Add("ORDINAL_POSITION", GetType(Long))
            Dim tables As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY name", OpenDb())
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        tables.Add(r.GetString(0))
                    End While
                End Using
            End Using
            For Each t As String In tables
                If tableName IsNot Nothing AndAlso Not String.Equals(t, tableName, StringComparison.OrdinalIgnoreCase) Then Continue For
                Using cmd As New SqliteCommand("PRAGMA table_info(""" & t.Replace("""", """""") & """)", OpenDb())
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            Dim c As String = r("name").ToString()
                            If columnName IsNot Nothing AndAlso Not String.Equals(c, columnName, StringComparison.OrdinalIgnoreCase) Then Continue While
                            dt.Rows.Add(DBNull.Value, DBNull.Value, t, c, CLng(r("cid")) + 1)
                        End While
                    End Using
                End Using
            Next
            Return dt
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        ''' <summary>Jet binds "?" markers by position: the name is kept but not used.</summary>
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Items.Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function MakeCommand() As SqliteCommand
            If Connection Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            Dim markers As Integer
            Dim sql As String = JetSql.Translate(CommandText, markers)
            If markers > Parameters.Items.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            Dim cmd As New SqliteCommand(sql, Connection.OpenDb())
            For i As Integer = 1 To markers
                Dim v As Object = Parameters.Items(i - 1).Value
                cmd.Parameters.Add(New SqliteParameter("@p" & i, If(v, DBNull.Value)))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = MakeCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' The whole result is read into memory and SQLite's statement finished at once, so other
        ''' commands can write, on this or another connection, while the program holds the reader open.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using cmd = MakeCommand()
                Using r = cmd.ExecuteReader()
                    Return New OleDbDataReader(r)
                End Using
            End Using
        End Function
    End Class

    Public Class OleDbDataReader
        Friend ReadOnly Names As New List(Of String)
        Friend ReadOnly DeclaredTypes As New List(Of Type)
        Friend ReadOnly Rows As New List(Of Object())
        Private _row As Integer = -1
        Private _closed As Boolean

        Friend Sub New(ByVal r As SqliteDataReader)
            For i As Integer = 0 To r.FieldCount - 1
                Names.Add(r.GetName(i))
                DeclaredTypes.Add(JetSql.TypeOfDeclared(r.GetDataTypeName(i)))
            Next
            While r.Read()
                Dim values(r.FieldCount - 1) As Object
                For i As Integer = 0 To r.FieldCount - 1
                    values(i) = JetSql.JetValue(r.GetValue(i))
                Next
                Rows.Add(values)
            End While
        End Sub

        Public Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("The reader is closed.")
            If _row < Rows.Count Then _row += 1
            Return _row < Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                If _closed OrElse _row < 0 OrElse _row >= Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return Rows(_row)(ordinal)
            End Get
        End Property

        ''' <summary>Column names are looked up without regard to case, as Jet does.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                For i As Integer = 0 To Names.Count - 1
                    If String.Equals(Names(i), name, StringComparison.OrdinalIgnoreCase) Then Return Item(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Public Sub Close()
            _closed = True
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly _select As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            _select = selectCommand
        End Sub

        ''' <summary>Adds the rows of the select command to the table srcTable of dataSet (made if missing).</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim r As OleDbDataReader = _select.ExecuteReader()
            Dim table As DataTable
            If dataSet.Tables.Contains(srcTable) Then table = dataSet.Tables(srcTable) Else table = dataSet.Tables.Add(srcTable)
            ' Columns are matched by name; a name repeated in the result gets a number, as the .NET
            ' adapters do (Q1, Q11, ...).
            Dim map(r.Names.Count - 1) As Integer
            Dim used As New List(Of Integer)
            For i As Integer = 0 To r.Names.Count - 1
                Dim name As String = r.Names(i)
                Dim at As Integer = table.Columns.IndexOf(name)
                If at < 0 OrElse used.Contains(at) Then
                    Dim unique As String = name, n As Integer = 0
                    While table.Columns.Contains(unique)
                        n += 1
                        unique = name & n
                    End While
                    table.Columns.Add(unique, JetSql.ColumnType(r, i))
                    at = table.Columns.Count - 1
                End If
                map(i) = at
                used.Add(at)
            Next
            For Each values As Object() In r.Rows
                Dim row As DataRow = table.NewRow()
                For i As Integer = 0 To values.Length - 1
                    row(map(i)) = values(i)
                Next
                table.Rows.Add(row)
            Next
            Return r.Rows.Count
        End Function
    End Class

    ''' <summary>What the Jet provider does beyond plain SQL, in one place.</summary>
    Friend NotInheritable Class JetSql

        ''' <summary>
        ''' The file named by "Data Source=" taken as Windows takes it: backslashes are separators and a
        ''' name's trailing dots and spaces are dropped ("&lt;StartupPath&gt;./shuju/db.mdb" names
        ''' "&lt;StartupPath&gt;/shuju/db.mdb"). Provider and "Jet OLEDB:Database Password" are ignored.
        ''' </summary>
        Friend Shared Function DataSourcePath(ByVal connectionString As String) As String
            Dim m As Match = Regex.Match(If(connectionString, ""), "(?:^|;)\s*Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            If Not m.Success OrElse m.Groups(1).Value.Trim() = "" Then Throw New ArgumentException("The connection string has no Data Source.")
            Dim parts() As String = m.Groups(1).Value.Trim().Trim(""""c).Replace("\"c, "/"c).Split("/"c)
            For i As Integer = 0 To parts.Length - 1
                If parts(i) <> "." AndAlso parts(i) <> ".." Then parts(i) = parts(i).TrimEnd("."c, " "c)
            Next
            Return Path.GetFullPath(String.Join("/", parts))
        End Function

        ''' <summary>
        ''' Access SQL to SQLite SQL. String literals are set aside first, so nothing inside them changes.
        '''  - "?" markers become @p1, @p2 ... (bound by position); markers gets their number.
        '''  - "&amp;" (string concatenation) becomes "||".
        '''  - "select [distinct] top N ..." becomes "select [distinct] ... limit N".
        '''  - "delete * from" becomes "delete from".
        '''  - rnd(...) becomes random() (order by rnd([q0]) shuffles).
        '''  - SWITCH(c1, v1, c2, v2 ...) becomes CASE WHEN c1 THEN v1 WHEN c2 THEN v2 ... END.
        '''  - "alter table T alter column C counter (seed, 1)" restarts T's AutoNumber at seed.
        '''  - "alter table T add [column] C type[(n)]": Access types become SQLite ones; text columns
        '''    compare without regard to case (COLLATE NOCASE), as every text column in db.sql does.
        ''' "alter table T drop column C" and the rest pass through as they are.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String, ByRef markers As Integer) As String
            ' Set the string literals aside as \u0001n\u0002.
            Dim literals As New List(Of String)
            Dim sb As New Text.StringBuilder()
            Dim i As Integer = 0
            sql = If(sql, "")
            While i < sql.Length
                If sql(i) = "'"c Then
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                                j += 1
                            Else
                                Exit While
                            End If
                        End If
                        j += 1
                    End While
                    literals.Add(sql.Substring(i, Math.Min(j + 1, sql.Length) - i))
                    sb.Append(ChrW(1)).Append(literals.Count - 1).Append(ChrW(2))
                    i = j + 1
                Else
                    sb.Append(sql(i))
                    i += 1
                End If
            End While
            Dim s As String = sb.ToString()
            Const opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

            Dim m As Match = Regex.Match(s, "^\s*alter\s+table\s+\[?(\w+)\]?\s+alter\s+column\s+\[?\w+\]?\s+counter\s*\(\s*(\d+)\s*,\s*(\d+)\s*\)\s*;?\s*$", opts)
            If m.Success Then
                If m.Groups(3).Value <> "1" Then Throw New NotSupportedException("COUNTER with a step other than 1: " & sql)
                Dim t As String = m.Groups(1).Value
                s = "DELETE FROM sqlite_sequence WHERE name = '" & t & "' COLLATE NOCASE; " &
                    "INSERT INTO sqlite_sequence(name, seq) SELECT name, " & (CLng(m.Groups(2).Value) - 1) &
                    " FROM sqlite_master WHERE type = 'table' AND name = '" & t & "' COLLATE NOCASE"
            End If

            m = Regex.Match(s, "^(\s*alter\s+table\s+\S+\s+add\s+(?:column\s+)?\S+\s+)(\w+)(\s*\(\s*\d+\s*\))?\s*;?\s*$", opts)
            If m.Success Then
                Dim type As String
                Select Case m.Groups(2).Value.ToLowerInvariant()
                    Case "text", "char", "varchar", "memo", "longtext", "string", "datetime", "date", "time"
                        type = "TEXT COLLATE NOCASE"
                    Case "long", "integer", "int", "short", "smallint", "byte", "bit", "yesno", "counter", "autoincrement"
                        type = "INTEGER"
                    Case "double", "single", "float", "real", "currency", "money", "decimal", "numeric"
                        type = "REAL"
                    Case Else
                        type = m.Groups(2).Value & m.Groups(3).Value
                End Select
                s = m.Groups(1).Value & type
            End If

            s = Regex.Replace(s, "^(\s*)delete\s+\*\s+from\b", "$1DELETE FROM", opts)

            m = Regex.Match(s, "^(\s*select\s+(?:distinct\s+)?)top\s+(\d+)\s+(.*?)\s*;?\s*$", opts)
            If m.Success Then s = m.Groups(1).Value & m.Groups(3).Value & " LIMIT " & m.Groups(2).Value

            s = Regex.Replace(s, "\brnd\s*\([^()]*\)", "random()", opts)

            ' SWITCH, innermost first.
            Do
                m = Regex.Match(s, "\bswitch\s*\(", opts)
                If Not m.Success Then Exit Do
                Dim args As New List(Of String)
                Dim depth As Integer = 0, start As Integer = m.Index + m.Length, k As Integer = start
                While k < s.Length
                    Dim c As Char = s(k)
                    If c = "("c Then
                        depth += 1
                    ElseIf c = ")"c AndAlso depth > 0 Then
                        depth -= 1
                    ElseIf (c = ","c OrElse c = ")"c) AndAlso depth = 0 Then
                        args.Add(s.Substring(start, k - start).Trim())
                        start = k + 1
                        If c = ")"c Then Exit While
                    End If
                    k += 1
                End While
                If k >= s.Length OrElse args.Count Mod 2 <> 0 Then Throw New NotSupportedException("SWITCH needs condition/value pairs: " & sql)
                Dim caseSql As New Text.StringBuilder("CASE")
                For a As Integer = 0 To args.Count - 1 Step 2
                    caseSql.Append(" WHEN ").Append(args(a)).Append(" THEN ").Append(args(a + 1))
                Next
                caseSql.Append(" END")
                s = s.Substring(0, m.Index) & caseSql.ToString() & s.Substring(k + 1)
            Loop

            s = s.Replace("&", "||")

            Dim n As Integer = 0
            s = Regex.Replace(s, "\?", Function(x As Match)
                                           n += 1
                                           Return "@p" & n
                                       End Function)
            markers = n

            Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(2), Function(x As Match) literals(CInt(x.Groups(1).Value)))
        End Function

        ''' <summary>Jet's Long Integer is 32 bits: SQLite integers that fit come back as Integer.</summary>
        Friend Shared Function JetValue(ByVal v As Object) As Object
            If TypeOf v Is Long Then
                Dim l As Long = CLng(v)
                If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
            End If
            Return v
        End Function

        Friend Shared Function TypeOfDeclared(ByVal declared As String) As Type
            Dim d As String = If(declared, "").ToUpperInvariant()
            If d.Contains("INT") Then Return GetType(Integer)
            If d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("CLOB") Then Return GetType(String)
            If d.Contains("REAL") OrElse d.Contains("FLOA") OrElse d.Contains("DOUB") Then Return GetType(Double)
            Return Nothing
        End Function

        ''' <summary>A DataTable column's type: that of the values read, else the declared one, else String.</summary>
        Friend Shared Function ColumnType(ByVal r As OleDbDataReader, ByVal i As Integer) As Type
            Dim found As Type = Nothing
            For Each values As Object() In r.Rows
                Dim v As Object = values(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                Dim t As Type = v.GetType()
                If found Is Nothing OrElse found Is t Then
                    found = t
                ElseIf (found Is GetType(Integer) AndAlso t Is GetType(Long)) OrElse (found Is GetType(Long) AndAlso t Is GetType(Integer)) Then
                    found = GetType(Long)
                Else
                    Return GetType(Object)
                End If
            Next
            If found IsNot Nothing Then Return found
            If r.DeclaredTypes(i) IsNot Nothing Then Return r.DeclaredTypes(i)
            Return GetType(String)
        End Function
    End Class

End Namespace
