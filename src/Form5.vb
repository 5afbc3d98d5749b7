Imports System.Data.OleDb
''' <summary>
''' 查看中奖数据: lists the winners the draw recorded in shuju, newest period first. Voided rows
''' (q12 = '1') are left out, as every other reader of shuju does.
''' </summary>
Public Class Form5
    Inherits Form
    Friend WithEvents DataGridView1 As New DataGridView With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}

    Public Sub New()
        Me.Text = "查看中奖数据"
        Me.ClientSize = New Size(800, 500)
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Columns are filled by position in Form5_Load, so their order must match the order of
        ' values passed to Rows.Add there.
        DataGridView1.Columns.Add("Q11", "抽奖期数")
        DataGridView1.Columns.Add("Q2", "奖项")
        DataGridView1.Columns.Add("Q4", "中奖者")
        DataGridView1.Columns.Add("Q3", "中奖时间")
        Me.Controls.Add(DataGridView1)
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As New OleDbConnection(DB_CnStr())
        cn.Open()
        ' Within one draw period, rows are ordered by ascending Q0, so winners of the same period
        ' keep their stored order.
        Dim cmd As New OleDbCommand("select Q11, Q2, Q4, Q3 from shuju where Q12<>? order by Q11 desc, Q0 asc", cn)
        cmd.Parameters.AddWithValue("?", "1")
        Dim rs As OleDbDataReader = cmd.ExecuteReader()
        DataGridView1.Rows.Clear()
        While rs.Read
            ' The winner field holds several entries joined by "÷≡√"; each separator becomes a
            ' space and the ends are trimmed, so "A÷≡√B÷≡√" shows as "A B".
            DataGridView1.Rows.Add(rs("Q11") & "", rs("Q2") & "", Trim(Replace(rs("Q4") & "", "÷≡√", " ")), rs("Q3") & "")
        End While
        rs.Close()
        cn.Close()
    End Sub

    Function DB_CnStr() As String
        Dim Path As String
        Path = System.Windows.Forms.Application.StartupPath
        ' The Jet 4.0 provider opens db.mdb in the shuju folder beside the executable, whatever
        ' the current directory is.
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Path + "./shuju/db.mdb;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
    End Function
End Class
