' Imports pasted entries into the mingdan table and keeps the per-slot record of the longest
' entry. CopyDaoRu splits the text in Tfuzhi into lines and inserts one row per non-blank line,
' reporting progress as it goes. It then rebuilds three parallel comma-joined lists, saves them
' with EditQNBase and refreshes both forms through T165Sub. The remaining handlers show or hide
' the paste panel and open the Excel file in the shuju folder.
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft.VisualBasic
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Sub CopyDaoRu()

        Dim objcmd As OleDbCommand
        Dim objcn As OleDbConnection
        Dim strInsert As String
        ' zdStr is restored from LSzdStr before the import, so the value saved to Q167 is the one
        ' recorded by the previous run.
        zdStr = LSzdStr

        MaxLenJiangStr = ""
        MaxLenJiang = ""
        MaxLenJiangTit = ""

        Dim MaxLenJiangStrObj As String = "" '最长的那一项 
        ' xhBool picks slot 1 or slot 0. Seeding with the stored longest entry means a shorter
        ' import keeps the old record.
        If xhBool = True Then
            '20130722修正
            MaxLenJiangStrObj = LSMaxLenJiangStrArr(1)
        Else
            MaxLenJiangStrObj = LSMaxLenJiangStrArr(0)
        End If
        objcn = New OleDbConnection()

        objcn.ConnectionString = DB_CnStr()

        objcn.Open()
        objcmd = New OleDbCommand

        If Tfuzhi.Text <> "" Then
            Dim iii As Integer

            Dim ii As Integer
            ii = 0
            Try

                Dim strTemp As String
                Dim Tmp() As Object
                strTemp = Tfuzhi.Text
                ' CRLF is turned into LF first, so both line endings split alike. For example,
                ' "a"+CRLF+"b"+LF+"c" gives three items.
                Tmp = Split(Replace(strTemp, vbCrLf, vbLf), vbLf)

                ' The array starts with one element per line and shrinks by one for each blank
                ' line. ii counts filled positions, so lines "x", "", "y" end as a two-element
                ' array holding x and y.
                ReDim Preserve ChouJiangHaoMaArr(UBound(Tmp))

                ProgressBar1.Maximum = ChouJiangHaoMaArr.Length  '进度条最大值=奖品格式长度

                Dim LSSZ_ As String
                LSSZ_ = ""
                For iii = 0 To UBound(Tmp)
                    If Trim(Tmp(iii)) = "" Then
                        ReDim Preserve ChouJiangHaoMaArr(UBound(ChouJiangHaoMaArr) - 1)
                    Else
                        ChouJiangHaoMaArr(ii) = Tmp(iii)
                        ii += 1
                        ' CheckBox1 only decides whether the inserted value is trimmed.
                        ' ChouJiangHaoMaArr always keeps the line as pasted.
                        If CheckBox1.Checked = True Then
                            LSSZ_ = Trim(Tmp(iii))
                        Else
                            LSSZ_ = Tmp(iii)
                        End If

                        LSSZ_ = ApplicationEvent.ZiFu(LSSZ_)

                        ' Q1 takes the entry and Q10 the import time. The other columns get empty
                        ' strings or zero.
                        strInsert = "insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values('" & LSSZ_ & "','','','',0,'',0,'',0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')"

                        objcmd = New OleDbCommand(strInsert, objcn)

                        objcmd.ExecuteNonQuery()
                        '找出最长的奖项
                        If LenCLong(LSSZ_) > LenCLong(MaxLenJiangStrObj) Then
                            MaxLenJiangStrObj = LSSZ_
                        End If
                        If ProgressBar1.Value < ProgressBar1.Maximum Then
                            ProgressBar1.Value += 1 '进度条加1
                        End If
                        ' DoEvents lets the progress bar and Label12 repaint while the loop runs.
                        Application.DoEvents()

                    End If
                    Label12.Text = "正在导入" & ProgressBar1.Value & "/" & ProgressBar1.Maximum
                Next
                '给奖品格式 -------做最大纪录

                MaxLenJiangStrObj = Replace(MaxLenJiangStrObj, ",", "-")

                If xhBool = True Then
                    LSMaxLenJiangStrArr(1) = MaxLenJiangStrObj
                Else
                    LSMaxLenJiangStrArr(0) = MaxLenJiangStrObj
                End If


                ' Slots "AB" and "CDE" give MaxLenJiangStr "AB,CDE," and MaxLenJiang holds their
                ' LenCLong values, before the trailing commas are cut.
                For iii = 0 To UBound(LSMaxLenJiangStrArr)
                    MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(iii) & ","
                    MaxLenJiang = MaxLenJiang & LenCLong(LSMaxLenJiangStrArr(iii)) & ","
                    MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(iii) & ","

                Next

                MaxLenJiang = Microsoft.VisualBasic.Left(MaxLenJiang, Len(MaxLenJiang) - 1)
                MaxLenJiangStr = Microsoft.VisualBasic.Left(MaxLenJiangStr, Len(MaxLenJiangStr) - 1)
                MaxLenJiangTit = Microsoft.VisualBasic.Left(MaxLenJiangTit, Len(MaxLenJiangTit) - 1)

                LSzdStr = zdStr '记录最长名称的
                ' zdStr is expected to end with one separator, which Left removes before
                ' splitting. An empty zdStr makes the length negative, so Left throws and the
                ' Catch shows the message.
                LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
                LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
                LSMaxLenJiangArr = Split(MaxLenJiang, ",")
                LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")

                EditQNBase("Q167", zdStr)
                EditQNBase("Q139", MaxLenJiang)
                EditQNBase("Q140", MaxLenJiangStr)
                EditQNBase("Q171", MaxLenJiangTit)
                Form2.T165Sub(zdStr)
                T165Sub(zdStr)
                objcn.Close()
                ' Setting objcn to Nothing on success makes the Finally skip a second Close.
                objcn = Nothing

            Catch ex As Exception
                MsgBox(ex.Message)
                ' On any error, XuHao, BanTu and the success message are skipped.
                Exit Sub
            Finally
                If objcn IsNot Nothing Then objcn.Close()

            End Try
            XuHao()
            BanTu()
            ' The count is the number of non-blank lines kept.
            MsgBox("恭喜，共成功导入" & UBound(ChouJiangHaoMaArr) + 1 & "条数据")
            Panel1.Visible = False
        Else
            objcn.Close()
            MsgBox("请正确输入抽奖号码" & vbCrLf & vbCrLf & LianXi)
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Tfuzhi.Text = "" '复制粘贴
        Panel10.Visible = True

    End Sub

    Private Sub Panel12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel12.Click
        Panel10.Visible = False
    End Sub

    Private Sub Panel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel3.Click
        Call System.Diagnostics.Process.Start(Application.StartupPath & "/shuju/excel.xls")
    End Sub
End Class
