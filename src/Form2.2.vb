' Builds the column choices for the T165 combo box from a comma-separated field list and keeps the
' earlier choice when it still fits. T165Sub trims the list, makes one table row per remaining
' field, and binds the combo box with Q0 as the value and Q1 as the shown text. T165Bool is False
' while the list is rebuilt and is set True only after the choice has been passed to EditQNBase
' under Q165. The other declarations are the form's controls, whose events can be handled through
' WithEvents.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents TJ21c As System.Windows.Forms.Button
    Friend WithEvents TJ13c As System.Windows.Forms.Button
    Friend WithEvents TJ26c As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents T21c As System.Windows.Forms.Button
    Friend WithEvents T26c As System.Windows.Forms.Button
    Friend WithEvents T83c As System.Windows.Forms.Button
    Friend WithEvents T77c As System.Windows.Forms.Button
    Friend WithEvents T103c As System.Windows.Forms.Button
    Friend WithEvents T64c As System.Windows.Forms.Button
    Friend WithEvents T10c As System.Windows.Forms.Button
    Friend WithEvents T72c As System.Windows.Forms.Button
    Friend WithEvents T51c As System.Windows.Forms.Button
    Friend WithEvents T32c As System.Windows.Forms.Button
    Friend WithEvents T114c As System.Windows.Forms.Button
    Friend WithEvents T110c As System.Windows.Forms.Button
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents T165 As System.Windows.Forms.ComboBox
    Friend WithEvents T185 As System.Windows.Forms.CheckBox
    Friend WithEvents T184 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents T182 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T183 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents T183c As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents T186 As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents T188 As System.Windows.Forms.CheckBox
    Friend WithEvents T189 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button


    '----------------------抽奖块控制选项区---------------------------
#Region "开始"

    '----------------------抽奖块控制选项区===============================================================

    '******************************************************************
    Private T165Int As Integer
    Public Sub T165Sub(ByVal zdStr As String)
        '选择列
        T165Bool = False
        ' Drops the last character and every "q0," entry, then splits, e.g. "q0,q1,q2," becomes
        ' "q0,q1,q2", then "q1,q2", which gives two entries.
        Dim a() = Split(Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", ""), ",")
        Dim dt As New DataTable
        ' Both columns are untyped, so they hold strings.
        dt.Columns.Add("Q0")
        dt.Columns.Add("Q1")
        dt.Clear()
        ' The data source must be cleared first, because Items cannot be changed while a data
        ' source is bound.
        Me.T165.DataSource = Nothing
        Me.T165.Items.Clear()
        Dim dr As DataRow
        For i As Integer = 0 To UBound(a)
            dr = dt.NewRow
            ' Q0 holds the zero-based index, and Q1 holds the one-based label, so the entries
            ' above give 0 and 1 with the labels for columns 1 and 2.
            dr("Q0") = i
            dr("Q1") = "第" & i + 1 & "列数据"
            ' Inserting at Rows.Count appends, which keeps the rows in split order.
            dt.Rows.InsertAt(dr, dt.Rows.Count)
        Next
        Me.T165.DataSource = dt
        Me.T165.DisplayMember = "Q1"
        Me.T165.ValueMember = "Q0"
        Try
            ' With two items, a saved index of 0 or 1 is reselected, and 2 or more falls back to
            ' 0.
            If T165Int <= Me.T165.Items.Count - 1 Then
                Me.T165.SelectedValue = T165Int
            Else
                Me.T165.SelectedValue = 0
            End If
        Catch ex As Exception
            Me.T165.SelectedValue = 0
        End Try
        EditQNBase("Q165", Me.T165.SelectedValue)
        T165Bool = True
    End Sub

#End Region
End Class
