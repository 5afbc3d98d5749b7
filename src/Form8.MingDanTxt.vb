' Builds the on-screen result list for one prize: it reads that prize's winners for the current
' draw round from the shuju table, splits each record's Q4 field into column values and adds one
' Label per value to Panel2, optionally with header labels of column titles. Column widths are
' measured once per call from sample texts, and records are laid out in one, two, three or JXLie
' side-by-side groups, filled either across each row first (when LBool is set) or down each group
' first. Each label is named "JX_row*column", and the row counter HangIdInt is not local, so it
' carries over between calls and later prizes continue on following rows. Every label gets the
' same y value, Panel2.Height, so within this method rows differ only by the row number in their
' names.
Partial Public Class Form8
    Inherits System.Windows.Forms.Form



    '滚动图片*****开始


    '滚动图片*****结束

    Public Sub MingDanTxt(ByVal JXId As String, ByVal JXCount As Integer)

        Dim MBiaoti As String
        Dim t As Integer
        ' O1 is the running x offset inside a group: the sum of the widths of the columns already
        ' placed for the current record or header.
        Dim O1 As Integer
        ' L holds the row number reserved for the header labels; it is taken only once, while
        ' LieId1 is still 0.
        Dim L As Integer

        ' HangId2 counts rows inside the current prize's block; 0 means the top row, where header
        ' labels are added.
        Dim HangId2 As Integer
        ' LieId1 counts header labels over the whole call and is never reset here, so header name
        ' suffixes keep rising across groups.
        Dim LieId1 As Integer
        ' LieId2 counts data labels in the current row and is reset whenever a new row starts.
        Dim LieId2 As Integer

        Dim JXCountI As Integer
        Dim JXShuJuArr()

        ' JXCountOK is used as the 0-based index of the group the next record goes into; it wraps
        ' to 0 when it reaches a multiple of the groups per row.
        Dim JXCountOK As Integer = 0 '已显示奖项数量

        ' JXLie is the number of groups per row when AnJiangXiangLieXianShiBool is set; CInt
        ' throws here if JXId is not numeric.
        Dim JXLie As Integer = LieShu(CInt(JXId))

        '读取抽奖结果
        Dim dbCn As New OleDb.OleDbConnection
        Dim dbCm As OleDb.OleDbCommand
        Dim dbRd As OleDb.OleDbDataReader
        Dim daImg As New OleDb.OleDbDataAdapter
        Dim dsImg As New DataSet

        ' The connection is opened before the Try, so if Open fails the Finally block does not
        ' run.
        dbCn.ConnectionString = DB_CnStr()
        dbCn.Open()
        Try

        ' OleDb binds the ? placeholders by position, not by name, so the parameters must be added
        ' in this order: round Q11 first, prize Q1 second. Rows with Q12 = '1' are left out, and
        ' q0 order fixes the order in which winners are placed.
        dbCm = New OleDb.OleDbCommand("select Q4,Q5 from shuju where Q11=? and Q1=? and Q12<>'1' order by q0 asc", dbCn)
        ' Appending an empty string turns the values into strings, so a Nothing round value is
        ' sent as an empty string.
        dbCm.Parameters.AddWithValue("@Q11", ChouJiangQiShu & "")
        dbCm.Parameters.AddWithValue("@Q1", JXId & "")
        dbRd = dbCm.ExecuteReader

        MBiaoti = ""

        JXCountI = 0


        HangId2 = 0
        LieId2 = 0
        LieId1 = 0
        ' JXLinShiZongWidth is not local; it is rebuilt from 0 on each call.
        JXLinShiZongWidth = 0

        ' ReDim Preserve grows the shared width and height arrays to one entry per zdArr column,
        ' keeping earlier values.
        For h = 0 To UBound(zdArr)
            ReDim Preserve JXWidthArr(h)
            ReDim Preserve JXHeightArr(h)
            LabelJX.Font = ImgFont
            LabelJX.Text = CStr(JXMaxArr(h))
            ' DoEvents lets pending window messages run before LabelJX's size is read, so the
            ' measured size reflects the sample text and font just set.
            Application.DoEvents()

            ' The measured size plus the ST174 and ST175 padding becomes the width and height of
            ' every label in this column, header or data.
            JXWidthArr(h) = LabelJX.Width + ST174
            JXHeightArr(h) = LabelJX.Height + ST175

            ' The total adds each column width plus one DuoLieJianJu gap after each column.
            JXLinShiZongWidth = JXLinShiZongWidth + JXWidthArr(h) + DuoLieJianJu


        Next

        ' Dropping the gap after the last column leaves the width of one group. Example: widths
        ' 100, 120, 80 with gap 10 add up to 330, minus 10 gives 320.
        JXLinShiZongWidth -= DuoLieJianJu

        O1 = 0

        ' Each record becomes one group of labels, one per zdArr column.
        While dbRd.Read

            If LBool Then

                ' Header labels are made only when ST172 parses to 0 and only while HangId2 is 0,
                ' so each group in the block's top row gets its own title labels.
                If CDbl(ST172) = 0 Then

                    O1 = 0
                    If HangId2 = 0 Then

                        For t = 0 To UBound(zdArr)
                            ' The first header label of the call reserves a row: L keeps the
                            ' current row number and HangIdInt moves on, so data starts on the
                            ' next row.
                            If LieId1 = 0 Then
                                L = HangIdInt
                                HangIdInt += 1
                            End If
                            LieId1 += 1

                            Dim x As New Label
                            '***************************************************
                            If HangIdInt_b_tit = HangIdInt Then
                                x.Name = "JX_" & L & "*" & LieId1 + 1
                            Else
                                x.Name = "JX_" & L & "*" & 0
                            End If
                            HangIdInt_b_tit = HangIdInt


                            x.ForeColor = ST173
                            x.Font = ImgFont

                            ' Titles use the same index as the measured widths, so each header
                            ' label matches its column's width.
                            x.Text = CStr(JXMaxTitArr(t))
                            x.AutoSize = False


                            x.Width = JXWidthArr(t)
                            x.Height = JXHeightArr(t)

                            ' Any alignment setting other than the three listed falls back to
                            ' centered.
                            If JXJuZhong = "居中对齐" Then
                                x.TextAlign = ContentAlignment.MiddleCenter
                            ElseIf JXJuZhong = "左对齐" Then
                                x.TextAlign = ContentAlignment.MiddleLeft
                            ElseIf JXJuZhong = "右对齐" Then
                                x.TextAlign = ContentAlignment.MiddleRight
                            Else
                                x.TextAlign = ContentAlignment.MiddleCenter
                            End If

                            If AnJiangXiangLieXianShiBool Then

                                ' Comparing / with \ is true only for an exact multiple: with
                                ' JXLie = 3, JXCountOK = 3 gives 1.0 and 1 and wraps to 0, while 4
                                ' gives 1.33 and 1 and is kept; 0 also passes.
                                If JXCountOK / JXLie = JXCountOK \ JXLie Then
                                    JXCountOK = 0
                                End If

                                ' The group's start x comes from the panel width minus the width
                                ' taken by JXLie groups, halved, then JXCountOK steps of group
                                ' width plus JXJianJuLeft, then O1 and t column gaps for the
                                ' column inside the group.
                                x.Location = New Point((Panel2.Width - JXLie * (JXLinShiZongWidth + JXJianJuLeft) - JXJianJuLeft) / 2 + JXCountOK * (JXLinShiZongWidth + JXJianJuLeft) + O1 + DuoLieJianJu * t, Panel2.Height)

                            Else


                                If JXCount = 1 Then

                                    ' A single group is centered: a 800-wide panel and a 500-wide
                                    ' group start it at 150.
                                    x.Location = New Point((Panel2.Width - JXLinShiZongWidth) / 2 + O1 + DuoLieJianJu * t, Panel2.Height)

                                ElseIf JXCount = 2 Then

                                    ' Two groups with a fixed gap of 50: panel 1000 and group 300
                                    ' give (1000 - 700 + 50) / 2 = 175, so group 0 starts at 175
                                    ' and group 1 at 525, leaving 175 on the right as well.
                                    x.Location = New Point((Panel2.Width - 2 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)

                                Else

                                    ' Three or more records use three groups per row, wrapping
                                    ' JXCountOK to 0 at each multiple of 3.
                                    If JXCountOK / 3 = JXCountOK \ 3 Then
                                        JXCountOK = 0
                                    End If
                                    x.Location = New Point((Panel2.Width - 3 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)
                                End If

                            End If

                            ' O1 advances by the column width only; the gap is added separately as
                            ' DuoLieJianJu * t. Example: widths 100 and 120 with gap 10 put column
                            ' 2 at 100 + 120 + 20 = 240 from the group's start.
                            O1 += JXWidthArr(t)

                            x.BackColor = System.Drawing.Color.Transparent
                            ' Header labels stay transparent unless ST169 parses to 0, in which
                            ' case they take the ST170 colour.
                            If CDbl(ST169) = 0 Then x.BackColor = ST170

                            Panel2.Controls.Add(x)

                        Next

                    End If

                End If

                ' Resetting the offset makes the data labels start again at the group's left edge.
                O1 = 0
                '************************************************************************************************

                '转化一下，变成String数组
                JXShuJuArr = Split(CStr(dbRd("Q4")), "÷≡√")

                For t = 0 To UBound(zdArr)
                    LieId2 += 1

                    Dim kvp As New Label

                    '***********************************************************************
                    If HangIdInt_b = HangIdInt Then
                        kvp.Name = "JX_" & HangIdInt & "*" & LieId2 + 1
                    Else
                        kvp.Name = "JX_" & HangIdInt & "*" & 0
                    End If
                    HangIdInt_b = HangIdInt

                    kvp.ForeColor = ImgColor
                    kvp.Font = ImgFont
                    kvp.AutoSize = False

                    kvp.Width = JXWidthArr(t)
                    kvp.Height = JXHeightArr(t)

                    Dim XHsj As String = ""

                    ' When YinCangHaoMaWei is on, one column is passed through LenC instead of
                    ' shown as is: column YinCangHaoMaWeiLie, or the one after it when xhBool is
                    ' set.
                    If YinCangHaoMaWei Then
                        If xhBool Then '*********************************************************************************
                            '******   第二列为【号】********************************
                            If t = YinCangHaoMaWeiLie + 1 Then

                                kvp.Text = LenC(CStr(JXShuJuArr(t)))

                            Else
                                kvp.Text = JXShuJuArr(t)
                            End If
                        Else
                            If t = YinCangHaoMaWeiLie Then

                                kvp.Text = LenC(CStr(JXShuJuArr(t)))

                            Else
                                kvp.Text = JXShuJuArr(t)
                            End If
                        End If
                    Else
                        kvp.Text = JXShuJuArr(t)
                    End If

                    ' Data labels get ContextMenuStrip1; header labels do not.
                    kvp.ContextMenuStrip = ContextMenuStrip1


                    If AnJiangXiangLieXianShiBool Then

                        If JXCountOK / JXLie = JXCountOK \ JXLie Then
                            JXCountOK = 0
                        End If

                        kvp.Location = New Point((Panel2.Width - JXLie * (JXLinShiZongWidth + JXJianJuLeft) - JXJianJuLeft) / 2 + JXCountOK * (JXLinShiZongWidth + JXJianJuLeft) + O1 + DuoLieJianJu * t, Panel2.Height)

                    Else


                        If JXCount = 1 Then

                            kvp.Location = New Point((Panel2.Width - JXLinShiZongWidth) / 2 + O1 + DuoLieJianJu * t, Panel2.Height)

                        ElseIf JXCount = 2 Then

                            kvp.Location = New Point((Panel2.Width - 2 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)

                        Else

                            If JXCountOK / 3 = JXCountOK \ 3 Then
                                JXCountOK = 0
                            End If
                            kvp.Location = New Point((Panel2.Width - 3 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)
                        End If

                    End If


                    If JXJuZhong = "居中对齐" Then
                        kvp.TextAlign = ContentAlignment.MiddleCenter
                    ElseIf JXJuZhong = "左对齐" Then
                        kvp.TextAlign = ContentAlignment.MiddleLeft
                    ElseIf JXJuZhong = "右对齐" Then
                        kvp.TextAlign = ContentAlignment.MiddleRight
                    Else
                        kvp.TextAlign = ContentAlignment.MiddleCenter
                    End If

                    kvp.BackColor = System.Drawing.Color.Transparent
                    ' Data labels take ST168 as background only when ST164 parses to 0.
                    If CDbl(ST164) = 0 Then kvp.BackColor = ST168
                    Panel2.Controls.Add(kvp)

                    O1 += JXWidthArr(t)

                    '****************************************************************************
                Next

                If AnJiangXiangLieXianShiBool Then

                    ' In JXLie mode the row ends after the record in the last group, JXCountOK =
                    ' JXLie - 1.
                    If JXCountOK = JXLie - 1 Then
                        HangIdInt += 1
                        HangId2 += 1
                        LieId2 = 0
                    End If


                    JXCountOK += 1

                    JXCountI += 1


                    ' When JXCount is not a multiple of JXLie the last row is partly filled, so
                    ' the row also advances after the last record. Example: JXCount 7, JXLie 3:
                    ' rows end after records 3 and 6 by the group check, and after record 7 here.
                    If JXCount / JXLie = JXCount \ JXLie Then


                    Else
                        If JXCountI = JXCount Then
                            HangIdInt += 1
                            HangId2 += 1
                            LieId2 = 0
                        End If
                    End If


                Else
                    ' Without JXLie: one record per row when JXCount is 1, the row ends after the
                    ' second group when JXCount is 2, and after the third group otherwise, with
                    ' the same partial-last-row rule.
                    If JXCount = 1 Then
                        HangIdInt += 1
                        HangId2 += 1
                        LieId2 = 0

                        JXCountOK += 1
                        JXCountI += 1

                    ElseIf JXCount = 2 Then

                        If JXCountOK = 1 Then
                            HangIdInt += 1
                            HangId2 += 1
                            LieId2 = 0
                        End If

                        JXCountOK += 1


                        JXCountI += 1

                    Else

                        If JXCountOK = 2 Then
                            HangIdInt += 1
                            HangId2 += 1
                            LieId2 = 0
                        End If


                        JXCountOK += 1


                        JXCountI += 1

                        If JXCount / 3 = JXCount \ 3 Then

                        Else
                            If JXCountI = JXCount Then
                                HangIdInt += 1
                                HangId2 += 1
                                LieId2 = 0
                            End If
                        End If

                    End If
                End If

            Else

                ' YHangEnd is the number of rows each group column takes, JXCount divided by the
                ' groups per row and rounded up. Example: 7 records in 3 groups gives 2.33, not
                ' equal to 2, so 3 rows; one or two records without JXLie take 1 row.
                Dim YHangEnd As Integer
                If AnJiangXiangLieXianShiBool Then

                    If JXCount / JXLie = JXCount \ JXLie Then
                        YHangEnd = CInt(JXCount / JXLie)
                    Else
                        YHangEnd = JXCount \ JXLie + 1
                    End If


                Else
                    If JXCount = 1 Then
                        YHangEnd = 1
                    ElseIf JXCount = 2 Then
                        YHangEnd = 1
                    Else
                        If JXCount / 3 = JXCount \ 3 Then
                            YHangEnd = CInt(JXCount / 3)
                        Else
                            YHangEnd = JXCount \ 3 + 1
                        End If
                    End If
                End If


                If CDbl(ST172) = 0 Then

                    O1 = 0
                    ' Here HangId2 = 0 is the top row of each group column, so each group gets its
                    ' header labels there.
                    If HangId2 = 0 Then

                        For t = 0 To UBound(zdArr)
                            If LieId1 = 0 Then
                                L = HangIdInt
                                HangIdInt += 1
                            End If
                            LieId1 += 1

                            Dim x As New Label
                            '***************************************************


                            If HangIdInt_b_tit = HangIdInt Then
                                x.Name = "JX_" & L & "*" & LieId1 + 1
                            Else
                                x.Name = "JX_" & L & "*" & 0
                            End If
                            HangIdInt_b_tit = HangIdInt

                            x.ForeColor = ST173
                            x.Font = ImgFont

                            x.Text = CStr(JXMaxTitArr(t))
                            x.AutoSize = False


                            x.Width = JXWidthArr(t)
                            x.Height = JXHeightArr(t)

                            If JXJuZhong = "居中对齐" Then
                                x.TextAlign = ContentAlignment.MiddleCenter
                            ElseIf JXJuZhong = "左对齐" Then
                                x.TextAlign = ContentAlignment.MiddleLeft
                            ElseIf JXJuZhong = "右对齐" Then
                                x.TextAlign = ContentAlignment.MiddleRight
                            Else
                                x.TextAlign = ContentAlignment.MiddleCenter
                            End If

                            If AnJiangXiangLieXianShiBool Then

                                If JXCountOK / JXLie = JXCountOK \ JXLie Then
                                    JXCountOK = 0
                                End If

                                x.Location = New Point((Panel2.Width - JXLie * (JXLinShiZongWidth + JXJianJuLeft) - JXJianJuLeft) / 2 + JXCountOK * (JXLinShiZongWidth + JXJianJuLeft) + O1 + DuoLieJianJu * t, Panel2.Height)

                            Else


                                If JXCount = 1 Then

                                    x.Location = New Point((Panel2.Width - JXLinShiZongWidth) / 2 + O1 + DuoLieJianJu * t, Panel2.Height)

                                ElseIf JXCount = 2 Then

                                    x.Location = New Point((Panel2.Width - 2 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)

                                Else

                                    If JXCountOK / 3 = JXCountOK \ 3 Then
                                        JXCountOK = 0
                                    End If
                                    x.Location = New Point((Panel2.Width - 3 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)
                                End If

                            End If

                            O1 += JXWidthArr(t)

                            x.BackColor = System.Drawing.Color.Transparent
                            If CDbl(ST169) = 0 Then x.BackColor = ST170

                            Panel2.Controls.Add(x)

                        Next

                    End If

                End If

                O1 = 0
                '************************************************************************************************

                '转化一下，变成String数组
                JXShuJuArr = Split(CStr(dbRd("Q4")), "÷≡√")
                ' LieId2 restarts for every record, since each record sits alone on its row within
                ' its group.
                LieId2 = 0

                For t = 0 To UBound(zdArr)

                    LieId2 += 1
                    Dim kvp As New Label


                    '*******************************************************************************
                    If LieId2 + (JXCountOK * (UBound(zdArr) + 1)) = 1 Then
                        kvp.Name = "JX_" & HangIdInt & "*" & 0
                    Else
                        kvp.Name = "JX_" & HangIdInt & "*" & LieId2 + 1 + (JXCountOK * (UBound(zdArr) + 1))
                    End If

                    HangIdInt_b = HangIdInt
                    kvp.ForeColor = ImgColor
                    kvp.Font = ImgFont
                    kvp.AutoSize = False

                    kvp.Width = JXWidthArr(t)
                    kvp.Height = JXHeightArr(t)

                    Dim XHsj As String = ""

                    If YinCangHaoMaWei Then
                        If xhBool Then '*********************************************************************************
                            '******   第二列为【号】********************************
                            If t = YinCangHaoMaWeiLie + 1 Then

                                kvp.Text = LenC(CStr(JXShuJuArr(t)))

                            Else
                                kvp.Text = JXShuJuArr(t)
                            End If
                        Else
                            If t = YinCangHaoMaWeiLie Then

                                kvp.Text = LenC(CStr(JXShuJuArr(t)))

                            Else
                                kvp.Text = JXShuJuArr(t)
                            End If
                        End If
                    Else
                        kvp.Text = JXShuJuArr(t)
                    End If

                    kvp.ContextMenuStrip = ContextMenuStrip1

                    If AnJiangXiangLieXianShiBool Then

                        If JXCountOK / JXLie = JXCountOK \ JXLie Then
                            JXCountOK = 0
                        End If

                        kvp.Location = New Point((Panel2.Width - JXLie * (JXLinShiZongWidth + JXJianJuLeft) - JXJianJuLeft) / 2 + JXCountOK * (JXLinShiZongWidth + JXJianJuLeft) + O1 + DuoLieJianJu * t, Panel2.Height)

                    Else


                        If JXCount = 1 Then

                            kvp.Location = New Point((Panel2.Width - JXLinShiZongWidth) / 2 + O1 + DuoLieJianJu * t, Panel2.Height)

                        ElseIf JXCount = 2 Then

                            kvp.Location = New Point((Panel2.Width - 2 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)

                        Else

                            If JXCountOK / 3 = JXCountOK \ 3 Then
                                JXCountOK = 0
                            End If
                            kvp.Location = New Point((Panel2.Width - 3 * (JXLinShiZongWidth + 50) + 50) / 2 + JXCountOK * (JXLinShiZongWidth + 50) + O1 + DuoLieJianJu * t, Panel2.Height)
                        End If

                    End If


                    If JXJuZhong = "居中对齐" Then
                        kvp.TextAlign = ContentAlignment.MiddleCenter
                    ElseIf JXJuZhong = "左对齐" Then
                        kvp.TextAlign = ContentAlignment.MiddleLeft
                    ElseIf JXJuZhong = "右对齐" Then
                        kvp.TextAlign = ContentAlignment.MiddleRight
                    Else
                        kvp.TextAlign = ContentAlignment.MiddleCenter
                    End If

                    kvp.BackColor = System.Drawing.Color.Transparent
                    If CDbl(ST164) = 0 Then kvp.BackColor = ST168
                    Panel2.Controls.Add(kvp)

                    O1 += JXWidthArr(t)

                Next


                If AnJiangXiangLieXianShiBool Then

                    ' At the bottom row of a group, move to the next group, keep the bottom row in
                    ' HangIdInt_c and step HangIdInt back by YHangEnd; the increments below then
                    ' land on the group's top row with HangId2 = 0. Example: YHangEnd 3 over rows
                    ' 5 to 7 gives HangIdInt_c = 7 and HangIdInt = 7 - 3 + 1 = 5.
                    If HangId2 = YHangEnd - 1 Then

                        JXCountOK += 1
                        HangId2 = -1

                        HangIdInt_c = HangIdInt
                        HangIdInt -= YHangEnd
                    End If

                    HangIdInt += 1
                    HangId2 += 1
                    JXCountI += 1
                    ' In both branches, after the last record HangIdInt is set one past
                    ' HangIdInt_c, the bottom row of a filled group, so the next prize starts
                    ' below this block.
                    If JXCount / JXLie = JXCount \ JXLie Then
                        If JXCountI = JXCount Then
                            HangIdInt = HangIdInt_c
                            HangIdInt += 1
                            HangId2 = 0
                            LieId2 = 0
                        End If
                    Else
                        If JXCountI = JXCount Then
                            HangIdInt = HangIdInt_c
                            HangIdInt += 1
                            HangId2 = 0
                            LieId2 = 0
                        End If
                    End If
                Else
                    ' A single record takes one row and moves straight to the next.
                    If JXCount = 1 Then
                        HangIdInt += 1
                        HangId2 = 0
                        LieId2 = 0
                        JXCountOK += 1
                        JXCountI += 1

                    Else
                        ' With JXCount 2, YHangEnd is 1, so each record ends its group and the two
                        ' records sit side by side on one row.
                        If HangId2 = YHangEnd - 1 Then

                            JXCountOK += 1
                            HangId2 = -1

                            HangIdInt_c = HangIdInt
                            HangIdInt -= YHangEnd
                        End If

                        HangIdInt += 1
                        HangId2 += 1
                        JXCountI += 1
                        If JXCount / JXLie = JXCount \ JXLie Then
                            If JXCountI = JXCount Then
                                HangIdInt = HangIdInt_c
                                HangIdInt += 1
                                HangId2 = 0
                                LieId2 = 0
                            End If
                        Else
                            If JXCountI = JXCount Then
                                HangIdInt = HangIdInt_c
                                HangIdInt += 1
                                HangId2 = 0
                                LieId2 = 0
                            End If
                        End If
                    End If
                End If
            End If

        End While

        Finally
            ' dbRd is still Nothing if the query failed before ExecuteReader returned, hence the
            ' check; the connection is closed either way.
            If dbRd IsNot Nothing Then dbRd.Close()
            dbCn.Close()
        End Try
        dbCn = Nothing

    End Sub


End Class
