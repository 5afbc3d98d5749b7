' Lets the user rearrange the form's labels, logo picture and panel at runtime and saves each
' position, font, colour and hidden flag into the one qnbase row where q0 is 1. A drag runs in
' three steps: MouseDown stores the grab point and sets that control's flag, MouseMove follows the
' mouse while the flag is set, and MouseUp clears it and saves top and left through WeiZhiTopLeft.
' All drags share MousX, MousY, CurrX and CurrY. The context menu's Opening handler records the
' clicked control's name in IdStr, and the font, colour, centre and hide items read it later to
' pick both the control and its columns. FontFun turns a font and colour into a comma-separated
' string for EditQNBase, and ShowColor reads the colour back from that string's first field.
Imports System.Data.OleDb
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    '显示右键菜单
    Private Sub Form8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' A right click shows MRight at the click point with the coordinates in its text, then
        ' pulls it back inside the client area. For example, with client height 400 and MRight
        ' height 50, a click at Y 380 gives Top 380, which is at least 350, so Top becomes 350.
        ' Any other button hides it.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            MRight.Text = "上距：" & e.Y & "左距：" & e.X
            MRight.Top = e.Y
            MRight.Left = e.X
            If MRight.Top >= Me.ClientSize.Height - MRight.Height Then
                MRight.Top = Me.ClientSize.Height - MRight.Height
            End If
            If MRight.Left >= Me.ClientSize.Width - MRight.Width Then
                MRight.Left = Me.ClientSize.Width - MRight.Width
            End If
        Else
            MRight.Visible = False
        End If
    End Sub

    Private Sub Panel2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            ' Panel2 reports click points relative to itself, so its own Top and Left are added to
            ' get form coordinates. The text shows these converted values before clamping, and the
            ' clamp compares against the form's Height and Width.
            MRight.Top = e.Y + Panel2.Top
            MRight.Left = e.X + Panel2.Left
            MRight.Text = "上距：" & MRight.Top & "左距：" & MRight.Left
            If MRight.Top >= Me.Height - MRight.Height Then
                MRight.Top = Me.Height - MRight.Height
            End If
            If MRight.Left >= Me.Width - MRight.Width Then
                MRight.Left = Me.Width - MRight.Width
            End If
        Else
            MRight.Visible = False
        End If
    End Sub

    '移动鼠标
    Private Sub L45_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L45.MouseDown
        ' e.X and e.Y are relative to L45, so this is the offset of the grab point inside the
        ' label. The current location is stored too, so a click with no movement still has valid
        ' CurrX and CurrY values for MouseUp.
        MousX = e.X
        MousY = e.Y
        CurrX = L45.Left
        CurrY = L45.Top
        MovBoll_L45 = True
    End Sub

    Private Sub L45_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L45.MouseMove
        If MovBoll_L45 = True Then
            ' The label moves with the mouse, so each event gives the distance from the grab point
            ' as e.X minus MousX. For example, Left 100, grabbed at X 10, mouse now at X 15 gives
            ' Left 105, and the next event measures again from the moved label.
            CurrX = L45.Left - MousX + e.X
            CurrY = L45.Top - MousY + e.Y
            L45.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L45_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L45.MouseUp
        MovBoll_L45 = False
        ' Top goes to the first column (q33) and left to the second (q27). The Integer values
        ' become strings when passed as arguments.
        WeiZhiTopLeft("q33", "q27", CurrY, CurrX)
    End Sub
    '位置
    Sub WeiZhiTopLeft(ByVal TopIntId As String, ByVal LeftIntId As String, ByVal TopIntVal As String, ByVal LeftIntVal As String)
        Dim cnn As OleDbConnection
        Dim cmd As OleDbCommand

        cnn = New OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        Try
        cnn.Open()
        cmd = New OleDbCommand
        Dim sqlstr As String
        ' Column names are joined into the SQL text. The values use positional ? placeholders, and
        ' OleDb binds them by order, not by the @ names, so the two AddWithValue calls must stay
        ' in this order.
        sqlstr = "update qnbase set [" & TopIntId & "]=?,[" & LeftIntId & "]=? where [q0]=1"
        cmd = New OleDbCommand(sqlstr, cnn)
        ' A Nothing argument is sent as an empty string. The centre and auto-layout callers pass
        ' "" for left, so their left column is written empty.
        cmd.Parameters.AddWithValue("@TopIntVal", If(TopIntVal, ""))
        cmd.Parameters.AddWithValue("@LeftIntVal", If(LeftIntVal, ""))
        cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Failures, including a failed Open, are shown to the user and not rethrown, so a drag
            ' always completes on screen even when saving fails.
            MsgBox(ex.Message)
        Finally
            cnn.Close()
        End Try
        cnn = Nothing
    End Sub

    '移动鼠标
    Private Sub L50_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L50.MouseDown
        ' Same drag pattern as L45. Only the flag and the saved columns differ: q70/q71 here,
        ' q68/q69 for L67, q11/q12 for L9, q65/q66 for LDate, q55/q56 for Panel2.
        MousX = e.X
        MousY = e.Y
        CurrX = L50.Left
        CurrY = L50.Top
        MovBoll_L50 = True
    End Sub

    Private Sub L50_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L50.MouseMove
        If MovBoll_L50 = True Then
            CurrX = L50.Left - MousX + e.X
            CurrY = L50.Top - MousY + e.Y
            L50.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L50_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L50.MouseUp
        MovBoll_L50 = False
        WeiZhiTopLeft("q70", "q71", CurrY, CurrX)
    End Sub

    Private Sub L67_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L67.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = L67.Left
        CurrY = L67.Top
        MovBoll_L67 = True
    End Sub

    Private Sub L67_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L67.MouseMove
        If MovBoll_L67 = True Then
            CurrX = L67.Left - MousX + e.X
            CurrY = L67.Top - MousY + e.Y
            L67.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L67_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L67.MouseUp
        MovBoll_L67 = False
        WeiZhiTopLeft("q68", "q69", CurrY, CurrX)
    End Sub

    Private Sub L9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L9.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = L9.Left
        CurrY = L9.Top
        MovBoll_L9 = True
    End Sub

    Private Sub L9_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L9.MouseMove
        If MovBoll_L9 = True Then
            CurrX = L9.Left - MousX + e.X
            CurrY = L9.Top - MousY + e.Y
            L9.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L9.MouseUp
        MovBoll_L9 = False
        WeiZhiTopLeft("q11", "q12", CurrY, CurrX)
    End Sub

    Private Sub LDate_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LDate.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = LDate.Left
        CurrY = LDate.Top
        MovBoll_LDate = True
    End Sub

    Private Sub LDate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LDate.MouseMove
        If MovBoll_LDate = True Then
            CurrX = LDate.Left - MousX + e.X
            CurrY = LDate.Top - MousY + e.Y
            LDate.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub LDate_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LDate.MouseUp
        MovBoll_LDate = False
        WeiZhiTopLeft("q65", "q66", CurrY, CurrX)
    End Sub

    ''' <summary>
    ''' The button is not checked here, so a right-button press also starts a Panel2 drag, and
    ''' MouseUp saves q55/q56 while MouseClick opens MRight.
    ''' </summary>
    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = Panel2.Left
        CurrY = Panel2.Top
        MovBoll_Panel2 = True

    End Sub

    Private Sub Panel2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseMove
        If MovBoll_Panel2 = True Then
            CurrX = Panel2.Left - MousX + e.X
            CurrY = Panel2.Top - MousY + e.Y
            Panel2.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub Panel2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseUp
        MovBoll_Panel2 = False
        WeiZhiTopLeft("q55", "q56", CurrY, CurrX)
    End Sub
    '弹出菜单
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' SourceControl is reached late-bound and gives the control the menu opened over. Its name
        ' chooses the visible items. PLogo and the form itself get no font or colour items, only
        ' the form gets auto layout, and labels whose names start with JX, as well as the form,
        ' get neither hide nor centre.
        IdStr = sender.SourceControl.Name
        If IdStr = "PLogo" Or IdStr = "Form8" Then
            ToolStripMenuItemFont.Visible = False
            ToolStripMenuItem.Visible = False
        Else
            ToolStripMenuItem.Visible = True
            ToolStripMenuItemFont.Visible = True
        End If


        If IdStr = "Form8" Then
            ToolStripMenuItemMainAuto.Visible = True
        Else
            ToolStripMenuItemMainAuto.Visible = False
        End If

        ' Strings.Left returns the whole string when it is shorter than two characters, so short
        ' names fall into the Else branch.
        If Strings.Left(IdStr, 2) = "JX" Or IdStr = "Form8" Then
            ToolStripMenuItemHide.Visible = False
        Else
            ToolStripMenuItemHide.Visible = True
        End If
        If Strings.Left(IdStr, 2) = "JX" Or IdStr = "Form8" Then
            ToolStripMenuItemCenter.Visible = False
        Else
            ToolStripMenuItemCenter.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Maps IdStr to the column that holds that label's font string. For JX labels, the first one
    ''' in Panel2 sets the font for all of them, and JiangXiang is called afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItemFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFont.Click
        '单元格
        If IdStr = "L45" Then
            EditFont("q32")
        End If

        If IdStr = "L50" Then
            EditFont("q51")
        End If

        If IdStr = "L67" Then
            EditFont("q72")
        End If
        If IdStr = "L9" Then
            EditFont("q10")
        End If
        If IdStr = "LDate" Then
            EditFont("q64")
        End If

        '奖项
        If Strings.Left(IdStr, 2) = "JX" Then
            IsJXTopLeftFont(Panel2.Controls)
            JiangXiang()
        End If
    End Sub

    Private Sub ToolStripMenuItemCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCenter.Click
        ' Me.Controls(IdStr) finds only direct children of the form. The / operator gives a
        ' Double, which is rounded to even when assigned. For example, Width 800 and control width
        ' 301 give 249.5, which becomes 250.
        Me.Controls(IdStr).Left = (Me.Width - Me.Controls(IdStr).Width) / 2

        If IdStr = "L45" Then
            ' Only Top is saved. The left column gets "", not the centred Left.
            WeiZhiTopLeft("q33", "q27", Me.Controls(IdStr).Top, "")
        End If

        If IdStr = "L50" Then
            WeiZhiTopLeft("q70", "q71", Me.Controls(IdStr).Top, "")
        End If

        If IdStr = "L67" Then
            WeiZhiTopLeft("q68", "q69", Me.Controls(IdStr).Top, "")
        End If

        If IdStr = "L9" Then
            WeiZhiTopLeft("q11", "q12", Me.Controls(IdStr).Top, "")
        End If
        If IdStr = "LDate" Then
            WeiZhiTopLeft("q65", "q66", Me.Controls(IdStr).Top, "")
        End If
        If IdStr = "PLogo" Then
            WeiZhiTopLeft("q131", "q132", Me.Controls(IdStr).Top, "")
        End If

    End Sub

    Private Sub ToolStripMenuItemHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHide.Click
        ' The control is hidden at once, and the matching flag column is then set to '1'. EditHide
        ' does not catch errors, so they propagate to this handler.
        Me.Controls(IdStr).Visible = False

        If IdStr = "L45" Then
            EditHide("q150")
        End If

        If IdStr = "L50" Then
            EditHide("q151")
        End If

        If IdStr = "L67" Then
            EditHide("q152")
        End If

        If IdStr = "L9" Then
            EditHide("q153")
        End If

        If IdStr = "LDate" Then
            EditHide("q63")
        End If

        If IdStr = "PLogo" Then
            EditHide("q127")
        End If

    End Sub
    ''' <summary>
    ''' The dialog starts from the control's current font and colour, and its result is not checked.
    ''' After Cancel it still holds those starting values, which are written back and saved
    ''' unchanged.
    ''' </summary>
    Sub EditFont(ByVal Qid As String)
        Try
            FontDialog1.Font = Me.Controls(IdStr).Font
            FontDialog1.Color = Me.Controls(IdStr).ForeColor
            FontDialog1.ShowDialog()
            Me.Controls(IdStr).Font = FontDialog1.Font
            Me.Controls(IdStr).ForeColor = FontDialog1.Color
            Dim Str As String = FontFun(FontDialog1.Font, FontDialog1.Color)
            EditQNBase(Qid, Str)
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Only the colour changes. The saved string combines the control's current font with the new
    ''' colour. The dialog's sixteen custom colours go to Q166 as ARGB integers, each followed by a
    ''' comma, so the string ends with a comma.
    ''' </summary>
    Sub EditFont1(ByVal Qid As String)
        Try
            ColorDialog1.Color = Me.Controls(IdStr).ForeColor
            ColorDialog1.ShowDialog()
            Me.Controls(IdStr).ForeColor = ColorDialog1.Color
            Dim StrCustomColors As String
            Dim Str As String = FontFun(Me.Controls(IdStr).Font, ColorDialog1.Color)
            EditQNBase(Qid, Str)
            StrCustomColors = ""
            For I = 0 To 15
                StrCustomColors = StrCustomColors & ColorDialog1.CustomColors(I) & ","
            Next
            EditQNBase("Q166", StrCustomColors)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Builds "ARGB,name,size,unit,charset,vertical,bold,italic,underline,strikeout". Font.ToString
    ''' gives "[Font: Name=…, Size=…, Units=…, GdiCharSet=…, GdiVerticalFont=…]". The text inside
    ''' the brackets is split on commas, and each piece keeps what follows its "=". For example, red
    ''' 42-point bold 宋体 gives "-65536,宋体,42,3,134,0,1,0,0,0". Field positions hold only while the
    ''' name and size text contain no comma.
    ''' </summary>
    Function FontFun(ByVal SFont As Font, ByVal SColor As Color)
        Dim Str As String = ""
        Str = SColor.ToArgb()
        Dim sp1 = Split(Mid(SFont.ToString, 2, Len(SFont.ToString) - 2), ",")
        For Each k As Object In sp1
            Dim sp2 = Split(k, "=")
            ' True and False become 1 and 0, which here affects only GdiVerticalFont.
            Str = Str & "," & Replace(Replace(sp2(1), "True", "1"), "False", "0")
        Next
        If SFont.Bold Then
            Str = Str & ",1"
        Else
            Str = Str & ",0"
        End If
        If SFont.Italic Then
            Str = Str & ",1"
        Else
            Str = Str & ",0"
        End If
        If SFont.Underline Then
            Str = Str & ",1"
        Else
            Str = Str & ",0"
        End If
        If SFont.Strikeout Then
            Str = Str & ",1"
        Else
            Str = Str & ",0"
        End If
        Return Str

    End Function
    Sub EditQNBase(ByVal Q As String, ByVal QZhi As String)
        Dim cnn As OleDbConnection
        Dim cmd As OleDbCommand
        cnn = New OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        Try
        cnn.Open()
        ' Single quotes in the value are doubled, because the value is placed inside a quoted SQL
        ' literal and the column name is joined in as is.
        QZhi = Replace(QZhi, "'", "''")
        cmd = New OleDbCommand
        Dim sqlstr As String
        sqlstr = "update qnbase set [" & Q & "]='" & QZhi & "' where [q0]=1"
        cmd = New OleDbCommand(sqlstr, cnn)
        cmd.ExecuteNonQuery()
        Finally
            cnn.Close()
        End Try
        cnn = Nothing
    End Sub
    Sub EditHide(ByVal Qid As String)
        Dim cnn As OleDbConnection
        Dim cmd As OleDbCommand
        cnn = New OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        Try
        cnn.Open()
        cmd = New OleDbCommand
        Dim sqlstr As String
        sqlstr = "update qnbase set [" & Qid & "]='1' where [q0]=1"
        cmd = New OleDbCommand(sqlstr, cnn)
        cmd.ExecuteNonQuery()
        Finally
            cnn.Close()
        End Try
        cnn = Nothing
    End Sub
    ''' <summary>
    ''' Walks the direct children of the collection in order. The first Label whose name starts with
    ''' JX opens the font dialog, and the result is applied to it, copied into ImgFont and ImgColor
    ''' and saved to Q103. IsTrue then stops further dialogs, and every later JX label gets the same
    ''' font and colour. The 42-point default is replaced before any label uses it. Errors outside
    ''' the dialog step are caught and ignored.
    ''' </summary>
    Sub IsJXTopLeftFont(ByVal objs As Control.ControlCollection)
        Try
            Dim IsTrue As Boolean = True
            Dim lColor As Color
            Dim RFont As New Font("宋体", 42.0!, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
            Dim JXWidth As Integer
            Dim JXHeight As Integer
            Dim objcon As Control

            For Each objcon In objs
                If TypeOf (objcon) Is Label AndAlso Strings.Left(objcon.Name, 2) = "JX" Then
                    If IsTrue Then
                        Try
                            FontDialog1.Font = objcon.Font
                            FontDialog1.Color = objcon.ForeColor
                            FontDialog1.ShowDialog()
                            objcon.Font = FontDialog1.Font
                            objcon.ForeColor = FontDialog1.Color
                            RFont = objcon.Font
                            lColor = objcon.ForeColor
                            JXWidth = objcon.Width
                            JXHeight = objcon.Height
                            ImgFont = RFont
                            ImgColor = lColor
                            Dim Str As String = FontFun(FontDialog1.Font, FontDialog1.Color)
                            EditQNBase("Q103", Str)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            Exit Sub
                        End Try
                        IsTrue = False
                    End If
                    ' If the dialog step failed, the method has already returned and the other
                    ' labels keep their font and colour.
                    objcon.Font = RFont
                    objcon.ForeColor = lColor
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Colour-only counterpart of IsJXTopLeftFont. The first JX label's font is kept, and the
    ''' colour chosen in the dialog is copied to it and to every later JX label. It also saves Q103
    ''' and the sixteen custom colours in Q166.
    ''' </summary>
    Sub IsJXTopLeftFont1(ByVal objs As Control.ControlCollection)
        Try
            Dim IsTrue As Boolean = True
            Dim lColor As Color
            Dim RFont As New Font("宋体", 42.0!, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
            Dim JXWidth As Integer
            Dim JXHeight As Integer
            Dim objcon As Control

            For Each objcon In objs
                If TypeOf (objcon) Is Label AndAlso Strings.Left(objcon.Name, 2) = "JX" Then
                    If IsTrue Then
                        Try
                            ColorDialog1.Color = objcon.ForeColor
                            ColorDialog1.ShowDialog()
                            objcon.ForeColor = ColorDialog1.Color
                            RFont = objcon.Font
                            lColor = objcon.ForeColor
                            JXWidth = objcon.Width
                            JXHeight = objcon.Height
                            ImgFont = RFont
                            ImgColor = lColor
                            Dim Str As String = FontFun(RFont, ColorDialog1.Color)
                            EditQNBase("Q103", Str)
                            Dim StrCustomColors As String
                            StrCustomColors = ""
                            For I = 0 To 15
                                StrCustomColors = StrCustomColors & ColorDialog1.CustomColors(I) & ","
                            Next
                            EditQNBase("Q166", StrCustomColors)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            Exit Sub
                        End Try
                        IsTrue = False
                    End If
                    objcon.Font = RFont
                    objcon.ForeColor = lColor
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItemMainAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMainAuto.Click

        ' Resets the layout to fixed values. PLogo is placed at 100,100 and both its columns are
        ' saved. Every other control gets a fixed Top and is centred across the form width, and
        ' only its Top is saved, with the left column written as "".
        PLogo.Top = 100
        PLogo.Left = 100
        WeiZhiTopLeft("q131", "q132", PLogo.Top, PLogo.Left)

        L45.Top = 30
        L45.Left = (Me.Width - L45.Width) / 2
        WeiZhiTopLeft("q33", "q27", L45.Top, "")

        L50.Top = 96
        L50.Left = (Me.Width - L50.Width) / 2
        WeiZhiTopLeft("q70", "q71", L50.Top, "")

        L9.Top = 180
        L9.Left = (Me.Width - L9.Width) / 2
        WeiZhiTopLeft("q11", "q12", L9.Top, "")

        L67.Top = 140
        ' L67 and LDate share the row at Top 140 with a 10-pixel gap, and the pair is centred as
        ' one block. With Width 800, L67 120 and LDate 80, LDate.Left is (800-120-80-10)/2 = 295
        ' and L67.Left is 295+80+10 = 385, so both margins are 295.
        L67.Left = (Me.Width - L67.Width - LDate.Width - 10) / 2 + LDate.Width + 10
        WeiZhiTopLeft("q68", "q69", L67.Top, "")

        LDate.Top = 140
        LDate.Left = (Me.Width - L67.Width - LDate.Width - 10) / 2
        WeiZhiTopLeft("q65", "q66", LDate.Top, "")

        Panel2.Top = 222
        Panel2.Left = (Me.Width - Panel2.Width) / 2
        WeiZhiTopLeft("q55", "q56", Panel2.Top, "")

    End Sub

    ''' <summary>
    ''' Same drag pattern as the labels. The logo's position is saved in q131/q132, the same columns
    ''' used by centring and auto layout.
    ''' </summary>
    Private Sub PLogo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = PLogo.Left
        CurrY = PLogo.Top
        MovBoll_PLogo = True
    End Sub

    Private Sub PLogo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseMove
        If MovBoll_PLogo = True Then
            CurrX = PLogo.Left - MousX + e.X
            CurrY = PLogo.Top - MousY + e.Y
            PLogo.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub PLogo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseUp
        MovBoll_PLogo = False
        WeiZhiTopLeft("q131", "q132", CurrY, CurrX)
    End Sub

    ''' <summary>
    ''' Colour counterpart of the font item. It uses the same columns per label, through EditFont1
    ''' and IsJXTopLeftFont1.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem.Click

        '单元格
        If IdStr = "L45" Then
            EditFont1("q32")
        End If

        If IdStr = "L50" Then
            EditFont1("q51")
        End If

        If IdStr = "L67" Then
            EditFont1("q72")
        End If
        If IdStr = "L9" Then
            EditFont1("q10")
        End If
        If IdStr = "LDate" Then
            EditFont1("q64")
        End If

        '奖项
        If Strings.Left(IdStr, 2) = "JX" Then
            IsJXTopLeftFont1(Panel2.Controls)
            JiangXiang()
        End If

    End Sub
    ''' <summary>
    ''' Reads the colour from the first field of a FontFun string. For example, "-65536,宋体,…" gives
    ''' FromArgb(-65536), which is red. If that field cannot become an Integer, the result is the
    ''' fallback ARGB 255,255,255,0.
    ''' </summary>
    Function ShowColor(ByVal SStr As String)
        Dim LColor As Color
        Try
            Dim sp1 = Split(SStr, ",")
            LColor = Color.FromArgb(sp1(0))
        Catch ex As Exception
            LColor = Color.FromArgb(255, 255, 255, 0)
        End Try
        Return LColor
    End Function

End Class
