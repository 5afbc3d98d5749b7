' Rebuilds Panel1 with one screen of entries drawn at random from ChouJiangMingDanArr, shown
' either as text labels or as pictures with caption labels, depending on WenOrImg. JXAddFontAuto
' first measures every field with LabelJX to fill JXWidthArr, JXHeightArr and the combined item
' width JXLinShiZongWidth. Every later position comes from those values plus form-level spacing
' fields. Items go on a grid of LieShu columns, with iHang as the column index and xHang as the
' row index, filled row by row (LBool true, and always in picture mode) or column by column (LBool
' false). Every created control gets ContextMenuStrip1 and the JX_MouseDown/Move/Up handlers.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Public Sub JXAddFontAuto()
        Dim i As Integer
        Dim iLie As Integer
        ' iHang and xHang carry the grid cell across iterations of the item loop and are advanced
        ' only at the end of each item, never reset per item.
        Dim iHang As Integer = 0
        Dim xHang As Integer = 0
        ' The existing controls go through IsJXTextDispose before the collection is emptied, so
        ' each call rebuilds the panel from scratch.
        IsJXTextDispose(Me.Panel1.Controls)
        Me.Panel1.Controls.Clear()
        JXLinShiZongWidth = 0
        ' LabelJX serves as a measuring label: its size after taking JXTxtFont and JXMaxArr(i)
        ' fixes the width and height of field i, with ST174 and ST175 added on top.
        ' JXLinShiZongWidth sums each width plus DuoLieJianJu. Example: widths 100 and 80 with
        ' spacing 10 give 100+10+80+10 = 200.
        For i = 0 To UBound(zdArr) '计算多列的总长度
            ' Preserve grows both arrays one slot per pass, so they end with UBound(zdArr)+1
            ' entries, matching the field count used by every later loop.
            ReDim Preserve JXWidthArr(i)
            ReDim Preserve JXHeightArr(i)
            Me.LabelJX.Font = JXTxtFont
            Me.LabelJX.Text = JXMaxArr(i)
            JXWidthArr(i) = Me.LabelJX.Width + ST174
            JXHeightArr(i) = Me.LabelJX.Height + ST175
            JXLinShiZongWidth = JXLinShiZongWidth + JXWidthArr(i) + DuoLieJianJu
        Next
        ' This removes the spacing added after the last field, so the example total becomes 190,
        ' the true width of one item.
        JXLinShiZongWidth = JXLinShiZongWidth - DuoLieJianJu

        ' True builds text labels, one label per field per item. False builds a PictureBox plus
        ' caption label per item.
        If WenOrImg = True Then
            Dim xLie As Integer
            Dim xLieJiangHaoMa As Integer
            xLie = 0
            ' Sequence numbers count up to a base value: oldLxhInt when xhCZBool is set, otherwise
            ' xhInt. Starting MeiPingXianShi below it and adding 1 per item makes xhInt=20 with 5
            ' items show 16 to 20.
            If xhCZBool = True Then
                xLieJiangHaoMa = oldLxhInt - MeiPingXianShi
            Else
                xLieJiangHaoMa = xhInt - MeiPingXianShi
            End If
            ' LBool true fills row-major: iHang walks the columns and wraps into the next xHang
            ' row after LieShu items.
            If LBool = True Then
                For i = 0 To MeiPingXianShi - 1
                    If xhBool = True Then
                        xLieJiangHaoMa = xLieJiangHaoMa + 1
                    End If
                    ' Int(Rnd()*(UBound+1)) picks an index from 0 to UBound, possibly repeating
                    ' across items. The chosen record is split on its separator into one string
                    ' per field, and str1 must have at least UBound(zdArr)+1 parts.
                    Dim str1() As String = Split(ChouJiangMingDanArr(Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))), "÷≡√")
                    ' When ST172 is 0, header labels built from JXMaxTitArr are added. In this
                    ' mode that happens only while xHang is 0, so each item in the first row gets
                    ' its own header, placed one header height plus JXTxtJianTop above JXTxtTop.
                    If ST172 = 0 Then
                        xLie = 0
                        If xHang = 0 Then
                            For iLie = 0 To UBound(zdArr)
                                Dim JXlbN As System.Windows.Forms.Label
                                JXlbN = New System.Windows.Forms.Label
                                JXlbN.Name = "JXTit_" & i & "_" & iLie
                                JXlbN.ForeColor = ST173
                                JXlbN.Font = JXTxtFont
                                JXlbN.Text = JXMaxTitArr(iLie)
                                JXlbN.AutoSize = False
                                JXlbN.Width = JXWidthArr(iLie)
                                JXlbN.Height = JXHeightArr(iLie)
                                JXlbN.ContextMenuStrip = ContextMenuStrip1
                                ' A DBNull alignment setting and any unrecognised value both fall
                                ' back to MiddleLeft. Only the three listed values choose
                                ' MiddleLeft, MiddleRight or MiddleCenter.
                                If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleRight
                                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleCenter
                                Else
                                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                                End If

                                ' 999999999 is a sentinel and is replaced by the left offset that
                                ' centres LieShu items separated by JXTxtJianLeft. Example: Width
                                ' 1000, item 190, gap 20, 3 columns gives (1000 - (210*3 - 20))/2
                                ' = 195. After this assignment the sentinel is gone, so later
                                ' items and later calls reuse the stored value.
                                If JXTxtLeft = 999999999 Then '说明左边要自动居中
                                    JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                                End If
                                ' x = left + column*(gap + item width) + widths of earlier fields
                                ' + DuoLieJianJu per earlier field. With left 195, column 1, field
                                ' 1: 195 + 210 + 100 + 10 = 515.
                                JXlbN.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXLinShiZongWidth) + xLie + DuoLieJianJu * iLie, JXTxtTop - (JXTxtJianTop + JXHeightArr(iLie)))
                                xLie = xLie + JXWidthArr(iLie)
                                JXlbN.BackColor = Color.Transparent
                                ' Headers stay transparent unless ST169 is 0, which switches them
                                ' to the ST170 background. Their text colour comes from ST173
                                ' rather than JXTxtColor.
                                If ST169 = 0 Then
                                    JXlbN.BackColor = ST170
                                End If
                                ' All labels share the same three mouse handlers, so
                                ' JX_MouseDown/Move/Up must work out which control was hit from
                                ' their sender.
                                AddHandler JXlbN.MouseDown, AddressOf JX_MouseDown
                                AddHandler JXlbN.MouseMove, AddressOf JX_MouseMove
                                AddHandler JXlbN.MouseUp, AddressOf JX_MouseUp
                                Me.Panel1.Controls.Add(JXlbN)
                            Next
                        End If
                    End If

                    ' xLie restarts for each item, because it only accumulates field widths within
                    ' one item.
                    xLie = 0
                    For iLie = 0 To UBound(zdArr)
                        Dim JXlbN As System.Windows.Forms.Label
                        JXlbN = New System.Windows.Forms.Label
                        JXlbN.Name = "JX_" & i & "_" & iLie
                        JXlbN.ForeColor = JXTxtColor
                        JXlbN.Font = JXTxtFont
                        ' With xhBool set, field 0 shows the formatted sequence number framed by
                        ' xhQStr and xhHStr instead of str1(0). The remaining fields still come
                        ' from the drawn record.
                        If xhBool = True Then
                            If iLie = 0 Then
                                JXlbN.Text = xhQStr & ApplicationEvent.Bu0(xLieJiangHaoMa, xhFormat) & xhHStr
                            Else
                                JXlbN.Text = str1(iLie)
                            End If
                        Else
                            JXlbN.Text = str1(iLie)
                        End If
                        JXlbN.AutoSize = False
                        JXlbN.Width = JXWidthArr(iLie)
                        JXlbN.Height = JXHeightArr(iLie)
                        JXlbN.ContextMenuStrip = ContextMenuStrip1
                        If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                            JXlbN.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                            JXlbN.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                            JXlbN.TextAlign = ContentAlignment.MiddleRight
                        ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                            JXlbN.TextAlign = ContentAlignment.MiddleCenter
                        Else
                            JXlbN.TextAlign = ContentAlignment.MiddleLeft
                        End If

                        If JXTxtLeft = 999999999 Then '说明左边要自动居中
                            JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                        End If
                        ' The row pitch uses each field's own height, so fields of different
                        ' heights drift apart vertically on later rows.
                        JXlbN.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXLinShiZongWidth) + xLie + DuoLieJianJu * iLie, JXTxtTop + xHang * (JXTxtJianTop + JXHeightArr(iLie)))
                        xLie = xLie + JXWidthArr(iLie)
                        JXlbN.BackColor = Color.Transparent
                        ' Entry labels use the ST164/ST168 pair for their background, independent
                        ' of the header pair.
                        If ST164 = 0 Then
                            JXlbN.BackColor = ST168
                        End If
                        AddHandler JXlbN.MouseDown, AddressOf JX_MouseDown
                        AddHandler JXlbN.MouseMove, AddressOf JX_MouseMove
                        AddHandler JXlbN.MouseUp, AddressOf JX_MouseUp
                        Me.Panel1.Controls.Add(JXlbN)
                    Next
                    ' After the last column, iHang is set to -1 so the increment below lands it on
                    ' 0 as xHang moves to the next row.
                    If iHang = LieShu - 1 Then
                        iHang = -1
                        xHang = xHang + 1
                    End If
                    iHang = iHang + 1
                Next
            Else
                ' Column-major mode needs the row count first, because columns wrap after xHangShu
                ' items.
                Dim xHangShu As Integer

                ' This is a ceiling division. 6 items over 3 columns gives 6/3 = 6\3 = 2 rows,
                ' while 7 items gives 2.33 against 2, so 7\3+1 = 3 rows.
                If MeiPingXianShi / LieShu = (MeiPingXianShi \ LieShu) Then
                    xHangShu = MeiPingXianShi / LieShu
                Else
                    xHangShu = MeiPingXianShi \ LieShu + 1
                End If

                For i = 0 To MeiPingXianShi - 1
                    If xhBool = True Then
                        xLieJiangHaoMa = xLieJiangHaoMa + 1
                    End If
                    Dim str1() As String = Split(ChouJiangMingDanArr(Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))), "÷≡√")
                    If ST172 = 0 Then
                        xLie = 0
                        ' Here xHang returns to 0 at the top of every column, so each column gets
                        ' a header above its first item rather than only the first row.
                        If xHang = 0 Then
                            For iLie = 0 To UBound(zdArr)
                                Dim JXlbN As System.Windows.Forms.Label
                                JXlbN = New System.Windows.Forms.Label
                                JXlbN.Name = "JXTit_" & i & "_" & iLie
                                JXlbN.ForeColor = ST173
                                JXlbN.Font = JXTxtFont
                                JXlbN.Text = JXMaxTitArr(iLie)
                                JXlbN.AutoSize = False
                                JXlbN.Width = JXWidthArr(iLie)
                                JXlbN.Height = JXHeightArr(iLie)
                                JXlbN.ContextMenuStrip = ContextMenuStrip1
                                If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleRight
                                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                                    JXlbN.TextAlign = ContentAlignment.MiddleCenter
                                Else
                                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                                End If

                                If JXTxtLeft = 999999999 Then '说明左边要自动居中
                                    JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                                End If
                                ' Headers use the same x formula as the entries and sit one header
                                ' height plus JXTxtJianTop above JXTxtTop.
                                JXlbN.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXLinShiZongWidth) + xLie + DuoLieJianJu * iLie, JXTxtTop - (JXTxtJianTop + JXHeightArr(iLie)))
                                xLie = xLie + JXWidthArr(iLie)
                                JXlbN.BackColor = Color.Transparent
                                If ST169 = 0 Then
                                    JXlbN.BackColor = ST170
                                End If
                                AddHandler JXlbN.MouseDown, AddressOf JX_MouseDown
                                AddHandler JXlbN.MouseMove, AddressOf JX_MouseMove
                                AddHandler JXlbN.MouseUp, AddressOf JX_MouseUp
                                Me.Panel1.Controls.Add(JXlbN)
                            Next
                        End If
                    End If

                    xLie = 0
                    For iLie = 0 To UBound(zdArr)
                        Dim JXlbN As System.Windows.Forms.Label
                        JXlbN = New System.Windows.Forms.Label
                        JXlbN.Name = "JX_" & i & "_" & iLie
                        JXlbN.ForeColor = JXTxtColor
                        JXlbN.Font = JXTxtFont
                        If xhBool = True Then
                            If iLie = 0 Then
                                JXlbN.Text = xhQStr & ApplicationEvent.Bu0(xLieJiangHaoMa, xhFormat) & xhHStr
                            Else
                                JXlbN.Text = str1(iLie)
                            End If
                        Else
                            JXlbN.Text = str1(iLie)
                        End If
                        JXlbN.AutoSize = False
                        JXlbN.Width = JXWidthArr(iLie)
                        JXlbN.Height = JXHeightArr(iLie)
                        JXlbN.ContextMenuStrip = ContextMenuStrip1
                        If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                            JXlbN.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                            JXlbN.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                            JXlbN.TextAlign = ContentAlignment.MiddleRight
                        ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                            JXlbN.TextAlign = ContentAlignment.MiddleCenter
                        Else
                            JXlbN.TextAlign = ContentAlignment.MiddleLeft
                        End If

                        If JXTxtLeft = 999999999 Then '说明左边要自动居中
                            JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                        End If
                        JXlbN.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXLinShiZongWidth) + xLie + DuoLieJianJu * iLie, JXTxtTop + xHang * (JXTxtJianTop + JXHeightArr(iLie)))
                        xLie = xLie + JXWidthArr(iLie)
                        JXlbN.BackColor = Color.Transparent
                        If ST164 = 0 Then
                            JXlbN.BackColor = ST168
                        End If
                        AddHandler JXlbN.MouseDown, AddressOf JX_MouseDown
                        AddHandler JXlbN.MouseMove, AddressOf JX_MouseMove
                        AddHandler JXlbN.MouseUp, AddressOf JX_MouseUp
                        Me.Panel1.Controls.Add(JXlbN)
                    Next
                    ' This wrap mirrors the row-major case with the roles swapped. After xHangShu
                    ' items xHang restarts at 0 and iHang advances to the next column, so 7 items
                    ' in 3 rows fill columns of 3, 3 and 1.
                    If xHang = xHangShu - 1 Then
                        xHang = -1
                        iHang = iHang + 1
                    End If
                    xHang = xHang + 1
                Next

            End If

        Else
            Dim IMGLieJiangHaoMa As Integer
            Dim IMGWidth As Integer
            Dim IMGHeight As Integer
            ' A DBNull or empty setting falls back to 220 pixels. Any other value is converted
            ' implicitly, so a non-numeric string would raise an error here.
            If IsDBNull(JiangXiangImgWidthArr(YiChouWanJiangId)) = True Then
                IMGWidth = 220
            ElseIf JiangXiangImgWidthArr(YiChouWanJiangId) = "" Then
                IMGWidth = 220
            Else
                IMGWidth = JiangXiangImgWidthArr(YiChouWanJiangId)
            End If

            If IsDBNull(JiangXiangImgHeightArr(YiChouWanJiangId)) = True Then
                IMGHeight = 220
            ElseIf JiangXiangImgHeightArr(YiChouWanJiangId) = "" Then
                IMGHeight = 220
            Else
                IMGHeight = JiangXiangImgHeightArr(YiChouWanJiangId)
            End If

            ' Picture mode always fills row-major, using the same iHang/xHang wrap as the LBool
            ' text branch.
            For i = 0 To MeiPingXianShi - 1

                ' The drawn index is kept because it selects both the record text and the matching
                ' image path in ChouJiangMingDanIMGArr.
                IMGLieJiangHaoMa = Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))
                Dim str111() As String = Split(ChouJiangMingDanArr(IMGLieJiangHaoMa), "÷≡√")

                Dim JXlbN As System.Windows.Forms.Label
                JXlbN = New System.Windows.Forms.Label
                Dim JXPic As System.Windows.Forms.PictureBox
                JXPic = New System.Windows.Forms.PictureBox
                JXlbN.Name = "JX_" & i & "_" & 0
                JXPic.Name = "JXIMG_" & i & "_" & 0
                JXlbN.ForeColor = JXTxtColor
                JXlbN.Font = JXTxtFont
                Dim xLabHeight As Integer
                ' With xhBool set, field 0 is the sequence-number column, so the caption uses
                ' field 1 and that field's measured height. That case needs at least two fields.
                If xhBool = True Then
                    JXlbN.Text = str111(1)
                    xLabHeight = JXHeightArr(1)
                Else
                    JXlbN.Text = str111(0)
                    xLabHeight = JXHeightArr(0)
                End If

                JXlbN.AutoSize = False
                JXlbN.Width = IMGWidth
                JXlbN.Height = xLabHeight
                JXlbN.ContextMenuStrip = ContextMenuStrip1
                If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                    JXlbN.TextAlign = ContentAlignment.MiddleRight
                ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                    JXlbN.TextAlign = ContentAlignment.MiddleCenter
                Else
                    JXlbN.TextAlign = ContentAlignment.MiddleLeft
                End If

                JXPic.Width = IMGWidth
                JXPic.Height = IMGHeight
                Dim LSjxImg As System.Drawing.Image
                Dim LSjxBip As Bitmap
                Try
                    ' Copying into a new Bitmap and disposing the loaded Image releases the file
                    ' handle that Image.FromFile keeps open. The picture then owns only the
                    ' in-memory copy.
                    LSjxImg = System.Drawing.Image.FromFile(Application.StartupPath & ChouJiangMingDanIMGArr(IMGLieJiangHaoMa))
                    LSjxBip = New Bitmap(LSjxImg)
                    LSjxImg.Dispose()
                    JXPic.Image = LSjxBip
                Catch ex As Exception
                    Try
                        JXPic.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/error.png")
                    Catch ex2 As Exception
                    End Try
                End Try

                ' These form-level fields keep the size of the last picture built.
                LinShiJXIMGWidth = JXPic.Width
                LinShiJXIMGHeight = JXPic.Height
                ' Centering here uses the picture width in place of the text item width, in the
                ' same formula as the text branch.
                If JXTxtLeft = 999999999 Then '说明左边要自动居中
                    JXTxtLeft = (Me.Width - ((JXPic.Width + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                End If
                ' "0" shows the caption 10 pixels below its picture, and the row pitch includes
                ' the caption height. Any other value hides the label and leaves it out of the
                ' pitch, though the label is still added to the panel.
                If JiangXiangImgXianShiNameArr(YiChouWanJiangId) = "0" Then
                    JXPic.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXPic.Width), JXTxtTop + xHang * (JXTxtJianTop + JXPic.Height + xLabHeight))
                    JXlbN.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXPic.Width), JXTxtTop + xHang * (JXTxtJianTop + JXPic.Height + xLabHeight) + JXPic.Height + 10)
                Else
                    JXPic.Location = New System.Drawing.Point(JXTxtLeft + iHang * (JXTxtJianLeft + JXPic.Width), JXTxtTop + xHang * (JXTxtJianTop + JXPic.Height))
                    JXlbN.Visible = False
                End If
                JXlbN.BackColor = Color.Transparent
                JXPic.BackColor = Color.Transparent
                JXPic.ContextMenuStrip = ContextMenuStrip1
                ' A DBNull and any unrecognised fitting setting both give Zoom. The three listed
                ' values pick StretchImage, Normal or CenterImage.
                If IsDBNull(JiangXiangImgFangShiArr(YiChouWanJiangId)) = True Then
                    JXPic.SizeMode = PictureBoxSizeMode.Zoom
                ElseIf JiangXiangImgFangShiArr(YiChouWanJiangId) = "固定尺寸" Then
                    JXPic.SizeMode = PictureBoxSizeMode.StretchImage
                ElseIf JiangXiangImgFangShiArr(YiChouWanJiangId) = "原始图片裁切" Then
                    JXPic.SizeMode = PictureBoxSizeMode.Normal
                ElseIf JiangXiangImgFangShiArr(YiChouWanJiangId) = "原始图片居中裁切" Then
                    JXPic.SizeMode = PictureBoxSizeMode.CenterImage
                Else
                    JXPic.SizeMode = PictureBoxSizeMode.Zoom
                End If
                AddHandler JXPic.MouseDown, AddressOf JX_MouseDown
                AddHandler JXPic.MouseMove, AddressOf JX_MouseMove
                AddHandler JXPic.MouseUp, AddressOf JX_MouseUp
                ' The picture is added before its label.
                Me.Panel1.Controls.Add(JXPic)

                AddHandler JXlbN.MouseDown, AddressOf JX_MouseDown
                AddHandler JXlbN.MouseMove, AddressOf JX_MouseMove
                AddHandler JXlbN.MouseUp, AddressOf JX_MouseUp
                Me.Panel1.Controls.Add(JXlbN)
                ' This is the same row-major wrap as the text mode: after LieShu pictures the next
                ' one starts at column 0 of the next row.
                If iHang = LieShu - 1 Then
                    iHang = -1
                    xHang = xHang + 1
                End If
                iHang = iHang + 1
            Next
        End If

    End Sub
End Class
