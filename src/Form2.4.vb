' Edits the records of the jiangxiang table in an Access database. ShowJX lists every record in
' ListBox1 and rewrites each record's Q8 to its list position. SetJX loads the selected record's
' columns into the TJ controls, and the control event handlers write edited values back through
' EditJiangxXiang and EditJiangxXiangDuZi. ShowJX fills JiangXiangArr, which maps a list index to
' a Q0 key, so ShowJX must run before SetJX reads the selection. Three columns (Q13, Q21 and Q26)
' each hold a colour and a font packed into one comma-separated string, which ShowColor and
' ShowFont parse.
Imports System.Data.OleDb
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses only the first comma-separated field, as one packed ARGB integer converted at run time
    ''' from the Object array. For example, "-65536,..." gives alpha 255 and red 255, which is
    ''' opaque red. Any failure, such as a non-numeric first field, returns opaque yellow: alpha,
    ''' red and green 255, blue 0. With no As clause, the Color comes back as Object.
    ''' </summary>
    Function ShowColor(ByVal SStr As String)
        Try
            Dim CArr() As Object
            CArr = Split(SStr, ",")
            Return Color.FromArgb(CArr(0))
        Catch ex As Exception
            Return Color.FromArgb(255, 255, 255, 0)
        End Try
    End Function

    ''' <summary>
    ''' Parses the same packed string as ShowColor. Field 1 is the family name, 2 the size, 3 a
    ''' GraphicsUnit number, 4 the charset and 5 the vertical flag, while fields 6 to 9 switch on
    ''' bold, italic, underline and strikeout. For example, "x,Arial,12,3,1,False,1,0,0,0" gives a
    ''' 12 point bold Arial. Fewer than ten fields, an unknown family or an unconvertible number all
    ''' land in the Catch, which returns a 42 point bold fallback font.
    ''' </summary>
    Function ShowFont(ByVal SStr As String)
        Try
            Dim CArr() As Object
            CArr = Split(SStr, ",")
            Dim myFontFamily As System.Drawing.FontFamily
            Dim myFontSize As String
            Dim myGraphicsUnit As System.Drawing.GraphicsUnit
            Dim myFontStyle As System.Drawing.FontStyle
            Dim myFont As System.Drawing.Font
            Dim myCharset As String
            Dim myVertical As String
            Dim FI1, FI2, FI3, FI4 As String
            Dim FI1S, FI2S, FI3S, FI4S As String
            FI1S = CArr(0)
            FI2S = CArr(1)
            myFontSize = CArr(2)
            Dim myGraphicsUnitS As String = CArr(3)
            myCharset = CArr(4)
            myVertical = CArr(5)
            FI1 = CArr(6)
            FI2 = CArr(7)
            FI3 = CArr(8)
            FI4 = CArr(9)
            myFontFamily = New System.Drawing.FontFamily(FI2S)
            myFontStyle = System.Drawing.FontStyle.Regular
            ' Each flag is text compared with the number 1, so "1" and "1.0" both set the style
            ' and "0" leaves it off.
            If FI1 = 1 Then myFontStyle = myFontStyle Or Drawing.FontStyle.Bold
            If FI2 = 1 Then myFontStyle = myFontStyle Or Drawing.FontStyle.Italic
            If FI3 = 1 Then myFontStyle = myFontStyle Or Drawing.FontStyle.Underline
            If FI4 = 1 Then myFontStyle = myFontStyle Or Drawing.FontStyle.Strikeout
            ' The number converts to the GraphicsUnit enum, so "3" gives Point.
            myGraphicsUnit = CInt(myGraphicsUnitS)
            ' The charset and vertical texts convert implicitly to Byte and Boolean here, so a
            ' charset above 255 throws into the Catch.
            myFont = New System.Drawing.Font(myFontFamily, myFontSize, myFontStyle, myGraphicsUnit, myCharset, myVertical)
            Return myFont
        Catch ex As Exception
            Dim myFont As System.Drawing.Font
            myFont = New System.Drawing.Font("宋体", 42, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 134, False)
            Return myFont
        End Try
    End Function
    ''' <summary>
    ''' Sets Q8 of the record whose Q0 equals id to SXid. ShowJX calls it once per listed row, so Q8
    ''' ends up as the row's zero-based list position. An id that matches no row updates nothing.
    ''' </summary>
    Sub JiangXiangSX(ByVal id As Integer, ByVal SXid As Integer)
        '打开数据库连接
        Dim Cn As New OleDbConnection
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()
        Dim cmeStr As String
        Dim Cm As New OleDbCommand
        cmeStr = "update jiangxiang set [q8]=" & SXid & " where [q0]=" & id & ""
        Cm = New OleDbCommand(cmeStr, Cn)
        Cm.ExecuteNonQuery()
        Cn.Close()
        Cn = Nothing
    End Sub
    ''' <summary>
    ''' Reading in Q8 order and writing each position back as Q8 closes gaps and settles ties. For
    ''' example, keys 2, 7 and 4 with Q8 values 5, 5 and 9 are read as 7, 2, 4, because ties put the
    ''' higher Q0 first, and they get Q8 values 0, 1 and 2.
    ''' </summary>
    Sub ShowJX()
        ListBox1.Items.Clear()
        '打开数据库连接
        Dim Cn As New OleDbConnection
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()
        '生成DataReader ADO对象
        Dim Cm As New OleDbCommand("select * from jiangxiang order by Q8 asc,Q0 desc", Cn)
        Dim Dr As OleDbDataReader '读组织
        ' i starts at 0, so the first item and the first array element share index 0.
        Dim i%, str$
        Dim title As String
        Dr = Cm.ExecuteReader
        '将所有姓名及记录编号写入数组
        str = ""
        While Dr.Read
            ' A blank or whitespace-only title is replaced by fixed placeholder text in the list
            ' only; the record keeps its empty Q1.
            If Trim(Dr("Q1").ToString) = "" Then
                title = "未命名奖项"
            Else
                title = Dr("Q1").ToString
            End If
            ListBox1.Items.Insert(i, title)
            str = str & Dr("Q0") & "_"
            ' JiangXiangSX opens a second connection while this reader is still open on Cn.
            Call JiangXiangSX(Dr("Q0"), i)
            i = i + 1
        End While
        Dr.Close()
        Cn.Close()
        Cn = Nothing
        ' The trailing underscore leaves an empty last element, so "7_2_4_" splits into 7, 2, 4
        ' and "", and list index k matches element k.
        JiangXiangArr = Split(str, "_")
    End Sub

    ''' <summary>
    ''' Loads the record behind the selected list row into the editors, then rebinds ComboBox1. Any
    ''' exception, such as SelectedIndex -1 indexing JiangXiangArr, goes to the outer Catch. That
    ''' Catch closes the reader and connection and leaves the controls not yet reached with their
    ''' old values, and BuJiangShowJX still runs afterwards.
    ''' </summary>
    Sub SetJX()
        Dim Cn As OleDbConnection = Nothing
        Dim Dr As OleDbDataReader = Nothing '读组织
        Try
            '打开数据库连接
            Dim Cm As OleDbCommand
            Dim i As Integer, str As String
            If IsDBNull(ListBox1.SelectedIndex) Then
                i = 1
                JiangXiangListID = 1
            Else
                ' The key is a string from JiangXiangArr, converted implicitly to Integer for the
                ' query; the list index is kept in JiangXiangListID so the title handlers can
                ' reselect this row.
                i = JiangXiangArr(ListBox1.SelectedIndex)
                JiangXiangListID = ListBox1.SelectedIndex
            End If
            Cn = New OleDbConnection
            Cn.ConnectionString = DB_CnStr()
            Cn.Open()
            '生成DataReader ADO对象
            Cm = New OleDbCommand("select * from jiangxiang where [q0]=" & i & " order by Q8 asc,Q0 desc", Cn)
            Dr = Cm.ExecuteReader
            str = ""
            ' If no row matches the key, every editor keeps what it showed before.
            If Dr.Read Then
                TJ0.Text = Dr("Q0")
                ' The key is kept in the shared JiangXiangID as well as shown in TJ0.
                JiangXiangID = Dr("Q0")
                If IsDBNull(Dr("Q1")) = True Then
                    TJ1.Text = ""
                Else
                    TJ1.Text = Dr("Q1")
                End If
                If IsDBNull(Dr("Q12")) = True Then
                    TJ12.Checked = False
                Else
                    ' A stored "0" means checked and any other value means unchecked. Q24, Q36 and
                    ' Q42 follow the same rule, and the TJ12 handlers write "0" when the box is
                    ' checked.
                    If Dr("Q12") = "0" Then
                        TJ12.Checked = True
                    Else
                        TJ12.Checked = False
                    End If
                End If
                ' A null or empty pack gets a default font; otherwise field 0 colours the swatch
                ' TJ13c and the rest build the font. Errors here are swallowed so the remaining
                ' fields still load.
                Try
                    If IsDBNull(Dr("Q13")) = True Then
                        Me.TJ13.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)
                    Else
                        If Dr("Q13") = "" Then
                            Me.TJ13.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)
                        Else
                            TJ13c.BackColor = ShowColor(Dr("Q13"))
                            Me.TJ13.Font = ShowFont(Dr("Q13"))
                        End If
                    End If
                Catch ex As Exception

                End Try
                If IsDBNull(Dr("Q14")) = True Then
                    TJ14.Text = ""
                Else
                    TJ14.Text = Dr("Q14")
                End If
                If IsDBNull(Dr("Q15")) = True Then
                    TJ15.Text = ""
                Else
                    TJ15.Text = Dr("Q15")
                End If
                If IsDBNull(Dr("Q16")) = True Then
                    TJ16.Text = ""
                Else
                    TJ16.Text = Dr("Q16")
                End If
                If IsDBNull(Dr("Q17")) = True Then
                    TJ17.Text = ""
                Else
                    TJ17.Text = Dr("Q17")
                End If
                If IsDBNull(Dr("Q18")) = True Then
                    TJ18.Value = 0
                Else
                    ' A null or empty value gives 0; otherwise CInt converts it, so non-numeric
                    ' text throws and ends the load in the outer Catch. Q19 and Q20 work the same
                    ' way.
                    If Dr("Q18") = "" Then
                        TJ18.Value = 0
                    Else
                        TJ18.Value = CInt(Dr("Q18"))
                    End If
                End If
                If IsDBNull(Dr("Q19")) = True Then
                    TJ19.Value = 0
                Else
                    If Dr("Q19") = "" Then
                        TJ19.Value = 0
                    Else
                        TJ19.Value = CInt(Dr("Q19"))
                    End If
                End If
                If IsDBNull(Dr("Q20")) = True Then
                    TJ20.Value = 0
                Else
                    If Dr("Q20") = "" Then
                        TJ20.Value = 0
                    Else
                        TJ20.Value = CInt(Dr("Q20"))
                    End If
                End If
                ' Same as Q13, except that both default branches also reset the swatch TJ21c to
                ' the yellow that ShowColor falls back to. Q26 below repeats this for TJ26.
                Try
                    If IsDBNull(Dr("Q21")) = True Then
                        Me.TJ21c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        Me.TJ21.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(214, Byte), False)
                    Else
                        If Dr("Q21") = "" Then
                            Me.TJ21c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                            Me.TJ21.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(214, Byte), False)
                        Else
                            TJ21c.BackColor = ShowColor(Dr("Q21"))
                            Me.TJ21.Font = ShowFont(Dr("Q21"))
                        End If
                    End If
                Catch ex As Exception

                End Try
                If IsDBNull(Dr("Q22")) = True Then
                    TJ22.Text = ""
                Else
                    TJ22.Text = Dr("Q22")
                End If
                If IsDBNull(Dr("Q23")) = True Then
                    TJ23.Text = ""
                Else
                    TJ23.Text = Dr("Q23")
                End If
                If IsDBNull(Dr("Q24")) = True Then
                    TJ24.Checked = False
                Else
                    If Dr("Q24") = "0" Then
                        TJ24.Checked = True
                    Else
                        TJ24.Checked = False
                    End If
                End If
                If IsDBNull(Dr("Q25")) = True Then
                    TJ25.Text = ""
                Else
                    TJ25.Text = Dr("Q25")
                End If
                Try
                    If IsDBNull(Dr("Q26")) = True Then
                        Me.TJ26c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        Me.TJ26.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(214, Byte), False)
                    Else
                        If Dr("Q26") = "" Then
                            Me.TJ26c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                            Me.TJ26.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(214, Byte), False)
                        Else
                            TJ26c.BackColor = ShowColor(Dr("Q26"))
                            Me.TJ26.Font = ShowFont(Dr("Q26"))
                        End If
                    End If
                Catch ex As Exception

                End Try
                If IsDBNull(Dr("Q27")) = True Then
                    TJ27.Text = ""
                Else
                    TJ27.Text = Dr("Q27")
                End If
                If IsDBNull(Dr("Q28")) = True Then
                    TJ28.Text = ""
                Else
                    TJ28.Text = Dr("Q28")
                End If
                If IsDBNull(Dr("Q36")) = True Then
                    TJ36.Checked = False
                Else
                    If Dr("Q36") = "0" Then
                        TJ36.Checked = True
                    Else
                        TJ36.Checked = False
                    End If
                End If
                If IsDBNull(Dr("Q37")) = True Then
                    Button14.Image = Button15.Image
                Else
                    '判断图片是否存在
                    Try
                        Dim a, B As Image
                        ' The stored value is a file name relative to the application folder.
                        a = Image.FromFile(Application.StartupPath & "/" & Dr("Q37").ToString)
                        ' Copies the image into a Bitmap 2 pixels smaller each way than the
                        ' button, e.g. 66 by 30 for a 68 by 32 button. This lets the loaded image
                        ' be disposed on the next line, which releases its file.
                        B = New Bitmap(a, Button14.Width - 2, Button14.Height - 2)
                        a.Dispose()
                        Button14.Image = B
                    Catch ex As Exception
                        ' A missing or unreadable file shows Button15's image instead.
                        Button14.Image = Button15.Image
                    End Try

                End If
                If IsDBNull(Dr("Q38")) = True Then
                    TJ38.Text = ""
                Else
                    TJ38.Text = Dr("Q38")
                End If
                If IsDBNull(Dr("Q39")) = True Then
                    TJ39.Text = ""
                Else
                    TJ39.Text = Dr("Q39")
                End If
                If IsDBNull(Dr("Q40")) = True Then
                    TJ40.Text = ""
                Else
                    TJ40.Text = Dr("Q40")
                End If
                If IsDBNull(Dr("Q41")) = True Then
                    TJ41.Text = ""
                Else
                    TJ41.Text = Dr("Q41")
                End If
                If IsDBNull(Dr("Q42")) = True Then
                    TJ42.Checked = False
                Else
                    If Dr("Q42") = "0" Then
                        TJ42.Checked = True
                    Else
                        TJ42.Checked = False
                    End If
                End If
                If IsDBNull(Dr("Q43")) = True Then
                    TJ43.Text = ""
                Else
                    TJ43.Text = Dr("Q43")
                End If
                If IsDBNull(Dr("Q44")) = True Then
                    TJ44.Text = ""
                Else
                    TJ44.Text = Dr("Q44")
                End If
                If IsDBNull(Dr("Q45")) = True Then
                    ' Unlike the text fields above, Q45 and Q35 default to fixed option text
                    ' rather than to empty text.
                    TJ45.Text = "按比例显示"
                Else
                    TJ45.Text = Dr("Q45")
                End If
                If IsDBNull(Dr("Q35")) = True Then
                    TJ35.Text = "左对齐"
                Else
                    TJ35.Text = Dr("Q35")
                End If
            End If
            Dr.Close()
            Cn.Close()
            Cn = Nothing
        Catch ex As Exception
            If Dr IsNot Nothing Then Dr.Close()
            If Cn IsNot Nothing Then Cn.Close()
        End Try
        ' Runs whether loading succeeded or failed.
        Call BuJiangShowJX()
    End Sub

    ''' <summary>
    ''' Binds ComboBox1 to every record's Q0 and Q1 in Q8 order, showing Q1 and returning Q0 as
    ''' SelectedValue. Fill copies the rows into the DataTable, so the binding outlives the closed
    ''' connection. Because SetJX calls this every time, titles saved since the last load appear.
    ''' </summary>
    Sub BuJiangShowJX()
        Dim Cn As New OleDbConnection
        Dim Cm As OleDbCommand
        Dim Da As New OleDbDataAdapter
        Dim Row As DataRow
        Dim Ds As New DataSet()
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()
        Cm = New OleDbCommand
        Cm.Connection = Cn
        '从数据库中查询所有项目
        Cm.CommandText = "select Q0,Q1 from jiangxiang order by Q8 asc"
        Da = New OleDbDataAdapter(Cm)
        Da.Fill(Ds, "shuju")
        Dim Ta As New DataTable()
        Ta = Ds.Tables(0)
        Row = Ta.NewRow
        '窗口中用哪个字段做显示？
        ComboBox1.DataSource = Ta
        ComboBox1.DisplayMember = "Q1"
        ComboBox1.ValueMember = "Q0"
        Cn.Close()
        Cn = Nothing
    End Sub


    Function DB_CnStr() As String
        ' Every database method in this form calls this and opens its own connection to the .mdb
        ' file in the shuju folder under the application folder.
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Function

    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' Handles Click rather than SelectedIndexChanged, so the SelectedIndex assignments in the
        ' TJ1 handlers do not reload the record.
        Call SetJX()
    End Sub

    ''' <summary>
    ''' Only when CTB is checked, leaving the box saves Q12 through EditJiangxXiang, with checked
    ''' stored as "0".
    ''' </summary>
    Private Sub TJ12_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ12.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then Call EditJiangxXiang("Q12", If(TJ12.Checked = True, "0", "1"))
        End If
    End Sub

    Private Sub TJ12_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ12.CheckedChanged
        ' SetJX's assignment to TJ12.Checked also raises this event, so isFirstPostBack alone
        ' decides whether a change is written, whatever CTB shows.
        If isFirstPostBack = True Then Call EditJiangxXiangDuZi("Q12", If(TJ12.Checked = True, "0", "1"))
    End Sub

    Private Sub TJ1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TJ1.KeyUp
        ' F10 in the title box opens Form10, restores it if it is minimized and gives it focus.
        If e.KeyCode = Keys.F10 Then
            Form10.Show()
            Form10.WindowState = FormWindowState.Normal
            Form10.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The title is also the list text, so after saving it the list is rebuilt. ShowJX keeps the
    ''' row order because Q8 already equals each position, so JiangXiangListID still points at the
    ''' same record.
    ''' </summary>
    Private Sub TJ1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ1.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Call EditJiangxXiang("Q1", TJ1.Text)
                Call ShowJX()
                ListBox1.SelectedIndex = JiangXiangListID
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, and each one writes Q1 and rebuilds the whole list, issuing one Q8
    ''' UPDATE per record.
    ''' </summary>
    Private Sub TJ1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ1.TextChanged
        If isFirstPostBack = True Then
            Call EditJiangxXiangDuZi("Q1", TJ1.Text)
            Call ShowJX()
            ListBox1.SelectedIndex = JiangXiangListID
        End If
    End Sub

    ''' <summary>
    ''' The dialog result is not checked. Cancel leaves the font the dialog was seeded with, so the
    ''' unchanged font is still saved. FontFun combines the font with the swatch colour into the
    ''' string saved as Q13, which SetJX reads back through ShowColor and ShowFont. Any exception is
    ''' swallowed without a message.
    ''' </summary>
    Private Sub TJ13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ13.Click
        Try
            Me.FontDialog1.Font = TJ13.Font
            Me.FontDialog1.ShowDialog()
            TJ13.Font = Me.FontDialog1.Font
            TJ13.ForeColor = TJ13c.BackColor
            Dim FontStrQ13 As String = ""
            FontStrQ13 = FontFun(TJ13.Font, TJ13c.BackColor)
            Call EditJiangxXiang("Q13", FontStrQ13)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When CTB is checked, replaces the text with its CInt value, or with empty text if it is not
    ''' numeric, and saves Q14. CInt rounds half to even, so "2.5" becomes 2 and "3.5" becomes 4.
    ''' </summary>
    Private Sub TJ14_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ14.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim A, B, err_off As String
                A = TJ14.Text
                If IsDBNull(A) = True Then
                    err_off = ""
                Else
                    If IsNumeric(A) = False Then
                        err_off = ""
                    Else
                        err_off = CInt(A)
                    End If
                End If
                TJ14.Text = err_off
                Call EditJiangxXiang("Q14", TJ14.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The numeric boxes keep only text that IsNumeric accepts and CInt can convert, so a number
    ''' that rounds to beyond the Integer range counts as not numeric.
    ''' </summary>
    Friend Shared Function IsIntegerText(ByVal text As String) As Boolean
        ' AndAlso stops CDbl from running on non-numeric text. Math.Round also rounds half to
        ' even, like CInt, so "2147483647.5" rounds to 2147483648 and is rejected, while
        ' "-2147483648.5" rounds to -2147483648 and is accepted.
        Return IsNumeric(text) AndAlso Math.Round(CDbl(text)) >= Integer.MinValue AndAlso Math.Round(CDbl(text)) <= Integer.MaxValue
    End Function

    ''' <summary>
    ''' Assigning a changed Text inside this handler raises TextChanged once more. The nested run
    ''' sees text that is already normalized, so its assignment changes nothing, and Q14 is written
    ''' twice with the same value.
    ''' </summary>
    Private Sub TJ14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ14.TextChanged
        If isFirstPostBack = True Then
            Dim A, B, err_off As String
            A = TJ14.Text
            If IsDBNull(A) = True Then
                err_off = ""
            Else
                If IsIntegerText(A) = False Then
                    err_off = ""
                Else
                    ' CInt rounds, so "2.6" becomes "3". Typing "1." is already numeric and
                    ' becomes "1", and a lone "-" is cleared, so decimals and negatives cannot be
                    ' typed one key at a time. Text beyond the Integer range is cleared.
                    err_off = CInt(A)
                End If
            End If
            TJ14.Text = err_off
            Call EditJiangxXiangDuZi("Q14", TJ14.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same as TJ14_LostFocus, for Q15.
    ''' </summary>
    Private Sub TJ15_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ15.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim A, B, err_off As String
                A = TJ15.Text
                If IsDBNull(A) = True Then
                    err_off = ""
                Else
                    If IsNumeric(A) = False Then
                        err_off = ""
                    Else
                        err_off = CInt(A)
                    End If
                End If
                TJ15.Text = err_off
                Call EditJiangxXiang("Q15", TJ15.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as TJ14_TextChanged, for Q15, including the second nested write when the text is
    ''' rewritten.
    ''' </summary>
    Private Sub TJ15_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ15.TextChanged
        If isFirstPostBack = True Then
            Dim A, B, err_off As String
            A = TJ15.Text
            If IsDBNull(A) = True Then
                err_off = ""
            Else
                If IsIntegerText(A) = False Then
                    err_off = ""
                Else
                    err_off = CInt(A)
                End If
            End If
            TJ15.Text = err_off
            Call EditJiangxXiangDuZi("Q15", TJ15.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same as TJ14_LostFocus, for Q16; it runs only when CTB is checked.
    ''' </summary>
    Private Sub TJ16_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ16.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim A, B, err_off As String
                A = TJ16.Text
                If IsDBNull(A) = True Then
                    err_off = ""
                Else
                    If IsNumeric(A) = False Then
                        err_off = ""
                    Else
                        err_off = CInt(A)
                    End If
                End If
                TJ16.Text = err_off
                Call EditJiangxXiang("Q16", TJ16.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as TJ14_TextChanged, for Q16.
    ''' </summary>
    Private Sub TJ16_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ16.TextChanged
        If isFirstPostBack = True Then
            Dim A, B, err_off As String
            A = TJ16.Text
            If IsDBNull(A) = True Then
                err_off = ""
            Else
                If IsIntegerText(A) = False Then
                    err_off = ""
                Else
                    err_off = CInt(A)
                End If
            End If
            TJ16.Text = err_off
            Call EditJiangxXiangDuZi("Q16", TJ16.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same as TJ14_LostFocus, for Q17: non-numeric text is cleared and numeric text is rounded
    ''' half to even before saving.
    ''' </summary>
    Private Sub TJ17_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ17.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim A, B, err_off As String
                A = TJ17.Text
                If IsDBNull(A) = True Then
                    err_off = ""
                Else
                    If IsNumeric(A) = False Then
                        err_off = ""
                    Else
                        err_off = CInt(A)
                    End If
                End If
                TJ17.Text = err_off
                Call EditJiangxXiang("Q17", TJ17.Text)
            End If
        End If
    End Sub

End Class
