' Handles the context-menu actions that center, hide or auto-fit the control whose name is held in
' IdStr, and saves each change to the database. The name is split on "_" to choose a path. Names
' starting with JX, JXIMG or JXTit are grid items in Panel1, laid out again by IsJXTopLeftCenter.
' PMD maps to Panel2, and any other name addresses a control directly on the form. Hiding writes
' '1' to a column through EditHide or EditJXHide, and auto-fit saves the new sizes through
' EditJXAuto before running JXAddAuto and the centering pass again.
Imports System.Data.OleDb
Partial Public Class Form3
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' For grid items, the whole grid is centered rather than one cell. LinShiJXTop, which
  ''' IsJXTopLeftCenter sets, is then passed on, and the stored text left for the current
  ''' YiChouWanJiangId is cleared.
  ''' </summary>
  Private Sub ToolStripMenuItemCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCenter.Click
    Dim ST9() As Object = Split(IdStr, "_")
    If ST9(0) = "JX" Or ST9(0) = "JXIMG" Or ST9(0) = "JXTit" Then
      IsJXTopLeftCenter(Panel1.Controls)
      WeiZhiJiangTopLeft("q16", "q17", LinShiJXTop, "")
      JiangXiangTxtLeftArr(YiChouWanJiangId) = ""
    ElseIf ST9(0) = "PMD" Then
      ' Assigning the result of / to an Integer rounds it. For example, a form 800 wide and a
      ' panel 301 wide give 249.5, which becomes 250.
      Panel2.Left = (Me.Width - Panel2.Width) / 2
      WeiZhiTopLeft("q80", "q81", Panel2.Top, "")
    Else
      Me.Controls.Item(IdStr).Left = (Me.Width - Me.Controls.Item(IdStr).Width) / 2
    End If
    ' These id checks run after the Else branch has already centered the control, so each one
    ' reads the new position of that same control.
    If IdStr = "L20" Then
      WeiZhiTopLeft("q23", "q24", Me.Controls.Item(IdStr).Top, "")
    End If
    If IdStr = "L25" Then
      WeiZhiTopLeft("q28", "q29", Me.Controls.Item(IdStr).Top, "")
    End If
    If IdStr = "LZhuangTai" Then
      WeiZhiTopLeft("q86", "q87", Me.Controls.Item(IdStr).Top, "")
    End If
    If IdStr = "PLogo" Then
      WeiZhiTopLeft("q125", "q126", Me.Controls.Item(IdStr).Top, "")
    End If
    If IdStr = "PanelButton" Then
      WeiZhiTopLeft("q61", "q62", Me.Controls.Item(IdStr).Top, "")
    End If
    If IdStr = "LJXName" Then
      WeiZhiJiangTopLeft("q14", "q15", Me.Controls.Item(IdStr).Top, "")
      ' Top and Left are stored as strings in the arrays for the current YiChouWanJiangId.
      JiangXiangNameTopArr(YiChouWanJiangId) = Me.Controls.Item(IdStr).Top.ToString
      JiangXiangNameLeftArr(YiChouWanJiangId) = Me.Controls.Item(IdStr).Left.ToString
    End If
    If IdStr = "LJPName" Then
      WeiZhiJiangTopLeft("q27", "q28", Me.Controls.Item(IdStr).Top, "")
      JiangXiangJPNameTopArr(YiChouWanJiangId) = Me.Controls.Item(IdStr).Top.ToString
      JiangXiangJPNameLeftArr(YiChouWanJiangId) = Me.Controls.Item(IdStr).Left.ToString
    End If
    If IdStr = "LJPImg" Then
      WeiZhiJiangTopLeft("q40", "q41", Me.Controls.Item(IdStr).Top, "")
      JiangXiangJPImgTopArr(YiChouWanJiangId) = Me.Controls.Item(IdStr).Top.ToString
      JiangXiangJPImgLeftArr(YiChouWanJiangId) = Me.Controls.Item(IdStr).Left.ToString
    End If
  End Sub

  ''' <summary>
  ''' Moves the visible grid labels and pictures in Panel1 sideways so that the grid is centered in
  ''' the form. Vertical positions are kept.
  ''' </summary>
  Sub IsJXTopLeftCenter(ByVal objs As Control.ControlCollection)
    Dim yk As Integer, i As Integer
    Try
      ' yk is the number of rows, rounded up. For example, 10 items in 3 columns give 10/3 = 3.33
      ' against 10\3 = 3, so yk = 4. 9 items in 3 columns give exactly 3.
      If MeiPingXianShi / LieShu = MeiPingXianShi \ LieShu Then
        yk = MeiPingXianShi / LieShu
      Else
        yk = MeiPingXianShi \ LieShu + 1
      End If
      Dim ctrl As Control
      For Each ctrl In objs
        If TypeOf ctrl Is Label Then
          Dim ST25() As Object = Split(ctrl.Name, "_")
          ' Item names follow the pattern prefix_index_field. Only items whose index is below
          ' MeiPingXianShi are moved.
          If ST25(0) = "JX" AndAlso ST25(1) < MeiPingXianShi Then
            If WenOrImg Then
              ' The grid width is LieShu cells of JXLinShiZongWidth with one gap fewer than cells.
              ' For example, a form 1000 wide with cells of 200 and gaps of 20 in 3 columns gives
              ' 3*220-20 = 640, so the left edge is 180.
              JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
              If CInt(ST25(2)) = 0 Then
                ' When LBool is True, items fill across the rows and the column is index Mod
                ' LieShu. Otherwise items fill down the columns and the column is index \ yk. For
                ' example, index 5 with LieShu 3 and yk 4 gives column 2 or column 1.
                If LBool = True Then
                  ctrl.Location = New Point(JXTxtLeft + (CInt(ST25(1)) Mod LieShu) * (JXTxtJianLeft + JXLinShiZongWidth), ctrl.Top)
                Else
                  ctrl.Location = New Point(JXTxtLeft + (CInt(ST25(1)) \ yk) * (JXTxtJianLeft + JXLinShiZongWidth), ctrl.Top)
                End If
                ' Only field 0 is placed directly. Fields 1 to UBound(zdArr) are chained after it,
                ' each starting at the right edge of the previous field plus DuoLieJianJu, so
                ' field 0 has to move first.
                For i = 1 To UBound(zdArr)
                  CType(Panel1.Controls.Item(ST25(0) & "_" & ST25(1) & "_" & i), Label).Left = CType(Panel1.Controls.Item(ST25(0) & "_" & ST25(1) & "_" & i - 1), Label).Left + CType(Panel1.Controls.Item(ST25(0) & "_" & ST25(1) & "_" & i - 1), Label).Width + DuoLieJianJu
                Next i
              End If
              ' The first item's top and the grid left are kept in LinShiJXTop and LinShiJXLeft
              ' for the Click handlers.
              If CInt(ST25(1)) = 0 And CInt(ST25(2)) = 0 Then
                LinShiJXTop = ctrl.Top
                LinShiJXLeft = JXTxtLeft
              End If
            Else
              ' In image mode, each label is centered inside a cell of width LinShiJXIMGWidth. It
              ' uses whatever value JXTxtLeft holds at that moment, and the PictureBox branch
              ' below sets that value as the loop goes on.
              ctrl.Location = New Point(JXTxtLeft + (CInt(ST25(1)) Mod LieShu) * (JXTxtJianLeft + LinShiJXIMGWidth) + (LinShiJXIMGWidth - ctrl.Width) / 2, ctrl.Top)
            End If
          End If
          ' JXTit labels move only in text mode when ST172 is 0. They use the same column formula
          ' as the JX labels.
          If WenOrImg = True AndAlso ST172 = 0 Then
            If ST25(0) = "JXTit" AndAlso ST25(1) < MeiPingXianShi Then
              JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
              If CInt(ST25(2)) = 0 Then
                If LBool = True Then
                  ctrl.Location = New Point(JXTxtLeft + (CInt(ST25(1)) Mod LieShu) * (JXTxtJianLeft + JXLinShiZongWidth), ctrl.Top)
                Else
                  ctrl.Location = New Point(JXTxtLeft + (CInt(ST25(1)) \ yk) * (JXTxtJianLeft + JXLinShiZongWidth), ctrl.Top)
                End If
                For i = 1 To UBound(zdArr)
                  CType(Panel1.Controls.Item(ST25(0) & "_" & ST25(1) & "_" & i), Label).Left = CType(Panel1.Controls.Item(ST25(0) & "_" & ST25(1) & "_" & i - 1), Label).Left + CType(Panel1.Controls.Item(ST25(0) & "_" & ST25(1) & "_" & i - 1), Label).Width + DuoLieJianJu
                Next i
              End If
            End If
          End If
        End If
        If WenOrImg = False Then
          If TypeOf ctrl Is PictureBox Then
            Dim pb As PictureBox = ctrl
            Dim ST25() As Object = Split(ctrl.Name, "_")
            If ST25(0) = "JXIMG" AndAlso ST25(1) < MeiPingXianShi Then
              ' In image mode, the grid width comes from each picture's own width instead of
              ' JXLinShiZongWidth.
              JXTxtLeft = (Me.Width - ((pb.Width + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
              pb.Location = New Point(JXTxtLeft + (CInt(ST25(1)) Mod LieShu) * (JXTxtJianLeft + pb.Width), pb.Top)
              If CInt(ST25(1)) = 0 Then
                LinShiJXTop = pb.Top
                LinShiJXLeft = JXTxtLeft
              End If
            End If
          End If
        End If
      Next
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Scrolling pauses while the pointer rests on LPaoMaDeng, because Timer2 is stopped here and
  ''' started again on MouseLeave.
  ''' </summary>
  Private Sub LPaoMaDeng_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LPaoMaDeng.MouseHover
    Timer2.Enabled = False
  End Sub

  Private Sub LPaoMaDeng_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LPaoMaDeng.MouseLeave
    Timer2.Enabled = True
  End Sub

  ''' <summary>
  ''' For PMD, hiding also stops Timer2. After the control is hidden, each known id writes its own
  ''' flag column.
  ''' </summary>
  Private Sub ToolStripMenuItemHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHide.Click
    Dim ST9() As Object = Split(IdStr, "_")
    If ST9(0) = "PMD" Then
      EditHide("q76")
      Panel2.Visible = False
      Timer2.Enabled = False
    Else
      Me.Controls.Item(IdStr).Visible = False
    End If
    If IdStr = "L20" Then
      EditHide("q146")
    End If
    If IdStr = "L25" Then
      EditHide("q147")
    End If
    If IdStr = "LZhuangTai" Then
      EditHide("q82")
    End If
    If IdStr = "PLogo" Then
      EditHide("q121")
    End If
    If IdStr = "PanelButton" Then
      EditHide("q57")
    End If
    If IdStr = "LJXName" Then
      EditJXHide("q12")
    End If
    If IdStr = "LJPName" Then
      EditJXHide("q24")
    End If
    If IdStr = "LJPImg" Then
      EditJXHide("q36")
    End If
  End Sub

  ''' <summary>
  ''' Opens a new connection for each call and sets column Qid to '1' on the qnbase row where q0 =
  ''' 1.
  ''' </summary>
  Sub EditHide(ByVal Qid As String)
    Dim DBS9 As New OleDbConnection
    DBS9.ConnectionString = DB_CnStr()
    DBS9.Open()
    Dim StrSql As New OleDbCommand
    Dim Qq9 As String = "update qnbase set [" & Qid & "]='1' where [q0]=1"
    StrSql = New OleDbCommand(Qq9, DBS9)
    StrSql.ExecuteNonQuery()
    DBS9.Close()
    DBS9 = Nothing
  End Sub

  ''' <summary>
  ''' Works like EditHide, but targets the jiangxiang row whose q0 equals YiChouWanJiang rather than
  ''' the YiChouWanJiangId array index.
  ''' </summary>
  Sub EditJXHide(ByVal Qid As String)
    Dim DBS9 As New OleDbConnection
    DBS9.ConnectionString = DB_CnStr()
    DBS9.Open()
    Dim StrSql As New OleDbCommand
    Dim Qq9 As String = "update jiangxiang set [" & Qid & "]='1' where [q0]=" & YiChouWanJiang & ""
    StrSql = New OleDbCommand(Qq9, DBS9)
    StrSql.ExecuteNonQuery()
    DBS9.Close()
    DBS9 = Nothing
  End Sub

  Private Sub ToolStripMenuItemAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAuto.Click
    Dim ST9() As Object = Split(IdStr, "_")
    If ST9(0) = "JX" Or ST9(0) = "JXIMG" Or ST9(0) = "JXTit" Then
      ' The column count is capped at the number of items per screen, and the cap is saved as q20.
      If CInt(LieShuArr(YiChouWanJiangId)) > CInt(MeiPingXianShiArr(YiChouWanJiangId)) Then
        LieShuArr(YiChouWanJiangId) = MeiPingXianShiArr(YiChouWanJiangId)
        LieShu = MeiPingXianShiArr(YiChouWanJiangId)
        EditJXAuto("q20", LieShu)
      End If
      ' A hidden AutoSize label in JXTxtFont holds MaxLenJiangStr plus two spaces, so its Width
      ' and Height give the size of the widest entry.
      Dim LinShiTextBox_1 As New Label
      LinShiTextBox_1.Name = "LinShiTextBox_1"
      LinShiTextBox_1.Font = JXTxtFont
      LinShiTextBox_1.Text = MaxLenJiangStr + Space(2)
      LinShiTextBox_1.AutoSize = True
      LinShiTextBox_1.Visible = False
      Panel1.Controls.Add(LinShiTextBox_1)
      ' An empty or DBNull gap falls back to 20, and an empty or DBNull image width falls back to
      ' 220.
      If IsDBNull(JiangXiangTxtJianLeftArr(YiChouWanJiangId)) Then
        JXTxtJianLeft = 20
      Else
        If JiangXiangTxtJianLeftArr(YiChouWanJiangId) = "" Then
          JXTxtJianLeft = 20
        Else
          JXTxtJianLeft = JiangXiangTxtJianLeftArr(YiChouWanJiangId)
        End If
      End If
      If IsDBNull(JiangXiangImgWidthArr(YiChouWanJiangId)) Then
        JiangXiangImgWidthArr(YiChouWanJiangId) = 220
      Else
        If JiangXiangImgWidthArr(YiChouWanJiangId) = "" Then
          JiangXiangImgWidthArr(YiChouWanJiangId) = 220
        End If
      End If
      JiangXiangTxtTopArr(YiChouWanJiangId) = "320"
      JXTxtTop = 320
      If WenOrImg Then
        ' For example, 4 columns with a label 250 wide and a gap of 30 need 1120. A Panel1 900
        ' wide then gets 900 \ 270 = 3 columns. The divisor uses 20 because the gap is reset to 20
        ' right after. The count never drops below 1.
        If LieShuArr(YiChouWanJiangId) * (LinShiTextBox_1.Width + JXTxtJianLeft) > Panel1.Width Then
          Dim sl As Integer = Panel1.Width \ (LinShiTextBox_1.Width + 20)
          If sl <= 0 Then sl = 1
          LieShuArr(YiChouWanJiangId) = sl.ToString
          LieShu = LieShuArr(YiChouWanJiangId)
          JiangXiangTxtJianLeftArr(YiChouWanJiangId) = "20"
          JXTxtJianLeft = 20
          EditJXAuto("q23", JXTxtJianLeft)
          EditJXAuto("q20", LieShu)
        End If
      Else
        If LieShuArr(YiChouWanJiangId) * (JiangXiangImgWidthArr(YiChouWanJiangId) + JXTxtJianLeft) > Panel1.Width Then
          ' When the images are too wide, each image width becomes Panel1.Width \ LieShu - 20. For
          ' example, 900 with 4 columns gives 205.
          JiangXiangImgWidthArr(YiChouWanJiangId) = ((Panel1.Width \ LieShuArr(YiChouWanJiangId)) - 20).ToString
          JiangXiangTxtJianLeftArr(YiChouWanJiangId) = "20"
          JXTxtJianLeft = 20
          EditJXAuto("q43", JiangXiangImgWidthArr(YiChouWanJiangId))
          EditJXAuto("q23", JXTxtJianLeft)
        End If
        Dim ZHS As Integer
        ' ZHS is the number of rows, rounded up, in the same way as yk in IsJXTopLeftCenter.
        If MeiPingXianShiArr(YiChouWanJiangId) / LieShu = MeiPingXianShiArr(YiChouWanJiangId) \ LieShu Then
          ZHS = MeiPingXianShiArr(YiChouWanJiangId) \ LieShu
        Else
          ZHS = MeiPingXianShiArr(YiChouWanJiangId) \ LieShu + 1
        End If
        ' The space available lies below the top of 320, with 85 kept free at the bottom. For
        ' example, a height of 700 leaves 295. With 3 rows that gives 98 per row, and a label 25
        ' high leaves an image height of 98-25-20 = 53.
        If (ZHS * (JiangXiangImgHeightArr(YiChouWanJiangId) + LinShiTextBox_1.Height + JXTxtJianTop) > Panel1.Height - 320 - 85) Then
          JiangXiangImgHeightArr(YiChouWanJiangId) = (((Panel1.Height - 320 - 85) \ ZHS) - LinShiTextBox_1.Height - 20).ToString
          JiangXiangTxtJianTopArr(YiChouWanJiangId) = "20"
          JXTxtJianTop = 20
          JiangXiangTxtTopArr(YiChouWanJiangId) = "320"
          JXTxtTop = 320
          EditJXAuto("q44", JiangXiangImgHeightArr(YiChouWanJiangId))
          EditJXAuto("q22", JXTxtJianTop)
        End If
      End If
      ' The items are built again with the new sizes before centering, which reads their widths.
      JXAddAuto()
      IsJXTopLeftCenter(Panel1.Controls)
      WeiZhiJiangTopLeft("q16", "q17", "320", "")
      JiangXiangTxtLeftArr(YiChouWanJiangId) = ""
    Else
      Me.Controls.Item(IdStr).Left = (Me.Width - Me.Controls.Item(IdStr).Width) / 2
    End If
  End Sub

  ''' <summary>
  ''' The value is sent as a positional OleDb parameter, and Nothing is sent as an empty string. The
  ''' column name and the row id are put into the SQL text.
  ''' </summary>
  Sub EditJXAuto(ByVal Qid As String, ByVal QVal As String)
    Dim DBS9 As New OleDbConnection
    DBS9.ConnectionString = DB_CnStr()
    DBS9.Open()
    Dim StrSql As New OleDbCommand
    Dim Qq9 As String = "update jiangxiang set [" & Qid & "]=? where [q0]=" & YiChouWanJiang & ""
    StrSql = New OleDbCommand(Qq9, DBS9)
    StrSql.Parameters.AddWithValue("?", If(QVal, ""))
    StrSql.ExecuteNonQuery()
    DBS9.Close()
    DBS9 = Nothing
  End Sub

End Class
