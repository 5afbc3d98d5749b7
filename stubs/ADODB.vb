' Stand-in for ADODB (Microsoft ActiveX Data Objects) over the Jet/ACE Excel driver, which don't
' exist here, and for OleDbDataAdapter.Fill(DataSet, Recordset, String), which copies an ADODB
' Recordset into a DataSet. Only what Form6's Excel import calls: Connection (ConnectionString,
' Open, Close) and Recordset.Open("Select * from [Sheet$]", ...). The workbook named by Data Source
' is read as an Excel 97-2003 .xls by ExcelDataReader; HDR=Yes (the default) takes the first row as
' column names; values come as text, as IMEX=1 asks (the program always passes it), blank cells
' as DBNull. Failures throw from Open with a message, as Jet does.
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
    End Enum

    Public Class Connection
        Public Property ConnectionString As String
        ' The workbook's sheets, one text table each, while open.
        Friend Sheets As DataSet

        Public Sub Open()
            If Sheets IsNot Nothing Then Throw New InvalidOperationException("对象打开时，不允许操作。")
            Dim keys = ParseConnectionString(ConnectionString)
            Dim provider = Value(keys, "provider").ToLowerInvariant()
            If provider <> "microsoft.jet.oledb.4.0" AndAlso provider <> "microsoft.ace.oledb.12.0" Then
                Throw New InvalidOperationException("未找到提供程序。该程序可能未正确安装。")
            End If
            Dim ext = Value(keys, "extendedproperties")
            If Not Regex.IsMatch(ext, "(^|;)\s*excel\s", RegexOptions.IgnoreCase) Then
                Throw New InvalidOperationException("找不到可安装的 ISAM。")
            End If
            Dim path = Value(keys, "datasource")
            If path = "" OrElse Not File.Exists(path) Then
                Throw New InvalidOperationException("'" & path & "'不是一个有效的路径。确认路径名称拼写是否正确，以及是否连接到文件存放的服务器。")
            End If
            Dim hdr = Value(ParseConnectionString(ext), "hdr").ToLowerInvariant() <> "no"
            Try
                Sheets = ReadWorkbook(path, hdr)
            Catch ex As IOException
                Throw New InvalidOperationException("Microsoft Jet 数据库引擎无法打开文件'" & path & "'。它已经被别的用户以独占方式打开，或没有查看数据的权限。", ex)
            Catch ex As Exception
                Throw New InvalidOperationException("外部表不是预期的格式。", ex)
            End Try
        End Sub

        Public Sub Close()
            Sheets = Nothing
        End Sub

        ' "k1 = v1; k2='a; b'" -> keys without spaces, lower case.
        Private Shared Function ParseConnectionString(ByVal s As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)
            For Each m As Match In Regex.Matches(If(s, ""), "([^=;]+)=\s*('[^']*'|""[^""]*""|[^;]*)")
                Dim v = m.Groups(2).Value.Trim()
                If v.Length >= 2 AndAlso (v(0) = "'"c OrElse v(0) = """"c) Then v = v.Substring(1, v.Length - 2)
                d(Regex.Replace(m.Groups(1).Value, "\s", "").ToLowerInvariant()) = v.Trim()
            Next
            Return d
        End Function

        Private Shared Function Value(ByVal d As Dictionary(Of String, String), ByVal key As String) As String
            Dim v As String = Nothing
            If d.TryGetValue(key, v) Then Return v
            Return ""
        End Function

        Private Shared Function ReadWorkbook(ByVal path As String, ByVal hdr As Boolean) As DataSet
            Dim ds As New DataSet
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using rd = ExcelReaderFactory.CreateBinaryReader(fs)
                    Do
                        ds.Tables.Add(ReadSheet(rd, hdr))
                    Loop While rd.NextResult()
                End Using
            End Using
            Return ds
        End Function

        ' One sheet as text: as many columns as the widest non-blank cell, trailing blank rows
        ' dropped; header names blank -> F1, F2 ..., "." -> "#", repeats numbered.
        Private Shared Function ReadSheet(ByVal rd As IExcelDataReader, ByVal hdr As Boolean) As DataTable
            Dim rows As New List(Of String())
            Dim width As Integer = 0
            While rd.Read()
                Dim cells(rd.FieldCount - 1) As String
                For i As Integer = 0 To rd.FieldCount - 1
                    Dim v = rd.GetValue(i)
                    If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CStr(v) <> "" Then
                        cells(i) = CStr(v)
                        width = Math.Max(width, i + 1)
                    End If
                Next
                rows.Add(cells)
            End While
            While rows.Count > 0 AndAlso Array.TrueForAll(rows(rows.Count - 1), Function(c) c Is Nothing)
                rows.RemoveAt(rows.Count - 1)
            End While
            Dim t As New DataTable(rd.Name)
            For c As Integer = 0 To Math.Max(width, 1) - 1
                Dim name As String = Nothing
                If hdr AndAlso rows.Count > 0 AndAlso c < rows(0).Length Then name = rows(0)(c)
                If name Is Nothing Then name = "F" & (c + 1) Else name = name.Replace(".", "#")
                Dim unique As String = name, n As Integer = 0
                While t.Columns.Contains(unique)
                    n += 1
                    unique = name & n
                End While
                t.Columns.Add(unique, GetType(String))
            Next
            For r As Integer = If(hdr, 1, 0) To rows.Count - 1
                Dim row = t.NewRow()
                For c As Integer = 0 To Math.Min(width, rows(r).Length) - 1
                    If rows(r)(c) IsNot Nothing Then row(c) = rows(r)(c)
                Next
                t.Rows.Add(row)
            Next
            Return t
        End Function
    End Class

    Public Class Recordset
        ' The rows read, once open.
        Friend Table As DataTable

        ' Source: "Select * from [Name$]", the sheet Name of the connection's workbook.
        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object, ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum)
            Dim cn = TryCast(ActiveConnection, Connection)
            If cn Is Nothing OrElse cn.Sheets Is Nothing Then Throw New InvalidOperationException("对象关闭时，不允许操作。")
            Dim m = Regex.Match(CStr(Source), "^\s*select\s+\*\s+from\s+(\[([^\]]*)\]|(\S+))\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New InvalidOperationException("SQL 语句无效。")
            Dim name = (m.Groups(2).Value & m.Groups(3).Value).Trim("'"c)
            If name.EndsWith("$") AndAlso cn.Sheets.Tables.Contains(name.Substring(0, name.Length - 1)) Then
                Table = cn.Sheets.Tables(name.Substring(0, name.Length - 1)).Copy()
            Else
                Throw New InvalidOperationException("Microsoft Jet 数据库引擎找不到对象'" & name & "'。请确定对象是否存在，并正确地写出它的名称和路径。")
            End If
        End Sub
    End Class

End Namespace

Namespace Global.System.Data.OleDb

    ' The rest of OleDbDataAdapter is in the OleDb stand-in (stubs/OleDb.vb).
    Partial Public Class OleDbDataAdapter
        ' Adds the rows of an ADODB Recordset (above) to the table srcTable of dataSet (made if missing).
        Public Function Fill(ByVal dataSet As DataSet, ByVal ADODBRecordSet As Object, ByVal srcTable As String) As Integer
            Dim src As DataTable = CType(ADODBRecordSet, ADODB.Recordset).Table
            If src Is Nothing Then Throw New InvalidOperationException("对象关闭时，不允许操作。")
            Dim table As DataTable
            If dataSet.Tables.Contains(srcTable) Then table = dataSet.Tables(srcTable) Else table = dataSet.Tables.Add(srcTable)
            For Each c As DataColumn In src.Columns
                If Not table.Columns.Contains(c.ColumnName) Then table.Columns.Add(c.ColumnName, c.DataType)
            Next
            For Each r As DataRow In src.Rows
                Dim row = table.NewRow()
                For Each c As DataColumn In src.Columns
                    row(c.ColumnName) = r(c)
                Next
                table.Rows.Add(row)
            Next
            Return src.Rows.Count
        End Function
    End Class

End Namespace
