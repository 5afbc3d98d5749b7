' Imports an .xls worksheet into a preview grid, and shows and summarises the mingdan records in
' the application's OLE DB database. Button9 stores the chosen path in AllUrl, opens the file in a
' hidden Excel instance, and calls Ban. Ban reads Sheet1 through ADODB into DataGridView1, and
' then WriteTxt receives the grid's size. XuHao numbers rows into q9 in display order (Q7
' ascending, Q0 descending). BanTu uses those numbers to page DataGridView2 when there are more
' than 1000 rows, adding per-row status combo boxes and thumbnails. TongJi and TongJiSub count
' rows by the status held in q5, and LieBool and LieAdd check for and add table columns.
Imports System.Data.OleDb
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full path of the workbook chosen in Button9_Click; Ban builds every connection string from
    ''' it, so it has to be set before Ban runs.
    ''' </summary>
    Dim AllUrl As String
    ''' <summary>
    ''' Set True at the end of BanTu, once DataGridView2 has been bound and styled.
    ''' </summary>
    Dim shujuBool As Boolean

    ''' <summary>
    ''' Runs the whole import: pick an .xls file, open it hidden in Excel, load Sheet1 through Ban,
    ''' then pass the grid's row and column counts to WriteTxt. The outer Catch swallows any
    ''' exception, so only Ban's own messages reach the user.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            OpenFileDialog1.Filter = "Microsoft Excel 文件(*.xls)|*.xls"
            ' Cancelling the dialog leaves AllUrl and both grids unchanged.
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim PathStr = Windows.Forms.Application.StartupPath
            Dim selectedFileName = OpenFileDialog1.FileName
            AllUrl = OpenFileDialog1.FileName
            Dim xlApplication
            If selectedFileName <> "" Then
                ' Excel is late bound through CreateObject, so its members are resolved at run
                ' time; a failure in Workbooks.Open is ignored and Ban still reads the file on its
                ' own connection.
                xlApplication = CreateObject("Excel.Application")
                Try
                    xlApplication.Workbooks.Open(Filename:=AllUrl)
                    xlApplication.Visible = False
                Catch ex As Exception
                End Try

                HM7.Text = selectedFileName
                HM11.Text = selectedFileName
                Panel1.Visible = True
                ProgressBar1.Value = 0
                ' Button1 stays disabled while Ban and WriteTxt run and is enabled again
                ' afterwards, whether or not Ban succeeded.
                Button1.Enabled = False

                ' A sheet Ban cannot read leaves the list as it was.
                If Ban() Then
                    WriteTxt(DataGridView1.RowCount, DataGridView1.ColumnCount)
                End If

                Button1.Enabled = True

                xlApplication.Workbooks.Close(Filename:=AllUrl)
                ReleaseExcel(AllUrl)
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decrements the runtime callable wrapper's reference count on a COM object so the underlying
    ''' object can be released.
    ''' </summary>
    Public Sub ReleaseExcel(ByRef o As Object)
        Runtime.InteropServices.Marshal.ReleaseComObject(o)
    End Sub
    Public Sub TongJiSub()
        Dim ZongS, WeiS, YiS, ZuoS, ShouS As Integer
        ZongS = TongJi("", "0")
        WeiS = TongJi("", "1")
        YiS = TongJi("", "2")
        ZuoS = TongJi("", "3")
        ShouS = TongJi("", "4")
        ' Duplicates are the total minus the distinct q1 values counted by key 4: for example, 10
        ' rows holding 7 distinct q1 values give 3 duplicates.
        TongjiL.Text = "数据总共" & ZongS & "条，未抽" & WeiS & "条，已抽" & YiS & "条，作废" & ZuoS & "条，首列重复" & ZongS - ShouS & "条"
        ToolTip1.SetToolTip(TongjiL, TongjiL.Text)
    End Sub
    ''' <summary>
    ''' Counts mingdan rows for a key. Key 0 counts all rows, keys 1 to 3 count rows whose q5 is 0,
    ''' 1 or 2, and key 4 counts one row per distinct q1 (the largest q0 in each group). Any other
    ''' key falls back to the total. SZStr only holds the result, which is returned as text and
    ''' converted to Integer by the caller's assignment.
    ''' </summary>
    Public Function TongJi(ByVal SZStr As String, ByVal mKey As String)
        Dim Mycon As New OleDbConnection(), Mycmd As OleDbCommand
        Dim MyDR As OleDbDataReader
        Mycon.ConnectionString = DB_CnStr()
        Mycon.Open()
        If mKey = "0" Then
            Mycmd = New OleDbCommand("select count(q0) as q0 from mingdan", Mycon)
        ElseIf mKey = "1" Then
            Mycmd = New OleDbCommand("select count(q0) as q0 from mingdan where Q5=0", Mycon)
        ElseIf mKey = "2" Then
            Mycmd = New OleDbCommand("select count(q0) as q0 from mingdan where Q5=1", Mycon)
        ElseIf mKey = "3" Then
            Mycmd = New OleDbCommand("select count(q0) as q0 from mingdan where Q5=2", Mycon)
        ElseIf mKey = "4" Then
            Mycmd = New OleDbCommand("select count(q0) as q0 from mingdan where q0 in(select max(q0) from mingdan group by q1)", Mycon)
        Else
            Mycmd = New OleDbCommand("select count(q0) as q0 from mingdan", Mycon)
        End If
        MyDR = Mycmd.ExecuteReader
        ' A missing row or an empty value both become 0, so callers can always convert the result
        ' to a number.
        If MyDR.Read() Then
            SZStr = MyDR.Item("Q0").ToString
        Else
            SZStr = 0
        End If
        MyDR.Close()
        Mycon.Close()
        Mycon = Nothing
        If SZStr = "" Then
            SZStr = 0
        End If
        Return SZStr
    End Function
    '顺序抽起排列序号
    Public Sub XuHao()
        ' Writes the sequence 1, 2, 3… into q9 in the order Q7 ascending, Q0 descending, one
        ' UPDATE per row keyed by q0 on the same open connection. BanTu selects its pages by q9
        ' ranges, so pages follow the numbering last written here.
        Dim Mycon As New OleDbConnection(), Mycmd As OleDbCommand
        Mycon.ConnectionString = DB_CnStr()
        Mycon.Open()
        Mycmd = New OleDbCommand("select * from mingdan order by Q7 asc,Q0 desc", Mycon)
        Dim MyDr As OleDbDataReader = Mycmd.ExecuteReader()
        Dim i As Integer
        i = 0
        Dim Mysql As String
        Do While MyDr.Read
            i = i + 1
            ' q0 goes through CInt before it is placed in the SQL text, so a non-numeric q0 ends
            ' the loop with an exception.
            Mysql = "update mingdan set [q9]=" & i & " where [q0]=" & CInt(MyDr.Item("Q0").ToString) & ""
            Mycmd = New OleDbCommand(Mysql, Mycon)
            Mycmd.ExecuteNonQuery()
        Loop
        MyDr.Close()
        Mycon.Close()
        Mycon = Nothing
    End Sub
    ''' <summary>
    ''' Fills DataGridView2 from mingdan with a status column, picture path, thumbnail and the
    ''' chosen data fields, paging by q9 above 1000 rows.
    ''' </summary>
    Public Sub BanTu()
        Dim ZongS, f, PageZS, PageJS, LaS, KuaiS, kuaiX, kuaiD As Integer
        ZongS = TongJi("", "0")
        DataGridView2.Columns.Clear()
        Dim cmd As OleDbCommand
        Dim connection As New OleDbConnection
        Dim dataAdapter As New OleDbDataAdapter()
        Dim dataS As New DataSet
        connection.ConnectionString = DB_CnStr()
        connection.Open()
        cmd = New OleDbCommand()
        cmd.Connection = connection
        Dim zdStrH As String
        zdStrH = ""
        ' zdStr is a field list with a trailing separator; for example, "q0,q1,q3," loses its last
        ' character and the "q0," entry, giving "q1,q3". An empty list shows q1 only.
        If zdStr = "" Then
            zdStrH = "q1"
        Else
            zdStrH = Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", "")
        End If
        ' Above 1000 rows the grid shows one 100-row page at a time, and the page count rounds up:
        ' 1050 rows give 10.5, so 11 pages.
        If ZongS > 1000 Then
            PPage3.Visible = True
            PageZS = TPage.Text
            KuaiS = 100
            If ZongS / KuaiS = ZongS \ KuaiS Then
                PageJS = ZongS \ KuaiS
            Else
                PageJS = ZongS \ KuaiS + 1
            End If
            ' The typed page number is clamped into 1..PageJS and written back to TPage.
            If PageZS <= 0 Then
                PageZS = 1
                TPage.Text = PageZS
            ElseIf PageZS > PageJS Then
                PageZS = PageJS
                TPage.Text = PageJS
            End If
            ' Pages count down from the top of the q9 numbering. With 1050 rows, page 1 takes q9
            ' 951 to 1050, and page 11 takes q9 -49 to 50, which holds the remaining 50 rows.
            kuaiX = ZongS - (PageZS - 1) * KuaiS
            kuaiD = ZongS - (PageZS - 1) * KuaiS - KuaiS + 1
            LPage.Text = "数据总共" & ZongS & "条，每页显示" & 100 & "条，共" & PageJS & "页"
            ToolTip1.SetToolTip(LPage, LPage.Text)
            ' SWITCH turns the numeric q5 into the status text that the combo-box loop below
            ' compares against.
            cmd.CommandText = "Select q0 as 序号,SWITCH(q5=0,'未抽',q5=1,'已抽',q5=2,'作废') as 状态,q2 as 图片地址," & zdStrH & " From mingdan where q9<=" & kuaiX & " and q9>=" & kuaiD & " order by Q7 asc,Q0 desc"
        Else
            PPage3.Visible = False
            cmd.CommandText = "Select q0 as 序号,SWITCH(q5=0,'未抽',q5=1,'已抽',q5=2,'作废') as 状态,q2 as 图片地址," & zdStrH & " From mingdan order by Q7 asc,Q0 desc"
        End If

        dataAdapter = New OleDbDataAdapter(cmd)
        dataAdapter.Fill(dataS, "shuju")
        ' Right after binding, column 0 is 序号, 1 is 状态, 2 is 图片地址, and the zdStrH fields start at
        ' index 3.
        DataGridView2.DataSource = dataS.Tables(0)
        '设置列属性
        DataGridView2.Columns(0).ReadOnly = True
        DataGridView2.Columns(2).ReadOnly = True
        DataGridView2.Columns(0).Width = 40
        DataGridView2.Columns(2).Width = 200

        Dim c1 As New DataGridViewImageColumn() '在第3列加入图片   
        c1.HeaderText = "图片"
        c1.ImageLayout = DataGridViewImageCellLayout.Stretch
        c1.Width = 60
        ' Inserting the image column at index 3 pushes the first data field to index 4, which is
        ' why later code styles and renames from column 4.
        DataGridView2.Columns.Insert(3, c1)
        ' Picture path and thumbnail are visible only when the tab at index 3 is selected.
        If TabControl1.SelectedIndex = 3 Then
            DataGridView2.Columns(2).Visible = True
            DataGridView2.Columns(3).Visible = True
        Else
            DataGridView2.Columns(2).Visible = False
            DataGridView2.Columns(3).Visible = False
            DataGridView2.Columns(4).HeaderText = "名单1"
            DataGridView2.Columns(4).Width = 100
        End If
        DataGridView2.Columns(4).DefaultCellStyle.BackColor = Color.DarkSeaGreen
        ' Each status cell is replaced by a combo box whose first item is the row's current
        ' status. Anything other than 未抽 or 已抽 falls to 作废, including a q5 outside 0 to 2 that
        ' SWITCH leaves empty.
        For LaS = 0 To DataGridView2.RowCount - 1
            Dim comboboxColumn As New DataGridViewComboBoxCell
            Dim comboboxColumn00 As New DataGridViewImageCell
            If DataGridView2.Rows(LaS).Cells(1).Value.ToString = "未抽" Then
                comboboxColumn.Items.Add("未抽")
                comboboxColumn.Items.Add("已抽")
                comboboxColumn.Items.Add("作废")
                DataGridView2.Rows(LaS).Cells(1) = comboboxColumn
            ElseIf DataGridView2.Rows(LaS).Cells(1).Value.ToString = "已抽" Then
                comboboxColumn.Items.Add("已抽")
                comboboxColumn.Items.Add("未抽")
                comboboxColumn.Items.Add("作废")
                DataGridView2.Rows(LaS).Cells(1) = comboboxColumn
            Else
                comboboxColumn.Items.Add("作废")
                comboboxColumn.Items.Add("已抽")
                comboboxColumn.Items.Add("未抽")
                DataGridView2.Rows(LaS).Cells(1) = comboboxColumn
            End If
            ' Mono's Cells(i) = cell inserts the new cell before the old one instead of replacing
            ' it; the old one, left one place further on, is removed.
            If DataGridView2.Rows(LaS).Cells.Count > DataGridView2.ColumnCount Then DataGridView2.Rows(LaS).Cells.RemoveAt(2)
            '装载图片
            Try
                ' The stored path is appended directly to the startup folder, so q2 is expected to
                ' begin with a separator. The picture is shrunk to 20 by 20, and the full-size
                ' image is disposed so its file is released.
                Dim image500 As Image = Image.FromFile(Application.StartupPath & DataGridView2.Rows(LaS).Cells(2).Value.ToString)
                Dim image501 As Image = New Bitmap(image500, 20, 20)
                image500.Dispose()
                comboboxColumn00.Value = image501
                DataGridView2.Rows(LaS).Cells(3) = comboboxColumn00
            Catch ex As Exception
                ' Any failure loading the row's own picture shows images/sys/error.png instead.
                Dim image500 As Image = Image.FromFile(Application.StartupPath & "/images/sys/error.png")
                Dim image501 As Image = New Bitmap(image500, 20, 20)
                image500.Dispose()
                comboboxColumn00.Value = image501
                DataGridView2.Rows(LaS).Cells(3) = comboboxColumn00
            End Try
            ' Same cleanup as after the status cell: the displaced old image cell sits at index 4.
            If DataGridView2.Rows(LaS).Cells.Count > DataGridView2.ColumnCount Then DataGridView2.Rows(LaS).Cells.RemoveAt(4)

        Next
        ' Data columns are headed 名单1, 名单2 … from index 4 onward, so column 4 becomes 名单1.
        For f = 0 To DataGridView2.ColumnCount - 1
            If f >= 4 Then
                DataGridView2.Columns(f).HeaderText = "名单" & f - 3
            End If
        Next
        '得到完数据的bool值
        connection.Close()
        connection = Nothing
        shujuBool = True
        ' In paged mode the summary label is not refreshed here.
        If ZongS <= 1000 Then
            TongJiSub()
        End If
    End Sub
    ''' <summary>
    ''' Reads all rows of Sheet1 from the workbook at AllUrl through ADODB, taking the first row as
    ''' column names, binds them to DataGridView1 and returns True. It returns False after hiding
    ''' Panel1 and showing help text when no provider opens the file or Sheet1 cannot be queried.
    ''' </summary>
    Public Function Ban() As Boolean
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim cn As Connection
        Dim rs As Recordset
        Dim sql As String
        cn = New Connection
        rs = New Recordset
        Try
            ' Connection strings are tried in order until one opens. If all fail, the import stops
            ' with a message, Ban returns False and DataGridView1 keeps its old data.
            cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='Excel 12.0; HDR=Yes; IMEX=1'"
            cn.Open()
        Catch ex0 As Exception
            Try
                cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='Excel 8.0;HDR=YES;IMEX=1'"
                cn.Open()
            Catch ex1 As Exception
                Try
                    cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='Excel 5.0;HDR=YES;IMEX=1'"
                    cn.Open()
                Catch ex2 As Exception
                    Try
                        cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='EXCEL 4.0;HDR=YES;IMEX=1'"
                        cn.Open() '用4.0驱动程序连接，首行作为列名，IMEX=1强制作为文本导入数据excel
                    Catch ex3 As Exception
                        Try
                            cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='Excel 3.0;HDR=YES;IMEX=1'"
                            cn.Open()
                        Catch ex4 As Exception
                            Try
                                cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='Excel 2.1;HDR=YES;IMEX=1'"
                                cn.Open()
                            Catch ex5 As Exception
                                Try
                                    cn.ConnectionString = " Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source =" & AllUrl & ";Extended Properties='Excel 1.0;HDR=YES;IMEX=1'"
                                    cn.Open()
                                Catch ex6 As Exception
                                    Try
                                        cn.ConnectionString = " Provider = Microsoft.ACE.OLEDB.12.0;Data  Source =" & AllUrl & ";Extended Properties='Excel 8.0; HDR=Yes; IMEX=1'"
                                        cn.Open()
                                    Catch ex7 As Exception
                                        Panel1.Visible = False
                                        MsgBox(ex7.Message & vbCrLf & "1、请检查电子表格的工作表名必须是Sheet1" & vbCrLf & "2、请检查电子表格Excel文件后缀必须是.xls（如不是可选择Excel文件-另存-97-2003版本）" & vbCrLf & "3、请检查电子表格是否已经被其他程序打开，如果打开请关闭" & vbCrLf & vbCrLf & LianXi)
                                        Return False
                                    End Try
                                End Try
                            End Try
                        End Try
                    End Try
                End Try
            End Try
        End Try
        Try
            sql = "Select * from [Sheet1$]"
            ' A static, read-only cursor is enough because the rows are only copied into a
            ' DataSet.
            rs.Open(sql, cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        Catch ex0 As Exception
            Panel1.Visible = False
            MsgBox(ex0.Message & vbCrLf & "1、请检查电子表格的工作表名必须是Sheet1" & vbCrLf & "2、请检查电子表格Excel文件后缀必须是.xls（如不是可选择Excel文件-另存-97-2003版本）" & vbCrLf & "3、请检查电子表格是否已经被其他程序打开，如果打开请关闭" & vbCrLf & vbCrLf & LianXi)
            Return False
        End Try
        da = New OleDbDataAdapter
        ds = New DataSet
        ' OleDbDataAdapter.Fill copies the ADO Recordset into a new DataTable; the grid binds
        ' Tables(0), so the table name passed here does not matter.
        da.Fill(ds, rs, 1)
        DataGridView1.DataSource = ds.Tables(0)
        cn.Close()
        cn = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Opens a workbook through Excel interop, passing Type.Missing for the fourteen optional
    ''' Workbooks.Open arguments so Excel uses its default for each.
    ''' </summary>
    Private Function returnworkbook(ByVal filename As String, ByVal works As Excel.Workbooks) As Excel.Workbook
        Dim work As Excel.Workbook
        work = works.Open(filename, System.Type.Missing, System.Type.Missing, _
        System.Type.Missing, System.Type.Missing, System.Type.Missing, _
        System.Type.Missing, System.Type.Missing, System.Type.Missing, _
        System.Type.Missing, System.Type.Missing, System.Type.Missing, _
        System.Type.Missing, System.Type.Missing, System.Type.Missing)
        Return work
    End Function
    ''' <summary>
    ''' Measures display width: characters with a code above 256, such as Chinese text, count 2 and
    ''' all others count 1. For example, "ab中" gives 1 + 1 + 2 = 4, and an empty string gives 0.
    ''' </summary>
    Private Function LenCLong(ByVal ps As String)
        Dim i As Integer, s As Integer
        For i = 1 To Len(ps)
            If AscW(Mid(ps, i, 1)) > 256 Then
                s = s + 2
            Else
                s = s + 1
            End If
        Next
        LenCLong = s
    End Function
    ''' <summary>
    ''' Checks whether a table has a column by querying the provider's Columns schema with
    ''' restrictions catalog, schema, table, column. Any returned row means the column exists, and a
    ''' missing table also yields False.
    ''' </summary>
    Public Function LieBool(ByVal sTblName As String, ByVal sFldName As String)
        Dim bStatus As Boolean = False
        Dim cn As New OleDbConnection
        Dim oValues() As Object, dt As DataTable
        cn.ConnectionString = DB_CnStr()
        cn.Open()
        oValues = New Object() {Nothing, Nothing, sTblName, sFldName}
        dt = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, oValues)
        If dt.Rows.Count = 0 Then
            bStatus = False
        Else
            bStatus = True
        End If
        cn.Close()
        cn = Nothing
        Return bStatus
    End Function
    ''' <summary>
    ''' Adds a column through ALTER TABLE built by string concatenation, with dataType given as
    ''' provider type text. Adding an existing column raises an error that reaches the caller, so
    ''' LieBool can be checked first.
    ''' </summary>
    Public Sub LieAdd(ByVal tableName As String, ByVal fieldName As String, ByVal dataType As String)
        'Sample:   LieAdd("Info", "Address", "Text 255")
        Dim mycon As New OleDbConnection(), Mycmd As OleDbCommand
        mycon.ConnectionString = DB_CnStr()
        mycon.Open()
        Mycmd = New OleDbCommand
        Dim qurey3 As String
        qurey3 = "alter table " & tableName & " add column " & fieldName & " " & dataType & ""
        Mycmd = New OleDbCommand(qurey3, mycon)
        Mycmd.ExecuteNonQuery()
        mycon.Close()
        mycon = Nothing
    End Sub
End Class
