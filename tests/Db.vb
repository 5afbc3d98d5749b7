Imports Mono.Data.Sqlite

''' <summary>The program's database as the build ships it, and plain queries on it for the tests.</summary>
Public Module Db
    Public ReadOnly Folder As String = Application.StartupPath

    ''' <summary>Makes shuju/db.mdb anew from the shipped schema and rows.</summary>
    Public Sub Reset()
        ' ClearAllPools closes the provider's pooled connections before the file is deleted, so
        ' the rebuild starts from a new empty file that Open creates.
        Dim path = IO.Path.Combine(Folder, "shuju/db.mdb")
        SqliteConnection.ClearAllPools()
        IO.File.Delete(path)
        ' With no values, the whole of db.sql goes into one SqliteCommand, so its statements run
        ' in order against that new file.
        Exec(IO.File.ReadAllText(IO.Path.Combine(Folder, "shuju/db.sql")))
    End Sub

    Public Function Open() As SqliteConnection
        ' Each call opens its own connection; the caller owns it and disposes it, as Exec and Rows
        ' do with Using.
        Dim cn As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "shuju/db.mdb"))
        cn.Open()
        Return cn
    End Function

    Public Sub Exec(ByVal sql As String, ParamArray ByVal values As Object())
        Using cn = Open(), cmd As New SqliteCommand(sql, cn)
            ' Parameters are positional, so each value binds to the next ? in the SQL, and the
            ' values must match the placeholders in count and order.
            For Each v In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ParamArray ByVal values As Object()) As Object
        ' Scalar runs Rows in full and takes the first column of the first row, or Nothing when no
        ' row comes back.
        Return Rows(sql, values).Select(Function(r) r(0)).FirstOrDefault()
    End Function

    ''' <summary>Every row of the query, each as its column values.</summary>
    Public Function Rows(ByVal sql As String, ParamArray ByVal values As Object()) As List(Of Object())
        Dim list As New List(Of Object())
        Using cn = Open(), cmd As New SqliteCommand(sql, cn)
            For Each v In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    ' The array is sized to the row's column count, and GetValues fills it, so a
                    ' query's columns keep their order in each Object().
                    Dim row(rd.FieldCount - 1) As Object
                    rd.GetValues(row)
                    list.Add(row)
                End While
            End Using
        End Using
        Return list
    End Function
End Module
