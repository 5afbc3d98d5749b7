''' <summary>Form6 抽奖名单管理, reached from the program's start: Form1 抽奖设置 -> Form2 -> 抽奖名单.</summary>
Public Class NameListTests
    ''' <summary>
    ''' Takes the same route a user does, showing the first form and clicking through two buttons.
    ''' Every test calls this only inside UI.Run and then works on the returned form.
    ''' </summary>
    Friend Shared Function OpenForm6() As valviza.Form6
        UI.Forms.Form1.Show()
        Click(UI.Forms.Form1.Pa)
        Click(UI.Forms.Form2.Pb)
        Return UI.Forms.Form6
    End Function

    ''' <summary>
    ''' Reads names in q0 order. The grid's order can differ, so tests compare this with GridNames
    ''' to check the stored order and the shown order separately.
    ''' </summary>
    Friend Shared Function Names() As String()
        Return Db.Rows("select q1 from mingdan order by q0").Select(Function(r) CStr(r(0))).ToArray()
    End Function

    Private Shared Function GridNames(ByVal f As valviza.Form6) As String()
        Return f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(4).Value)).ToArray()
    End Function

    Private Shared Sub AddNames(ParamArray ByVal rows As Object())
        ' Arguments come in pairs: a name, then its Q5 status. An odd count makes rows(i + 1) run
        ' past the end. For example, ("张三", 1, "李四", 2) inserts two rows.
        For i = 0 To rows.Length - 1 Step 2
            ' The statistics checks below show Q5 = 0 counted as 未抽, 1 as 已抽 and 2 as 作废.
            Db.Exec("insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values(?,'','','',?,'',0,'',0,'')", rows(i), rows(i + 1))
        Next
    End Sub

    <Fact>
    Public Sub OpensWithTheSavedListAndSettings()
        UI.Reset()
        Db.Exec("alter table mingdan add column Q11 TEXT")
        ' The form reads these settings back on opening: q95, q96, q97, q99 and q163 fill HM1,
        ' HM2, HM3, HM5 and T163. q41 = '0' shows as HM4 checked.
        Db.Exec("update qnbase set Q167='q1,q11,', Q139='4,6', Q140='张三,财务部', Q171='姓名,部门', q95='5', q96='20', q97='3', q99='4', q41='0', q163='7' where q0=1")
        AddNames("张三", 1, "李四", 2)
        Db.Exec("update mingdan set q11='财务部'")
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   ' Compared as Decimal because these controls' Value is Decimal.
                   Assert.Equal({5D, 20D, 3D, 4D, 7D}, {f.HM1.Value, f.HM2.Value, f.HM3.Value, f.HM5.Value, f.T163.Value})
                   Assert.True(f.HM4.Checked)
                   Assert.False(f.Panel1.Visible Or f.Panel2.Visible)
                   Assert.Equal({"李四", "张三"}, GridNames(f))
                   Assert.Equal("财务部", f.DataGridView2.Rows(0).Cells(5).Value)
                   ' The header comes out as 名单2 even though Q171 stores 部门.
                   Assert.Equal("名单2", f.DataGridView2.Columns(5).HeaderText)
                   ' The grid paints: each row has one cell of its column's kind.
                   Using shot As New Bitmap(f.DataGridView2.Width, f.DataGridView2.Height)
                       ' Drawing into an off-screen bitmap makes the grid paint its cells without
                       ' the form being shown.
                       f.DataGridView2.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                   End Using
                   ' 张三 has status 1 (已抽 1) and 李四 has status 2 (作废 1). No row has 0, and the two
                   ' names differ, so 首列重复 is 0.
                   Assert.Equal("数据总共2条，未抽0条，已抽1条，作废1条，首列重复0条", f.TongjiL.Text)
                   Assert.Equal(3, f.T165.Items.Count)
                   ' A change to T163 is written to q163 straight away, as text, with no save
                   ' button.
                   f.T163.Value = 9
                   Assert.Equal("9", Db.Scalar("select q163 from qnbase"))
                   Click(f.Button1)
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportsATextFileDroppedOrPicked()
        UI.Reset()
        ' The file mixes CRLF and bare LF and has an empty line, a spaces-only line and a trailing
        ' newline. Only the three real names may be imported.
        Dim a = TempFile("a.txt", Text.Encoding.UTF8.GetBytes("张三" & vbCrLf & vbCrLf & "李四" & vbLf & "  " & vbCrLf & "欧阳娜娜" & vbCrLf))
        ' This file has no final newline, so its last line must still count, and the apostrophe
        ' must be stored unchanged.
        Dim b = TempFile("b.txt", Text.Encoding.UTF8.GetBytes("王五" & vbCrLf & "O'Neil"))
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   f.TabControl1.SelectedIndex = 1
                   Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {a}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                   Raise(f, "OnDragDrop", drop)
                   Assert.Equal({"张三", "李四", "欧阳娜娜"}, Names())
                   Assert.Equal({"恭喜，共成功导入3条数据"}, UI.Messages)
                   Assert.Equal({"欧阳娜娜", "李四", "张三"}, GridNames(f))
                   ' Import resets the columns to q1 alone and saves the longest name. In every
                   ' expectation here, q139 is 2 per CJK character and 1 per ASCII one: 欧阳娜娜 gives
                   ' 8, 张三丰 6, aaaa 4, 008 3.
                   Assert.Equal({"q1,", "8", "欧阳娜娜"}, Db.Rows("select q167, q139, q140 from qnbase").Single())
                   f.OpenFileDialog1.FileName = b
                   AcceptNextDialog()
                   Click(f.B2)
                   ' Picked names are appended after the three dropped ones.
                   Assert.Equal({"王五", "O'Neil"}, Names().Skip(3))
                   Assert.Equal("恭喜，共成功导入2条数据", UI.Messages.Last())
                   Assert.Equal(5, f.DataGridView2.RowCount)
                   Assert.False(f.Panel1.Visible)
                   ' A folder dropped by mistake can't be read: its error is shown, not a count.
                   Raise(f, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {IO.Path.GetDirectoryName(a)}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                   Assert.DoesNotContain("恭喜", UI.Messages.Last())
                   ' The failed drop adds no rows.
                   Assert.Equal(5, Names().Length)
                   Assert.False(f.Panel1.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportsPastedNames()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   f.TabControl1.SelectedIndex = 1
                   Click(f.Button5)
                   Assert.True(f.Panel10.Visible)
                   ' Button7 must fall inside the form's client area, or a user could not reach
                   ' it.
                   Assert.True(f.ClientRectangle.Contains(f.RectangleToClient(f.Button7.RectangleToScreen(f.Button7.ClientRectangle))))
                   ' The pasted text follows the same line rules as files: blank lines are skipped
                   ' and LF alone also splits.
                   f.Tfuzhi.Text = "甲" & vbCrLf & vbCrLf & "乙" & vbLf & "O'Neil"
                   Click(f.Button7)
                   Assert.Equal({"甲", "乙", "O'Neil"}, Names())
                   Assert.Equal({"恭喜，共成功导入3条数据"}, UI.Messages)
                   Assert.Equal(3, f.DataGridView2.RowCount)
                   Assert.False(f.Panel10.Visible)
               End Sub)
    End Sub
    <Fact>
    Public Sub ImportsAFolderOfPicturesWithThumbnails()
        UI.Reset()
        Dim tu = IO.Path.Combine(Db.Folder, "shuju/tu")
        ' Old copies and sources are removed so the counts and paths start from nothing.
        If IO.Directory.Exists(tu) Then IO.Directory.Delete(tu, True)
        Dim src = IO.Path.Combine(IO.Path.GetTempPath(), "valviza-pics")
        If IO.Directory.Exists(src) Then IO.Directory.Delete(src, True)
        IO.Directory.CreateDirectory(IO.Path.Combine(src, "sub"))
        Using red As New Bitmap(40, 30), g = Graphics.FromImage(red)
            g.Clear(Color.Red)
            red.Save(IO.Path.Combine(src, "1.png"), Imaging.ImageFormat.Png)
            red.Save(IO.Path.Combine(src, "sub/2.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        ' bad.jpg has a picture extension but can't be decoded. notes.txt isn't a picture and is
        ' skipped outright. The file named png is only an extension.
        IO.File.WriteAllText(IO.Path.Combine(src, "bad.jpg"), "not a picture")
        IO.File.WriteAllText(IO.Path.Combine(src, "notes.txt"), "skip")
        IO.File.WriteAllText(IO.Path.Combine(src, "png"), "no name to cut")
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   f.TabControl1.SelectedIndex = 3
                   f.FolderBrowserDialog1.SelectedPath = src
                   AcceptNextDialog()
                   Click(f.B3)
                   ' The count covers 1.png, sub/2.jpg and bad.jpg.
                   Assert.Equal("恭喜，共成功导入3张图片", UI.Messages.Last())
                   ' bad.jpg and png can't be read; png has no name to store, so it isn't counted.
                   Assert.Equal(4, UI.Messages.Count)
                   Dim rows = Db.Rows("select q1, q2 from mingdan order by q1")
                   ' q1 holds the file name without its extension, and the subfolder doesn't
                   ' appear in it.
                   Assert.Equal({"1", "2", "bad"}, rows.Select(Function(r) CStr(r(0))))
                   ' q2 keeps the path relative to the data folder, subfolder included.
                   Assert.Equal({"/shuju/tu/1.png", "/shuju/tu/sub/2.jpg", "/shuju/tu/bad.jpg"}, rows.Select(Function(r) CStr(r(1))))
                   Assert.True(IO.File.Exists(tu & "/sub/2.jpg"))
                   ' Column 3 holds the thumbnails and is shown in picture mode.
                   Assert.True(f.DataGridView2.Columns(3).Visible)
                   Assert.True(f.Button1.Enabled)
                   For Each r As DataGridViewRow In f.DataGridView2.Rows
                       Dim thumb = CType(r.Cells(3).Value, Bitmap)
                       Assert.Equal(20, thumb.Width)
                       ' Readable pictures give a 20-pixel-wide red thumbnail; the loose bounds
                       ' allow for JPEG colour drift. bad.jpg gets a thumbnail that isn't red at
                       ' its centre.
                       Assert.Equal(CStr(r.Cells(4).Value) <> "bad", thumb.GetPixel(10, 10).R > 200 AndAlso thumb.GetPixel(10, 10).G < 50)
                   Next
                   ' In picture mode 删除所有数据 empties the list and the copies.
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Button4)
                   Assert.Equal("图片数据已清空", UI.Messages.Last())
                   Assert.Empty(Names())
               End Sub)
    End Sub

    <Fact>
    Public Sub GeneratesNumbersLeavingOutADigit()
        UI.Reset()
        Db.Exec("update qnbase set q176='0'")
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   f.HM1.Value = 8
                   f.HM2.Value = 12
                   f.HM3.Value = 3
                   Click(f.Button3)
                   ' The numbers run from HM1 to HM2, padded to HM3 digits: 8..12 becomes
                   ' 008..012.
                   Assert.Equal({"008", "009", "010", "011", "012"}, Names())
                   Assert.Equal({"恭喜，共成功导入5条数据"}, UI.Messages)
                   Assert.Equal(5, f.DataGridView2.RowCount)
                   ' With the q0 column shown, its slot "aaaa" is saved once in front of the longest number.
                   Assert.Equal({"q0,q1,", "4,3", "aaaa,008"}, Db.Rows("select q167, q139, q140 from qnbase").Single())
                   f.HM4.Checked = True
                   f.HM5.Value = 1
                   Click(f.Button3)
                   ' With HM4 checked and HM5 = 1, numbers holding the digit 1 are left out. From
                   ' 8..12 only 008 and 009 remain, appended after the first five.
                   Assert.Equal({"008", "009", "010", "011", "012", "008", "009"}, Names())
                   ' The generation settings are saved, with q41 = '0' while HM4 is checked.
                   Assert.Equal({"8", "12", "3", "1", "0"}, Db.Rows("select q95, q96, q97, q99, q41 from qnbase").Single())
               End Sub)
    End Sub
    <Fact>
    Public Sub MarksNotDrawnRemovesRepeatsAndShuffles()
        UI.Reset()
        AddNames("张三", 1, "李四", 0, "张三", 0, "王五", 2)
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   ' The second 张三 counts as one 首列重复.
                   Assert.Equal("数据总共4条，未抽2条，已抽1条，作废1条，首列重复1条", f.TongjiL.Text)
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Button11)
                   ' Button11 turns status 1 into 0 and leaves the 作废 row at 2.
                   Assert.Equal({0L, 0L, 0L, 2L}, Db.Rows("select q5 from mingdan order by q0").Select(Function(r) r(0)))
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Button2)
                   Assert.Equal("去除重复数据成功", UI.Messages.Last())
                   ' One 张三 is removed, and 李四 now comes first by q0.
                   Assert.Equal({"李四", "张三", "王五"}, Names())
                   ' 已抽 is 0 because Button11 already reset that row.
                   Assert.Equal("数据总共3条，未抽2条，已抽0条，作废1条，首列重复0条", f.TongjiL.Text)
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Button6)
                   Assert.Equal("打乱成功", UI.Messages.Last())
                   Dim keys = Db.Rows("select q5, q7, q9 from mingdan order by q7, q0 desc")
                   ' Shuffling gives every status-0 row a random q7 from 50000 to 99999.
                   Assert.All(keys.Where(Function(r) CLng(r(0)) = 0), Sub(r) Assert.InRange(CLng(r(1)), 50000, 99999))
                   ' The 作废 row keeps q7 = 0, so it sorts first.
                   Assert.Equal(0L, keys.First()(1))
                   ' q9 is renumbered 1..3 in q7, q0-descending order.
                   Assert.Equal({1L, 2L, 3L}, keys.Select(Function(r) r(2)))
                   ' The grid's rows follow that same q7, q0-descending order.
                   Assert.Equal(Db.Rows("select q1 from mingdan order by q7, q0 desc").Select(Function(r) CStr(r(0))), GridNames(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearsTheListAndItsExtraColumns()
        UI.Reset()
        Db.Exec("alter table mingdan add column Q11 TEXT")
        Db.Exec("update qnbase set Q167='q1,q11,', Q139='4,6', Q140='张三,财务部', Q171='姓名,部门' where q0=1")
        AddNames("张三", 0, "李四", 0)
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   UI.Answers.Enqueue(DialogResult.No)
                   Click(f.Button4)
                   ' Answering No leaves both rows in place.
                   Assert.Equal(2, Names().Length)
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Button4)
                   Assert.Equal("数据已清空", UI.Messages.Last())
                   Assert.Empty(Names())
                   Assert.Equal(0, f.DataGridView2.RowCount)
                   ' Clearing puts back the single default column: q1, sample "aa", width 2,
                   ' header 名单.
                   Assert.Equal({"q1,", "2", "aa", "名单"}, Db.Rows("select q167, q139, q140, q171 from qnbase").Single())
                   ' The added Q11 column is dropped from the table, not only hidden.
                   Assert.DoesNotContain("q11", Db.Rows("pragma table_info(mingdan)").Select(Function(r) CStr(r(1)).ToLower()))
                   Click(f.Button5)
                   f.Tfuzhi.Text = "新"
                   Click(f.Button7)
                   ' After clearing, q0 starts again at 1.
                   Assert.Equal(1L, Db.Scalar("select q0 from mingdan"))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditsStatusAndNameInTheGrid()
        UI.Reset()
        AddNames("张三", 0, "李四", 0)
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   Dim g = f.DataGridView2
                   ' As a user edits: the cell made current, its editor changed, the edit ended; the
                   ' list is saved and rebuilt once the grid has finished.
                   Dim edit = Sub(col As Integer, text As String)
                                  ' The grid is newest first, so row 1 is 张三.
                                  g.CurrentCell = g.Rows(1).Cells(col)
                                  g.BeginEdit(True)
                                  ' The status column edits through a ComboBox, and the name
                                  ' column through a text editor.
                                  If TypeOf g.EditingControl Is ComboBox Then CType(g.EditingControl, ComboBox).SelectedItem = text Else g.EditingControl.Text = text
                                  g.EndEdit()
                                  Dim n = UI.Messages.Count
                                  ' The save happens after the grid finishes the edit, so the
                                  ' check waits for the next message instead of reading it at
                                  ' once.
                                  Assert.True(WaitFor(Function() UI.Messages.Count > n))
                              End Sub
                   edit(1, "作废")
                   Assert.Equal(2L, Db.Scalar("select q5 from mingdan where q1='张三'"))
                   edit(4, "张三丰")
                   Assert.Equal({"张三丰", "李四"}, Names())
                   Assert.Equal({"编辑成功", "编辑成功"}, UI.Messages)
                   ' Renaming updates the saved longest name and its width: 张三丰 gives 6.
                   Assert.Equal({"6", "张三丰"}, Db.Rows("select q139, q140 from qnbase").Single())
                   Assert.Equal({"李四", "张三丰"}, GridNames(f))
                   Assert.Equal("作废", g.Rows(1).Cells(1).Value)
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Button6)
                   Assert.Equal("打乱成功", UI.Messages.Last())
                   ' Shuffling after grid edits keeps both rows.
                   Assert.Equal(2, g.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub PagesThroughMoreThanAThousandNames()
        UI.Reset()
        ' The recursive query inserts 名1..名1000, all with status 0, directly into the table.
        Db.Exec("with recursive c(x) as (select 1 union all select x+1 from c where x<1000) insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) select '名' || x,'','','',0,'',0,'',0,'' from c")
        Dim file = TempFile("many.txt", Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, Enumerable.Range(1001, 50).Select(Function(i) "名" & i))))
        UI.Run(Sub()
                   Dim f = OpenForm6()
                   Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {file}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                   Raise(f, "OnDragDrop", drop)
                   Assert.True(f.PPage3.Visible)
                   ' 1000 + 50 = 1050 rows at 100 per page gives 11 pages, so the last page holds
                   ' 50.
                   Assert.Equal("数据总共1050条，每页显示100条，共11页", f.LPage.Text)
                   Assert.Equal(100, f.DataGridView2.RowCount)
                   ' Page2 jumps to page 11, the last page, which has 50 rows.
                   Click(f.Page2)
                   Assert.Equal("11", f.TPage.Text)
                   Assert.Equal(50, f.DataGridView2.RowCount)
                   Click(f.Page3)
                   Assert.Equal("10", f.TPage.Text)
                   Dim seen As New HashSet(Of String)(GridNames(f))
                   Click(f.Page4)
                   seen.UnionWith(GridNames(f))
                   ' Page 10's 100 names and the next page's 50 make 150 distinct names, so the
                   ' pages don't overlap.
                   Assert.Equal(150, seen.Count)
                   f.TPage.Text = "x"
                   ' Text that isn't a page number falls back to page 1.
                   Assert.Equal("1", f.TPage.Text)
               End Sub)
    End Sub
End Class
