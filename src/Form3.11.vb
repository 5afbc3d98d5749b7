' Lets the user drag and restyle the form's labels and pictures, and writes each change to the
' database. Draggable controls share the mouse fields MousX, MousY, CurrX and CurrY, and each has
' its own flag. MouseDown records the grab point and start position, MouseMove follows the pointer
' while the flag is set, and MouseUp stores the final top and left through WeiZhiJiangTopLeft or
' WeiZhiTopLeft and, for prize elements, in the per-prize arrays. The context menu puts the
' right-clicked control's name in IdStr before any menu item runs, and the font and colour
' routines read IdStr to find the control and choose the column. Fonts are saved as one
' comma-separated string built by FontFun, through EditQNBase or, for the current prize's row,
' through EditJiangxXiang.
Imports System.Drawing.Drawing2D
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Management
Imports System.Data.SqlClient

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region "字体字号属性"

    '字体窗体被点击




    '==============================================================

    '字字体 左面 右面  跑马灯


    '标题可能会锁定 可能不锁定
    Private Sub LJXName_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJXName.MouseUp
        ' Clearing the flag stops any later MouseMove from moving the label; CurrY and CurrX still
        ' hold the last position reached while dragging, and that is what gets saved.
        MovBoll_LJXName = False
        WeiZhiJiangTopLeft("q14", "q15", CurrY, CurrX)

        ' The cached per-prize values are strings indexed by the selected prize, so they agree
        ' with what was just written to q14 and q15.
        JiangXiangNameTopArr(YiChouWanJiangId) = CurrY.ToString
        JiangXiangNameLeftArr(YiChouWanJiangId) = CurrX.ToString
    End Sub



    ''' <summary>
    ''' Records where inside the label the button went down and where the label started; every
    ''' draggable control uses these same shared fields, so only one drag can be tracked at a time.
    ''' </summary>
    Private Sub LJPName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJPName.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = LJPName.Left
        CurrY = LJPName.Top
        MovBoll_LJPName = True
    End Sub
    '移动
    Private Sub LJPName_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJPName.MouseMove
        If MovBoll_LJPName Then
            ' e.X is relative to the label, so Left - MousX + e.X shifts it by how far the pointer
            ' drifted from the grab point; grabbed at x=10 on a label at Left=100, a move reported
            ' at e.X=25 puts it at 115, leaving the pointer 10 pixels in again.
            CurrX = LJPName.Left - MousX + e.X
            CurrY = LJPName.Top - MousY + e.Y
            LJPName.Location = New Point(CurrX, CurrY)
        End If
    End Sub
    Private Sub LJPName_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJPName.MouseUp
        MovBoll_LJPName = False
        ' If the label was clicked without moving, CurrX and CurrY still hold the MouseDown
        ' values, so the unchanged position is written back to q27 and q28.
        WeiZhiJiangTopLeft("q27", "q28", CurrY, CurrX)

        JiangXiangJPNameTopArr(YiChouWanJiangId) = CurrY.ToString
        JiangXiangJPNameLeftArr(YiChouWanJiangId) = CurrX.ToString

    End Sub

    Private Sub LJPImg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJPImg.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = LJPImg.Left
        CurrY = LJPImg.Top
        MovBoll_LJPImg = True

    End Sub
    '移动
    Private Sub LJPImg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJPImg.MouseMove
        If MovBoll_LJPImg Then
            CurrX = LJPImg.Left - MousX + e.X
            CurrY = LJPImg.Top - MousY + e.Y
            LJPImg.Location = New Point(CurrX, CurrY)
        End If
    End Sub
    Private Sub LJPImg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJPImg.MouseUp
        MovBoll_LJPImg = False
        ' The picture's drop position goes to q40 and q41 and is mirrored in the per-prize picture
        ' arrays for the selected prize.
        WeiZhiJiangTopLeft("q40", "q41", CurrY, CurrX)


        JiangXiangJPImgTopArr(YiChouWanJiangId) = CurrY.ToString
        JiangXiangJPImgLeftArr(YiChouWanJiangId) = CurrX.ToString

    End Sub
    Private Sub PLogo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseDown

        MousX = e.X
        MousY = e.Y
        CurrX = PLogo.Left
        CurrY = PLogo.Top
        MovBoll_PLogo = True

    End Sub
    '移动
    Private Sub PLogo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseMove
        If MovBoll_PLogo Then
            CurrX = PLogo.Left - MousX + e.X
            CurrY = PLogo.Top - MousY + e.Y
            PLogo.Location = New Point(CurrX, CurrY)
        End If
    End Sub
    Private Sub PLogo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseUp
        MovBoll_PLogo = False
        ' The logo belongs to no prize, so it is saved through WeiZhiTopLeft to q125 and q126 and
        ' no per-prize array is touched.
        WeiZhiTopLeft("q125", "q126", CurrY, CurrX)
    End Sub
    ''' <summary>
    ''' Relies on ContextMenuStrip1_Opening having set IdStr to the right-clicked control, and maps
    ''' that name to the column holding its font: plain labels go through EditFont, the prize name
    ''' labels through EditJXFont to the current prize's row.
    ''' </summary>
    Private Sub ToolStripMenuItemFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFont.Click
        ' A name such as JX_1_2 splits into its prefix and indices; a name with no underscore
        ' gives a one-element array whose ZuStr(0) is the whole name.
        Dim ZuStr() As Object = Split(IdStr, "_")
        If IdStr = "L20" Then EditFont("q21")
        If IdStr = "L25" Then EditFont("q26")
        If IdStr = "LZhuangTai" Then EditFont("q83")
        If IdStr = "LJXName" Then EditJXFont("q13")
        If IdStr = "LJPName" Then EditJXFont("q26")

        ' Any prize text label or prize title restyles the shown prize labels through
        ' IsJXTopLeftFont, followed by JXAddFontAuto.
        If ZuStr(0) = "JX" Or ZuStr(0) = "JXTit" Then
            IsJXTopLeftFont(Panel1.Controls)
            JXAddFontAuto()
        End If
        If ZuStr(0) = "PMD" Then EditFont("q77")

    End Sub



    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' SourceControl is the control the menu was opened on; its name stays in IdStr for
        ' whichever menu item is clicked next.
        IdStr = sender.SourceControl.Name
        Dim ZuStr() As Object = Split(IdStr, "_")

        ' Pictures, the button panel and the main panel carry no text, so the font item and
        ' ToolStripMenuItem are hidden for them.
        If IdStr = "PanelButton" Or IdStr = "PLogo" Or IdStr = "LJPImg" Or ZuStr(0) = "JXIMG" Or IdStr = "Panel1" Then
            ToolStripMenuItemFont.Visible = False
            ToolStripMenuItem.Visible = False
        Else
            ToolStripMenuItemFont.Visible = True
            ToolStripMenuItem.Visible = True
        End If
        If IdStr = "LPaoMaDeng" Or IdStr = "Panel1" Then
            ToolStripMenuItemCenter.Visible = False
        Else
            ToolStripMenuItemCenter.Visible = True
        End If
        ' The auto item appears only for the prize grid's own elements (JX, JXIMG, JXTit), and the
        ' hide item further down is withheld from those same elements and from Panel1.
        If ZuStr(0) = "JX" Or ZuStr(0) = "JXIMG" Or ZuStr(0) = "JXTit" Then
            ToolStripMenuItemAuto.Visible = True
        Else
            ToolStripMenuItemAuto.Visible = False
        End If

        If IdStr = "Panel1" Then
            ToolStripMenuItemMainAuto.Visible = True
        Else
            ToolStripMenuItemMainAuto.Visible = False
        End If

        If ZuStr(0) = "JX" Or ZuStr(0) = "JXIMG" Or ZuStr(0) = "JXTit" Or IdStr = "Panel1" Then
            ToolStripMenuItemHide.Visible = False
        Else
            ToolStripMenuItemHide.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Serializes a font and colour into one comma-separated string: the colour's ARGB integer, the
    ''' property values from Font.ToString, then four style flags.
    ''' </summary>
    Public Function FontFun(ByVal SFont As Font, ByVal SColor As Color)
        Dim FontStr As String = ""
        Dim M() As Object
        Dim ZhiStr() As Object

        ' ToArgb gives a signed integer, so opaque colours are negative; pure red becomes -65536.
        FontStr = SColor.ToArgb
        ' Font.ToString has the form [Font: Name=..., Size=..., Units=..., GdiCharSet=...,
        ' GdiVerticalFont=...]; Mid drops the square brackets and the comma split leaves one
        ' Key=Value piece per property.
        M = Split(Mid(SFont.ToString, 2, Len(SFont.ToString) - 2), ",")
        Dim Su As Object
        For Su = LBound(M) To UBound(M)
            ZhiStr = Split(M(Su), "=")
            ' Only the text after = is kept, in ToString's order, and True/False become 1/0; a
            ' 42-point bold 宋体 font in red gives -65536,宋体,42,3,134,0 at this point.
            FontStr = FontStr & "," & Replace(Replace(ZhiStr(1), "True", "1"), "False", "0")
        Next
        ' The flags follow in fixed order bold, italic, underline, strikeout, so the bold example
        ' ends with ,1,0,0,0.
        If (SFont.Bold) Then
            FontStr = FontStr & ",1"
        Else
            FontStr = FontStr & ",0"
        End If
        If (SFont.Italic) Then
            FontStr = FontStr & ",1"
        Else
            FontStr = FontStr & ",0"
        End If
        If (SFont.Underline) Then
            FontStr = FontStr & ",1"
        Else
            FontStr = FontStr & ",0"
        End If
        If (SFont.Strikeout) Then
            FontStr = FontStr & ",1"
        Else
            FontStr = FontStr & ",0"
        End If
        Return FontStr
    End Function

    '=============================奖项名称 设置字体 修改字体===================
    Public Sub EditFont(ByVal Qid As String)
        Try
            ' PMD-prefixed labels sit inside Panel2 and are looked up there; any other name must
            ' be a direct child of the form, otherwise the lookup yields Nothing and the resulting
            ' exception is shown in the message box.
            Dim ZuStr() As Object = Split(IdStr, "_")
            If ZuStr(0) = "PMD" Then
                FontDialog1.Font = Panel2.Controls(IdStr).Font
                FontDialog1.Color = Panel2.Controls(IdStr).ForeColor
            Else
                FontDialog1.Font = Controls(IdStr).Font
                FontDialog1.Color = Controls(IdStr).ForeColor
            End If

            ' The dialog result is not checked, so after Cancel the preset font and colour are
            ' applied and saved again unchanged.
            FontDialog1.ShowDialog()
            If ZuStr(0) = "PMD" Then
                IsPMDText(Panel2.Controls, FontDialog1.Font, FontDialog1.Color)
                ' When PaoMaDengFangXiang is set, the Panel2 height is stored through q78 and q79
                ' after the marquee text is restyled.
                If PaoMaDengFangXiang Then WeiZhiTopLeft("q78", "q79", "", Panel2.Height)
            Else
                Controls(IdStr).Font = FontDialog1.Font
                Controls(IdStr).ForeColor = FontDialog1.Color
            End If
            Dim MuanZi As String = FontFun(FontDialog1.Font, FontDialog1.Color)
            ' The serialized font is written last, so an exception in any earlier step leaves the
            ' stored value as it was.
            EditQNBase(Qid, MuanZi)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub EditFont1(ByVal Qid As String)
        Try
            Dim ZuStr() As Object = Split(IdStr, "_")
            Dim TheFont As Font
            If ZuStr(0) = "PMD" Then
                TheFont = Panel2.Controls(IdStr).Font
                ColorDialog1.Color = Panel2.Controls(IdStr).ForeColor
            Else
                TheFont = Controls(IdStr).Font
                ColorDialog1.Color = Controls(IdStr).ForeColor
            End If
            ' Only the colour is chosen here, and the font stays the control's own.
            ColorDialog1.ShowDialog()

            If ZuStr(0) = "PMD" Then
                IsPMDText(Panel2.Controls, TheFont, ColorDialog1.Color)
                If PaoMaDengFangXiang Then WeiZhiTopLeft("q78", "q79", "", Panel2.Height)
            Else
                Controls(IdStr).ForeColor = ColorDialog1.Color
            End If

            Dim MuanZi As String = FontFun(TheFont, ColorDialog1.Color)
            EditQNBase(Qid, MuanZi)

            ' The dialog's 16 custom colours are saved to Q166 as integers joined by commas, with
            ' a trailing comma after the last, and every colour routine here overwrites that same
            ' value.
            Dim CustomColorsStr As String = ""
            For i = 0 To 15
                CustomColorsStr = CustomColorsStr & ColorDialog1.CustomColors(i) & ","
            Next
            EditQNBase("Q166", CustomColorsStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one value to column Q of the jiangxiang row whose q0 equals YiChouWanJiang; the value
    ''' is a parameter and Nothing becomes an empty string, but the column name and key are spliced
    ''' into the SQL text, so Q must be an existing column name.
    ''' </summary>
    Public Sub EditJiangxXiang(ByVal Q As String, ByVal QZhi As String)
        Dim adoCn As New OleDbConnection()
        adoCn.ConnectionString = DB_CnStr()
        ' Open sits outside the Try, so a failed connection throws to the caller; once it is open,
        ' Finally closes it even if the update fails.
        adoCn.Open()  '打开数据库连接
        Try

        Dim cmd As New OleDbCommand()
        Dim StrSql As String = "update jiangxiang set [" & Q & "]=? where [q0]=" & YiChouWanJiang & ""
        cmd = New OleDbCommand(StrSql, adoCn)
        cmd.Parameters.AddWithValue("?", If(QZhi, ""))
        cmd.ExecuteNonQuery()
        Finally
            adoCn.Close()  '关闭数据库连接
        End Try
        adoCn = Nothing
    End Sub


    ''' <summary>
    ''' For the prize name labels the font string goes to the current prize's row instead of the
    ''' general settings, and the matching cached font array is updated; any exception is ended
    ''' silently, with no message shown.
    ''' </summary>
    Public Sub EditJXFont(ByVal Qid As String)
        Try
            FontDialog1.Font = Controls(IdStr).Font
            FontDialog1.Color = Controls(IdStr).ForeColor
            FontDialog1.ShowDialog()
            Dim MuanZi As String = FontFun(FontDialog1.Font, FontDialog1.Color)
            EditJiangxXiang(Qid, MuanZi)
            Controls(IdStr).Font = FontDialog1.Font
            If IdStr = "LJXName" Then JiangXiangNameFontArr(YiChouWanJiangId) = MuanZi
            If IdStr = "LJPName" Then JiangXiangJPNameFontArr(YiChouWanJiangId) = MuanZi

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Colour-only version for the prize name labels: the label keeps its font, the new colour is
    ''' saved with it to the prize row, and the custom colours go to Q166.
    ''' </summary>
    Public Sub EditJXFont1(ByVal Qid As String)
        Try
            ColorDialog1.Color = Controls(IdStr).ForeColor
            ColorDialog1.ShowDialog()
            Dim MuanZi As String = FontFun(Controls(IdStr).Font, ColorDialog1.Color)
            EditJiangxXiang(Qid, MuanZi)
            Controls(IdStr).ForeColor = ColorDialog1.Color

            Dim CustomColorsStr As String = ""
            For i = 0 To 15
                CustomColorsStr = CustomColorsStr & ColorDialog1.CustomColors(i) & ","
            Next
            EditQNBase("Q166", CustomColorsStr)
            If IdStr = "LJXName" Then JiangXiangNameFontArr(YiChouWanJiangId) = MuanZi
            If IdStr = "LJPName" Then JiangXiangJPNameFontArr(YiChouWanJiangId) = MuanZi

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    '编辑奖项标题设置颜色
    Public Sub EditJXTitColor(ByVal Qid As String)
        ' Edits the prize title colour kept in ST173 and stores its ARGB integer in Q173.
        Try
            ColorDialog1.Color = ST173
            ColorDialog1.ShowDialog()
            ST173 = ColorDialog1.Color
            EditQNBase("Q173", ST173.ToArgb)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    '修改显示的所有字体 颜色
    Public Sub IsJXTopLeftFont(ByVal objs As Control.ControlCollection)
        Try
            ' Defaults for the second pass in case the first pass takes nothing from the dialog:
            ' 42-point bold 宋体 with GDI charset 134.
            Dim pTextBox As Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte), False)
            Dim pColor As Color
            Dim pWidth As Integer
            Dim pHeight As Integer
            For Each pControl As Control In objs
                If TypeOf pControl Is Label Then
                    Dim StrSz() As Object = Split(pControl.Name, "_")
                    If StrSz(0) = "JX" Then

                        ' Only the first JX label met is examined: the dialog opens only if it is
                        ' JX_0_0, and Exit For ends the search either way; a non-numeric index
                        ' makes CInt throw, which the outer Catch ends silently.
                        If CInt(StrSz(1)) = 0 And CInt(StrSz(2)) = 0 Then
                            Try
                                FontDialog1.Font = pControl.Font
                                FontDialog1.Color = pControl.ForeColor
                                FontDialog1.ShowDialog()
                                Dim TheStr As String = FontFun(FontDialog1.Font, FontDialog1.Color)
                                ' The chosen font is saved once, to Q21 of the current prize's
                                ' row, and kept in JXTxtFont, JXTxtColor and the cached array as
                                ' the template for the other labels.
                                EditJiangxXiang("Q21", TheStr)
                                pTextBox = FontDialog1.Font
                                JXTxtFont = FontDialog1.Font
                                pColor = FontDialog1.Color
                                JXTxtColor = FontDialog1.Color
                                ' The template label's size is copied too, so restyled labels all
                                ' match JX_0_0 in size.
                                pWidth = pControl.Width
                                pHeight = pControl.Height

                                JiangXiangTxtFontArr(YiChouWanJiangId) = TheStr

                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                                Exit Sub
                            End Try
                        End If
                        Exit For
                    End If
                End If

            Next
            For Each pControl As Control In objs
                If TypeOf pControl Is Label Then
                    Dim StrSz() As Object = Split(pControl.Name, "_")
                    If StrSz(0) = "JX" Or StrSz(0) = "JXTit Then" Then
                        ' StrSz(1) is a string compared with a number, so it is converted
                        ' numerically; with MeiPingXianShi = 6, labels JX_0_* to JX_5_* take the
                        ' template font, colour and size.
                        If StrSz(1) < MeiPingXianShi Then
                            Try
                                pControl.Font = pTextBox
                                pControl.ForeColor = pColor
                            Catch ex As Exception
                            End Try
                            pControl.Width = pWidth : pControl.Height = pHeight
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Colour-only counterpart of IsJXTopLeftFont: the template label keeps its font, the new
    ''' colour is saved with it to Q21 and the custom colours to Q166, and the second pass restyles
    ''' only JX labels.
    ''' </summary>
    Public Sub IsJXTopLeftFont1(ByVal objs As Control.ControlCollection)
        Try
            Dim pTextBox As Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte), False)
            Dim pColor As Color
            Dim pWidth As Integer
            Dim pHeight As Integer
            For Each pControl As Control In objs
                If TypeOf pControl Is Label Then
                    Dim StrSz() As Object = Split(pControl.Name, "_")
                    If StrSz(0) = "JX" Then

                        If CInt(StrSz(1)) = 0 And CInt(StrSz(2)) = 0 Then
                            Try

                                ColorDialog1.Color = pControl.ForeColor
                                ColorDialog1.ShowDialog()
                                ' The template label takes the new colour immediately, and its
                                ' current font becomes the template font for the other labels.
                                pControl.ForeColor = ColorDialog1.Color
                                pTextBox = pControl.Font
                                JXTxtFont = pControl.Font
                                pColor = ColorDialog1.Color
                                JXTxtColor = ColorDialog1.Color
                                pWidth = pControl.Width
                                pHeight = pControl.Height

                                Dim TheStr As String = FontFun(pControl.Font, ColorDialog1.Color)
                                EditJiangxXiang("Q21", TheStr)

                                Dim CustomColorsStr As String = ""
                                For i = 0 To 15
                                    CustomColorsStr = CustomColorsStr & ColorDialog1.CustomColors(i) & ","
                                Next
                                EditQNBase("Q166", CustomColorsStr)
                                JiangXiangTxtFontArr(YiChouWanJiangId) = TheStr
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                                Exit Sub
                            End Try
                        End If
                        Exit For
                    End If
                End If

            Next
            For Each pControl As Control In objs
                If TypeOf pControl Is Label Then
                    Dim StrSz() As Object = Split(pControl.Name, "_")
                    If StrSz(0) = "JX" Then
                        If StrSz(1) < MeiPingXianShi Then
                            Try
                                pControl.Font = pTextBox
                                pControl.ForeColor = pColor
                            Catch ex As Exception
                            End Try
                            pControl.Width = pWidth : pControl.Height = pHeight
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
