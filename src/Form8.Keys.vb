' Handles keyboard control, cleanup at close and window styles for the form, and loads sixteen
' saved custom colours into a colour dialog from a database row. Space toggles Timer1. The arrow
' and page keys work only while JGJingZhiBool is True: they step YiChouWanJiang through the range
' 1 to MaxYiChouWanJiangInt, wrapping at each end, and then call JiangXiang. AnKJSXBool reverses
' the step direction for all six of these keys. The colour loader opens its own OleDb connection
' from DB_CnStr, and a Finally block closes the reader and the connection.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Text
Imports System.Media

Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stop call has its own empty Try, so a failure in SoundPlayer.Stop does not keep
    ''' StopMidi from running, and neither failure stops the form from closing.
    ''' </summary>
    Private Sub Form8_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            SoundPlayer.Stop()
        Catch ex As Exception
        End Try
        Try
            StopMidi()
        Catch ex As Exception
        End Try
    End Sub
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Const WS_EX_COMPOSITED As Int32 = &H2000000
            Const WS_EX_LAYERED As Int32 = &H80000
            Dim cp As CreateParams = MyBase.CreateParams
            ' WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered,
            ' which cuts flicker. WS_EX_LAYERED makes the form a layered window. ORing both into
            ' the base ExStyle keeps any extended styles the base class already set.
            cp.ExStyle = cp.ExStyle Or WS_EX_COMPOSITED Or WS_EX_LAYERED
            Return cp
        End Get
    End Property
    Private Sub Form8_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Exit Sub stops any further key checks from running after Close.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If
        If e.KeyCode = Keys.Space Then
            ' Starting the timer also sets GunDongZTBool to True, but stopping it leaves that flag
            ' as it was.
            If Timer1.Enabled = True Then
                Timer1.Enabled = False
            Else
                GunDongZTBool = True
                Timer1.Enabled = True
            End If
        End If
        ' Left, Up and PageUp behave the same way. With AnKJSXBool False they increment: for
        ' example, with a maximum of 5, a value of 5 becomes 6 and wraps to 1. With AnKJSXBool
        ' True they decrement instead. Each of these keys clears GunDongZTBool before stepping.
        If e.KeyCode = Keys.Left Then
            If JGJingZhiBool = True Then
                GunDongZTBool = False
                If AnKJSXBool = False Then
                    YiChouWanJiang += 1
                    If YiChouWanJiang > MaxYiChouWanJiangInt Then YiChouWanJiang = 1
                Else
                    YiChouWanJiang -= 1
                    If YiChouWanJiang < 1 Then YiChouWanJiang = MaxYiChouWanJiangInt
                End If
                JiangXiang()
            End If
        End If
        ' Right, Down and PageDown mirror Left, Up and PageUp. By default they decrement, and a
        ' value of 1 wraps to MaxYiChouWanJiangInt.
        If e.KeyCode = Keys.Right Then
            If JGJingZhiBool = True Then
                GunDongZTBool = False
                If AnKJSXBool = False Then
                    YiChouWanJiang -= 1
                    If YiChouWanJiang < 1 Then YiChouWanJiang = MaxYiChouWanJiangInt
                Else
                    YiChouWanJiang += 1
                    If YiChouWanJiang > MaxYiChouWanJiangInt Then YiChouWanJiang = 1
                End If
                JiangXiang()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If JGJingZhiBool = True Then
                GunDongZTBool = False
                If AnKJSXBool = False Then
                    YiChouWanJiang += 1
                    If YiChouWanJiang > MaxYiChouWanJiangInt Then YiChouWanJiang = 1
                Else
                    YiChouWanJiang -= 1
                    If YiChouWanJiang < 1 Then YiChouWanJiang = MaxYiChouWanJiangInt
                End If
                JiangXiang()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If JGJingZhiBool = True Then
                GunDongZTBool = False
                If AnKJSXBool = False Then
                    YiChouWanJiang -= 1
                    If YiChouWanJiang < 1 Then YiChouWanJiang = MaxYiChouWanJiangInt
                Else
                    YiChouWanJiang += 1
                    If YiChouWanJiang > MaxYiChouWanJiangInt Then YiChouWanJiang = 1
                End If
                JiangXiang()
            End If
        End If
        If e.KeyCode = Keys.PageUp Then
            If JGJingZhiBool = True Then
                GunDongZTBool = False
                If AnKJSXBool = False Then
                    YiChouWanJiang += 1
                    If YiChouWanJiang > MaxYiChouWanJiangInt Then YiChouWanJiang = 1
                Else
                    YiChouWanJiang -= 1
                    If YiChouWanJiang < 1 Then YiChouWanJiang = MaxYiChouWanJiangInt
                End If
                JiangXiang()
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            If JGJingZhiBool = True Then
                GunDongZTBool = False
                If AnKJSXBool = False Then
                    YiChouWanJiang -= 1
                    If YiChouWanJiang < 1 Then YiChouWanJiang = MaxYiChouWanJiangInt
                Else
                    YiChouWanJiang += 1
                    If YiChouWanJiang > MaxYiChouWanJiangInt Then YiChouWanJiang = 1
                End If
                JiangXiang()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads the qnbase row where Q0=1, splits field q166 on commas, and uses the first sixteen
    ''' pieces as the dialog's custom colours.
    ''' </summary>
    Public Sub zidingyiyanse()
        Dim cmd As OleDbCommand
        Dim con As New OleDbConnection
        con.ConnectionString = DB_CnStr()
        ' The connection opens before the Try, so if Open fails, the exception propagates and the
        ' Finally block never runs.
        con.Open()
        Dim reader As OleDbDataReader = Nothing
        Try
        cmd = New OleDbCommand("select * from qnbase where Q0=1", con)
        reader = cmd.ExecuteReader
        ' If no row matches, the dialog's custom colours are left unchanged.
        If reader.Read = True Then
            ' The field must hold at least sixteen comma-separated parts, because indexes 0 to 15
            ' are read. Fewer parts throw an exception, though the Finally block still closes the
            ' reader and the connection.
            Dim allstr() As Object = Split(reader("q166"), ",")
            Dim myline1, myline2, mybackcolr, myfontcolr, myfont, mystr0, shanghuTW, weizhifb, shanghufb, yyyslogo, shixianshangchuan, myfanhuiziliao, myshuzu, mycolor13, mycolor14, mycolor15 As String
            myline1 = allstr(0)
            myline2 = allstr(1)
            mybackcolr = allstr(2)
            myfontcolr = allstr(3)
            myfont = allstr(4)
            mystr0 = allstr(5)
            shanghuTW = allstr(6)
            weizhifb = allstr(7)
            shanghufb = allstr(8)
            yyyslogo = allstr(9)
            shixianshangchuan = allstr(10)
            myfanhuiziliao = allstr(11)
            myshuzu = allstr(12)
            mycolor13 = allstr(13)
            mycolor14 = allstr(14)
            mycolor15 = allstr(15)
            ' Val parses the leading numeric part of each piece and returns 0 for text with none.
            ' For example, "255abc" gives 255.
            ColorDialog1.CustomColors = New Integer(15) {Val(myline1), Val(myline2), Val(mybackcolr), Val(myfontcolr), Val(myfont), Val(mystr0), Val(shanghuTW), Val(weizhifb), Val(shanghufb), Val(yyyslogo), Val(shixianshangchuan), Val(myfanhuiziliao), Val(myshuzu), Val(mycolor13), Val(mycolor14), Val(mycolor15)}
        End If
        Finally
            ' The reader is closed before its connection.
            If reader IsNot Nothing Then reader.Close()
            con.Close()
        End Try
        con = Nothing
    End Sub
End Class
