Imports System.Data.OleDb
''' <summary>
''' Lets the user into another form only after checking a password stored in the qnbase table of an
''' Access database under the application's startup folder. The LTit caption decides which column
''' holds the password (Q154 for the settings title, Q18 otherwise) and which form opens on success.
''' On load, the row with Q0=1 is read, and if its password is null or empty, the two draw-related
''' titles open their form at once and this form closes. Otherwise the user types into T18 and
''' confirms with the button or Enter, and both run QiDong.
''' </summary>
Public Class Form4

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        QiDong()
    End Sub
    Sub QiDong()
        Dim cn As New System.Data.OleDb.OleDbConnection()
        cn.ConnectionString = DB_CnStr()
        cn.Open()
        Dim strSql As String
        ' Success means any row's password column equals the typed text, not only the Q0=1 row
        ' read on load.
        If LTit.Text = "登录设置" Then
            strSql = "select * from qnbase where Q154=?"
        Else
            strSql = "select * from qnbase where Q18=?"
        End If
        Dim cmd As New System.Data.OleDb.OleDbCommand(strSql, cn)
        ' OleDb binds ? placeholders by position, so the parameter name does not matter, and the
        ' typed text goes in as a value rather than as SQL.
        cmd.Parameters.AddWithValue("?", Me.T18.Text)
        Dim rs As System.Data.OleDb.OleDbDataReader
        rs = cmd.ExecuteReader()

        If rs.Read Then
            If LTit.Text = "登录抽奖设置" Then
                My.Forms.Form2.Show()
                My.Forms.Form2.WindowState = FormWindowState.Normal
                My.Forms.Form2.Focus()

            ElseIf LTit.Text = "登录查看抽奖数据" Then
                My.Forms.Form5.Show()
                My.Forms.Form5.WindowState = FormWindowState.Normal
                My.Forms.Form5.Focus()
            ElseIf LTit.Text = "登录设置" Then
                ' Button6 on Form10 is made visible only through this password path.
                My.Forms.Form10.Button6.Visible = True
                My.Forms.Form10.Show()
                My.Forms.Form10.WindowState = FormWindowState.Normal
                My.Forms.Form10.Focus()

            Else
                ' Any title not matched above falls back to Form2.
                My.Forms.Form2.Show()
                My.Forms.Form2.WindowState = FormWindowState.Normal
                My.Forms.Form2.Focus()
            End If

            ' This form closes only on a match, and a wrong password leaves it open for another
            ' try.
            Me.Close()
        Else
            MsgBox("您输入的密码错误，请重新输入。")
        End If
        rs.Close()
        cn.Close()
        cn = Nothing
    End Sub
    Function DB_CnStr() As String
        Dim Path As String
        Path = System.Windows.Forms.Application.StartupPath
        ' The database file is shuju/db.mdb under the startup path, opened through the Jet 4.0 OLE
        ' DB provider.
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Path + "./shuju/db.mdb;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
    End Function

    Private Sub T18_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles T18.KeyUp

        If e.KeyCode = Keys.Enter Then
            QiDong()


        End If

    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As New System.Data.OleDb.OleDbConnection()
        cn.ConnectionString = DB_CnStr()
        cn.Open()
        Dim strSql As String
        If LTit.Text = "登录设置" Then
            strSql = "select Q154 from qnbase where Q0=1"
        Else
            strSql = "select Q18 from qnbase where Q0=1"
        End If
        Dim cmd As New System.Data.OleDb.OleDbCommand(strSql, cn)
        Dim rs As System.Data.OleDb.OleDbDataReader
        rs = cmd.ExecuteReader()

        If rs.Read Then

            ' A null column and an empty string are both treated as having no password.
            If IsDBNull(rs(0)) Then
                If LTit.Text = "登录抽奖设置" Then
                    My.Forms.Form2.Show()
                    My.Forms.Form2.WindowState = FormWindowState.Normal
                    My.Forms.Form2.Focus()
                    Me.Close()

                ElseIf LTit.Text = "登录查看抽奖数据" Then
                    My.Forms.Form5.Show()
                    My.Forms.Form5.WindowState = FormWindowState.Normal
                    My.Forms.Form5.Focus()
                    Me.Close()

                End If
                ' The compressed-archive title just closes this form without opening another.
                If LTit.Text = "压缩包" Then
                    Me.Close()
                End If
            ElseIf rs(0) = "" Then
                If LTit.Text = "登录抽奖设置" Then
                    My.Forms.Form2.Show()
                    My.Forms.Form2.WindowState = FormWindowState.Normal
                    My.Forms.Form2.Focus()
                    Me.Close()

                ElseIf LTit.Text = "登录查看抽奖数据" Then
                    My.Forms.Form5.Show()
                    My.Forms.Form5.WindowState = FormWindowState.Normal
                    My.Forms.Form5.Focus()
                    Me.Close()

                End If
                If LTit.Text = "压缩包" Then
                    Me.Close()
                End If
            End If

        End If
        rs.Close()
        cn.Close()
        cn = Nothing
    End Sub
End Class
