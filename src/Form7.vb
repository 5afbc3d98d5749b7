' Changes a password stored in the qnbase row where q0 is 1, and checks a key against the Q18
' column. Button1 first requires both new-password boxes to match.
Imports System
Imports System.Data.OleDb
Imports System.Math

Public Class Form7

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.T18a.Text <> Me.T18b.Text Then
            MsgBox("两次输入的新密码不一致")
            Exit Sub
        End If
        EditMiMa()

    End Sub
    '修改密码
    Sub EditMiMa()

        Dim myCmd As OleDbCommand
        Dim myCn As New OleDbConnection
        myCn.ConnectionString = DB_CnStr()
        myCn.Open()
        Try
        myCmd = New OleDbCommand
        Dim S As String
        ' The form title decides the column: q154 for the login setting, q18 otherwise. Single
        ' quotes are doubled so the text stays inside the SQL literal.
        If LTit.Text = "登录设置" Then
            S = "update qnbase set [q154]='" & Replace(Me.T18a.Text, "'", "''") & "' where [q0]=1"
        Else
            S = "update qnbase set [q18]='" & Replace(Me.T18a.Text, "'", "''") & "' where [q0]=1"
        End If

        myCmd = New OleDbCommand(S, myCn)
        myCmd.ExecuteNonQuery()
        MsgBox("恭喜您，修改密码成功。")
        Finally
        myCn.Close()
        End Try
        myCn = Nothing
        Me.Close()
 
    End Sub
    ''' <summary>
    ''' Returns "0" when some qnbase row has Q18 equal to mKey and "1" otherwise. A Nothing key is
    ''' compared as an empty string.
    ''' </summary>
    Function mima(ByVal mKey As String)
        Dim myCmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing
        Dim myCn As New OleDbConnection
        myCn.ConnectionString = DB_CnStr()
        myCn.Open()
        Try
        myCmd = New OleDbCommand("select * from qnbase where Q18=?", myCn)
        myCmd.Parameters.AddWithValue("?", If(mKey, ""))
        dr = myCmd.ExecuteReader
        If dr.Read = True Then
            mKey = 0
        Else
            mKey = 1
        End If
        Finally
        If dr IsNot Nothing Then dr.Close()
        myCn.Close()
        End Try
        myCn = Nothing
        Return mKey
    End Function
    Public Function DB_CnStr() As String
        ' Builds the path to shuju/db.mdb under the application startup folder.
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Function
    Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


End Class
