' Imports the rows of DataGridView1 into the mingdan table and records, per column, the longest
' sample value, its LenCLong length and a title in the qnbase settings row. WriteTxt builds a
' column list q1, q11, q12…, adds missing columns through LieBool/LieAdd, and inserts an optional
' header row and then every grid row over one OLE DB connection. It then merges the new widest
' samples with the cached LS… arrays, saves them with EditQNBase and refreshes the cached arrays.
' The ValueChanged/CheckedChanged handlers each write one control setting to the same qnbase row
' (q0=1), and every database call opens its own connection from DB_CnStr.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rn counts the header row plus the data rows, so grid rows 0 through rn-2 are read, and cn is
    ''' the number of grid columns imported. The method reads and rewrites the shared fields zdStr,
    ''' LSzdStr, xhBool and the LS… arrays.
    ''' </summary>
    Sub WriteTxt(ByVal rn As Integer, ByVal cn As Integer)  '行，列   不生成序号
        zdStr = ""

        ' Column 0 maps to q1 and column i > 0 to q(10+i), so cn = 3 gives zdStr = "q1,q11,q12,";
        ' the trailing comma is relied on when the insert column list is built. Only the q1x
        ' columns are checked with LieBool and passed to LieAdd as text(255) when it does not
        ' return True.
        For i As Integer = 0 To cn - 1
            If i = 0 Then
                zdStr = zdStr & "q1,"
            Else
                zdStr = zdStr & "q" & 10 + i & ","
                If LieBool("mingdan", "q" & 10 + i) = True Then Continue For
                Call LieAdd("mingdan", "q" & 10 + i, "text(255)")
            End If
        Next


        Dim objCN As New OleDbConnection
        objCN.ConnectionString = DB_CnStr()
        objCN.Open()
        Try
        Dim objCMD As New OleDbCommand
        Dim strValues As String = ""
        ProgressBar1.Value = 0
        ' With HM13 unchecked the grid's header texts are inserted as an extra first row, so the
        ' bar counts rn inserts; checked, only the rn-1 data rows are counted.
        If HM13.Checked = False Then
            ProgressBar1.Maximum = rn
        Else : ProgressBar1.Maximum = rn - 1
        End If
        If HM13.Checked = False Then
            strValues = ""
            For j As Integer = 0 To cn - 1
                strValues = strValues & "?,"
            Next
            Dim strSQL As String
            ' For cn = 2 this becomes insert into mingdan(q1,q11,Q2,…,Q10)
            ' values(?,?,'','','',0,'',0,'',0,'<now>'): grid values go in as parameters, and
            ' Q2–Q10 get fixed defaults plus the current time as text.
            strSQL = "insert into mingdan(" & zdStr & "Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values(" & strValues & "'','','',0,'',0,'',0,'" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "')"
            objCMD = New OleDbCommand(strSQL, objCN)
            For j As Integer = 0 To cn - 1
                ' OLE DB binds ? markers by position, so the @p names are ignored and the order of
                ' AddWithValue calls must match the column order in zdStr.
                objCMD.Parameters.AddWithValue("@p" & j, DataGridView1.Columns(j).HeaderText.ToString)
            Next
            objCMD.ExecuteNonQuery()
            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1
            Label12.Text = "正在导入" & ProgressBar1.Value & "/" & ProgressBar1.Maximum
        End If
        ' zdArr holds, per imported column, the longest value seen so far, seeded from the cached
        ' LSMaxLenJiangStrArr; with xhBool set, index 0 of that array belongs to q0, hence the +1
        ' offset, and a missing entry starts as an empty string.
        Dim zdArr(cn - 1)  '存储最大长度

        Dim strname, strcell As String
        For i As Integer = 0 To UBound(zdArr)
            If xhBool = True Then
                Try
                    zdArr(i) = LSMaxLenJiangStrArr(i + 1)
                Catch ex As Exception
                    zdArr(i) = ""
                End Try
            Else
                Try
                    zdArr(i) = LSMaxLenJiangStrArr(i)
                Catch ex As Exception
                    zdArr(i) = ""
                End Try
            End If
        Next
        For j As Integer = 0 To rn - 2
            For k As Integer = 0 To cn - 1
                ' DBNull in either the seed or the cell is compared as an empty string.
                If IsDBNull(zdArr(k)) Then
                    strname = ""
                Else
                    strname = zdArr(k)
                End If
                If IsDBNull(DataGridView1.Rows(j).Cells(k).Value) Then
                    strcell = ""
                Else
                    strcell = DataGridView1.Rows(j).Cells(k).Value
                End If
                ' Commas are replaced with '-' because these samples are later joined with commas
                ' and split back into LSMaxLenJiangStrArr, where a kept comma would shift every
                ' later column. Example: if LenCLong ranks "a,bcd" above the stored "ab", zdArr
                ' keeps "a-bcd".
                If LenCLong(strcell) > LenCLong(strname) Then
                    zdArr(k) = Replace(strcell, ",", "-")
                End If
            Next
        Next

        For j As Integer = 0 To rn - 2
            Dim strSQL As String
            strValues = ""
            For i As Integer = 0 To cn - 1
                strValues = strValues & "?,"
            Next
            ' Rebuilt for each row, so every row gets its own timestamp in Q10.
            strSQL = "insert into mingdan(" & zdStr & "Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values(" & strValues & "'','','',0,'',0,'',0,'" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "')"
            objCMD = New OleDbCommand(strSQL, objCN)
            For i As Integer = 0 To cn - 1
                objCMD.Parameters.AddWithValue("@p" & i, DataGridView1.Rows(j).Cells(i).Value.ToString)
            Next
            objCMD.ExecuteNonQuery()
            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1
            Label12.Text = "正在导入" & ProgressBar1.Value & "/" & ProgressBar1.Maximum
            ' Lets the progress bar and label repaint during a long import; other UI events also
            ' run before the next row.
            Application.DoEvents()
        Next
        ' The stored list carries the q0 prefix when xhBool is set, while zdStr does not yet, so
        ' removing it makes the comparison measure only imported columns. Example: stored
        ' "q0,q1,q11,q12," against new "q1,q11," keeps the stored three-column list.
        LSzdStr = Replace(LSzdStr, "q0,", "")
        ' When this import has fewer columns than stored, the stored field list is kept and every
        ' stored entry is walked. zdArr(i) past its end throws, and the Catch falls back to the
        ' stored sample, so columns absent from this import keep their old widths.
        If Len(zdStr) < Len(LSzdStr) Then  '存储字段 少
            zdStr = LSzdStr

            MaxLenJiangStr = "" : MaxLenJiang = "" : MaxLenJiangTit = ""
            If xhBool = True Then
                ' With xhBool the last index is skipped because entries are read at i+1, index 0
                ' being the q0 entry that is added back further down.
                For i As Integer = 0 To UBound(LSMaxLenJiangStrArr) - 1
                    Try
                        If LenCLong(CStr(zdArr(i))) > LenCLong(CStr(LSMaxLenJiangStrArr(i + 1))) Then
                            MaxLenJiangStr = MaxLenJiangStr & zdArr(i) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(zdArr(i))) & ","
                        Else
                            MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(i + 1) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(LSMaxLenJiangStrArr(i + 1))) & ","
                        End If
                    Catch ex As Exception
                        MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(i + 1) & ","
                        MaxLenJiang = MaxLenJiang & LenCLong(CStr(LSMaxLenJiangStrArr(i + 1))) & ","
                    End Try
                    Try
                        MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(i + 1) & ","
                    Catch ex As Exception
                        ' A missing title becomes 名单 followed by the loop index.
                        MaxLenJiangTit = MaxLenJiangTit & "名单" & i & ","
                    End Try
                Next
            Else
                For i As Integer = 0 To UBound(LSMaxLenJiangStrArr)
                    Try
                        If LenCLong(CStr(zdArr(i))) > LenCLong(CStr(LSMaxLenJiangStrArr(i))) Then
                            MaxLenJiangStr = MaxLenJiangStr & zdArr(i) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(zdArr(i))) & ","
                        Else
                            MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(i) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(LSMaxLenJiangStrArr(i))) & ","
                        End If
                    Catch ex As Exception
                        MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(i) & ","
                        MaxLenJiang = MaxLenJiang & LenCLong(CStr(LSMaxLenJiangStrArr(i))) & ","
                    End Try
                    Try
                        MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(i) & ","
                    Catch ex As Exception
                        MaxLenJiangTit = MaxLenJiangTit & "名单" & i & ","
                    End Try
                Next
            End If
        Else '相等
            ' Same merge, but driven by zdArr: the longer of the new and stored samples wins. When
            ' the stored entry is missing, the Catch uses the new sample, so newly added columns
            ' still get a width.
            MaxLenJiangStr = "" : MaxLenJiang = "" : MaxLenJiangTit = ""
            For i As Integer = 0 To UBound(zdArr)
                If xhBool = True Then
                    Try
                        If LenCLong(CStr(zdArr(i))) > LenCLong(CStr(LSMaxLenJiangStrArr(i + 1))) Then
                            MaxLenJiangStr = MaxLenJiangStr & zdArr(i) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(zdArr(i))) & ","
                        Else
                            MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(i + 1) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(LSMaxLenJiangStrArr(i + 1))) & ","
                        End If
                    Catch ex As Exception
                        MaxLenJiangStr = MaxLenJiangStr & zdArr(i) & ","
                        MaxLenJiang = MaxLenJiang & LenCLong(CStr(zdArr(i))) & ","
                    End Try
                    Try
                        MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(i + 1) & ","
                    Catch ex As Exception
                        MaxLenJiangTit = MaxLenJiangTit & "名单" & i & ","
                    End Try
                Else  '不序号
                    Try
                        If LenCLong(CStr(zdArr(i))) > LenCLong(CStr(LSMaxLenJiangStrArr(i))) Then
                            MaxLenJiangStr = MaxLenJiangStr & zdArr(i) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(zdArr(i))) & ","
                        Else
                            MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(i) & ","
                            MaxLenJiang = MaxLenJiang & LenCLong(CStr(LSMaxLenJiangStrArr(i))) & ","
                        End If
                    Catch ex As Exception
                        MaxLenJiangStr = MaxLenJiangStr & zdArr(i) & ","
                        MaxLenJiang = MaxLenJiang & LenCLong(CStr(zdArr(i))) & ","
                    End Try
                    Try
                        MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(i) & ","
                    Catch ex As Exception
                        ' In this branch the fallback title is numbered from i + 1, unlike the
                        ' other fallbacks, which use i.
                        MaxLenJiangTit = MaxLenJiangTit & "名单" & i + 1 & ","
                    End Try
                End If
            Next
        End If
        ' Drops the trailing comma from each list. Left with length -1 raises an exception, so
        ' each list needs at least one appended entry by this point.
        MaxLenJiang = Microsoft.VisualBasic.Left(MaxLenJiang, Len(MaxLenJiang) - 1)
        MaxLenJiangStr = Microsoft.VisualBasic.Left(MaxLenJiangStr, Len(MaxLenJiangStr) - 1)
        MaxLenJiangTit = Microsoft.VisualBasic.Left(MaxLenJiangTit, Len(MaxLenJiangTit) - 1)
        ' With xhBool, the q0 column and its stored sample, length and title are put back at the
        ' front, read from index 0 of the old arrays before those arrays are replaced below.
        If xhBool = True Then  '序号
            zdStr = "q0," & zdStr
            MaxLenJiang = LenCLong(CStr(LSMaxLenJiangStrArr(0))) & "," & MaxLenJiang
            MaxLenJiangStr = LSMaxLenJiangStrArr(0) & "," & MaxLenJiangStr
            MaxLenJiangTit = LSMaxLenJiangTitArr(0) & "," & MaxLenJiangTit
        End If

        LSzdStr = zdStr

        ' zdStr still ends with a comma, so it is trimmed before Split to avoid an empty last
        ' element; the other three strings were trimmed above. These arrays seed the next WriteTxt
        ' call.
        LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
        LSMaxLenJiangArr = Split(MaxLenJiang, ",")
        LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")
        ' Persists the field list, lengths, samples and titles to the qnbase settings row, each
        ' through its own connection while objCN stays open.
        Call EditQNBase("Q167", zdStr)
        Call EditQNBase("Q139", MaxLenJiang)
        Call EditQNBase("Q140", MaxLenJiangStr)
        Call EditQNBase("Q171", MaxLenJiangTit)
        Form2.T165Sub(zdStr)

        Me.T165Sub(zdStr)
        Finally
            objCN.Close()
        End Try
        objCN = Nothing
        Call XuHao()
        Call BanTu()
        Me.Focus()
        ' The count shown is ProgressBar1.Maximum, the planned number of inserts from the HM13
        ' choice, which on success equals the inserts executed.
        MsgBox("恭喜，共成功导入" & ProgressBar1.Maximum & "条数据")
        Me.Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Writes one value into column Q of the qnbase row whose q0 is 1. The column name is spliced
    ''' into the SQL in brackets, while the value goes in as a parameter, with Nothing stored as an
    ''' empty string.
    ''' </summary>
    Sub EditQNBase(ByVal Q As String, ByVal QZhi As String)
        Dim dbObjconnection As New OleDb.OleDbConnection
        dbObjconnection.ConnectionString = DB_CnStr()
        dbObjconnection.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstrselect As String
        sqlstrselect = "update qnbase set [" & Q & "]=? where [q0]=1"
        cmd = New OleDb.OleDbCommand(sqlstrselect, dbObjconnection)
        cmd.Parameters.AddWithValue("@QZhi", If(QZhi, ""))
        cmd.ExecuteNonQuery()
        dbObjconnection.Close()
        dbObjconnection = Nothing
    End Sub

    ''' <summary>
    ''' Points the Jet 4.0 OLE DB provider at shuju/db.mdb under the application folder; that
    ''' provider is only available to 32-bit processes.
    ''' </summary>
    Public Function DB_CnStr() As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
    End Function

    ''' <summary>
    ''' Each change writes the current value as quoted text into q95; the HM2, HM3 and HM5 handlers
    ''' below do the same for q96, q97 and q99.
    ''' </summary>
    Private Sub HM1_ValueChanged(sender As Object, e As EventArgs) Handles HM1.ValueChanged
        Dim dbObjconnection As New OleDb.OleDbConnection
        dbObjconnection.ConnectionString = DB_CnStr()
        dbObjconnection.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstrselect As String
        sqlstrselect = "update qnbase set [q95]='" & HM1.Value & "' where [q0]=1"
        cmd = New OleDb.OleDbCommand(sqlstrselect, dbObjconnection)
        cmd.ExecuteNonQuery()
        dbObjconnection.Close()
        dbObjconnection = Nothing
    End Sub
    Private Sub HM2_ValueChanged(sender As Object, e As EventArgs) Handles HM2.ValueChanged
        Dim dbObjconnection As New OleDb.OleDbConnection
        dbObjconnection.ConnectionString = DB_CnStr()
        dbObjconnection.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstrselect As String
        sqlstrselect = "update qnbase set [q96]='" & HM2.Value & "' where [q0]=1"
        cmd = New OleDb.OleDbCommand(sqlstrselect, dbObjconnection)
        cmd.ExecuteNonQuery()
        dbObjconnection.Close()
        dbObjconnection = Nothing
    End Sub
    Private Sub HM3_ValueChanged(sender As Object, e As EventArgs) Handles HM3.ValueChanged
        Dim dbObjconnection As New OleDb.OleDbConnection
        dbObjconnection.ConnectionString = DB_CnStr()
        dbObjconnection.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstrselect As String
        sqlstrselect = "update qnbase set [q97]='" & HM3.Value & "' where [q0]=1"
        cmd = New OleDb.OleDbCommand(sqlstrselect, dbObjconnection)
        cmd.ExecuteNonQuery()
        dbObjconnection.Close()
        dbObjconnection = Nothing
    End Sub
    Private Sub HM5_ValueChanged(sender As Object, e As EventArgs) Handles HM5.ValueChanged
        Dim dbObjconnection As New OleDb.OleDbConnection
        dbObjconnection.ConnectionString = DB_CnStr()
        dbObjconnection.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstrselect As String
        sqlstrselect = "update qnbase set [q99]='" & HM5.Value & "' where [q0]=1"
        cmd = New OleDb.OleDbCommand(sqlstrselect, dbObjconnection)
        cmd.ExecuteNonQuery()
        dbObjconnection.Close()
        dbObjconnection = Nothing
    End Sub
    ''' <summary>
    ''' The stored flag is inverted: checked writes "0" and unchecked writes "1" to q41.
    ''' </summary>
    Private Sub HM4_CheckedChanged(sender As Object, e As EventArgs) Handles HM4.CheckedChanged
        Dim str As String
        If HM4.Checked = True Then
            str = "0"
        Else
            str = "1"
        End If
        Dim dbObjconnection As New OleDb.OleDbConnection
        dbObjconnection.ConnectionString = DB_CnStr()
        dbObjconnection.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstrselect As String
        sqlstrselect = "update qnbase set [q41]='" & str & "' where [q0]=1"
        cmd = New OleDb.OleDbCommand(sqlstrselect, dbObjconnection)
        cmd.ExecuteNonQuery()
        dbObjconnection.Close()
        dbObjconnection = Nothing
    End Sub

End Class
