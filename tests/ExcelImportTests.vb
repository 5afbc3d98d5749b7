''' <summary>Form6's Excel tab (Button9): a .xls read through the Excel and ADODB stand-ins into mingdan.</summary>
Public Class ExcelImportTests
    Private Shared Sub ImportXls(ByVal f As valviza.Form6, ByVal name As String)
        ' The file name is set before the dialog is answered, so clicking Button9 imports this
        ' file.
        f.OpenFileDialog1.FileName = IO.Path.Combine(Db.Folder, name)
        AcceptNextDialog()
        Click(f.Button9)
    End Sub

    <Fact>
    Public Sub ImportsASheetWithItsColumns()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = NameListTests.OpenForm6()
                   ' Index 2 is the tab with Button9, the Excel import.
                   f.TabControl1.SelectedIndex = 2
                   ImportXls(f, "names2col.xls")
                   ' The header row is skipped by default, so three data rows come in.
                   Assert.Equal({"恭喜，共成功导入3条数据"}, UI.Messages)
                   Dim rows = Db.Rows("select q1, q11 from mingdan order by q0")
                   Assert.Equal({"张三", "李四", "王五"}, rows.Select(Function(r) CStr(r(0))))
                   Assert.Equal({"财务部", "技术部", "销售部"}, rows.Select(Function(r) CStr(r(1))))
                   ' The import records its layout in qnbase: q167 lists the columns, q139 the
                   ' grid columns, q140 the first imported row, and q171 the headers.
                   Assert.Equal({"q1,q11,", "4,6", "张三,财务部", "名单,名单2"}, Db.Rows("select q167, q139, q140, q171 from qnbase").Single())
                   Assert.Equal(f.OpenFileDialog1.FileName, f.HM11.Text)
                   ' The grid shows the newest row first, so row 0 is 王五, with the extra column in
                   ' cell 5.
                   Assert.Equal({"王五", "销售部"}, {CStr(f.DataGridView2.Rows(0).Cells(4).Value), CStr(f.DataGridView2.Rows(0).Cells(5).Value)})
                   Assert.Equal("名单2", f.DataGridView2.Columns(5).HeaderText)
                   ' With 去除表头 unticked the header row comes in as a name too.
                   f.HM13.Checked = False
                   ImportXls(f, "names2col.xls")
                   Assert.Equal("恭喜，共成功导入4条数据", UI.Messages.Last())
                   ' With the header row imported, it becomes the fourth row, q0 = 4, giving the
                   ' grid 3 + 4 = 7 rows.
                   Assert.Equal({"姓名", "部门"}, Db.Rows("select q1, q11 from mingdan where q0=4").Single())
                   Assert.Equal(7, f.DataGridView2.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub AWorkbookWithoutSheet1LeavesTheListAsItWas()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = NameListTests.OpenForm6()
                   f.TabControl1.SelectedIndex = 2
                   ImportXls(f, "names2col.xls")
                   Dim layout = Db.Rows("select q167, q139, q140, q171 from qnbase").Single()
                   ImportXls(f, "nosheet1.xls")
                   ' Only the error message is added to the earlier success. The names, layout,
                   ' hidden Panel1 and enabled Button1 must all stay as they were.
                   Assert.Contains("找不到对象'Sheet1$'", UI.Messages.Last())
                   Assert.Contains("1、请检查电子表格的工作表名必须是Sheet1", UI.Messages.Last())
                   Assert.Equal(2, UI.Messages.Count)
                   Assert.Equal({"张三", "李四", "王五"}, NameListTests.Names())
                   Assert.Equal(layout, Db.Rows("select q167, q139, q140, q171 from qnbase").Single())
                   Assert.False(f.Panel1.Visible)
                   Assert.True(f.Button1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheDrawTakesTheImportedListWithItsColumns()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = NameListTests.OpenForm6()
                   ImportXls(f, "names2col.xls")
                   Click(f.Button1)
                   Click(UI.Forms.Form1.Pb)
                   Dim draw = UI.Forms.Form3
                   ' The draw's name array holds each name and its extra column, each followed by
                   ' ÷≡√. The entries are sorted so the check does not depend on the array's
                   ' order.
                   Dim names = CType(Field(draw, "ChouJiangMingDanArr"), Object())
                   Assert.Equal({"张三÷≡√财务部÷≡√", "李四÷≡√技术部÷≡√", "王五÷≡√销售部÷≡√"}, names.Select(Function(n) CStr(n)).OrderBy(Function(n) n.Length).ThenBy(Function(n) Array.IndexOf({"张", "李", "王"}, n.Substring(0, 1))))
               End Sub)
    End Sub
End Class
