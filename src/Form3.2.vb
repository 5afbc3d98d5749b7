' Builds the name pools for a prize draw from the mingdan table over OleDb and shuffles them, and
' also handles form closing, the guarded draw trigger, clearing of markers and a byte-list text
' encoding. Each Show method reads mingdan rows into delimited strings. It then splits them into
' parallel arrays of row text, Q0 id and Q2 image, which share indexes so one position describes
' one person. ChuJiangFangShi limits entries to q5=0 when True and allows q5 0 or 1 when False.
' EA9CZPD75 switches the queries between the first 30 rows by q0 and TopInt rows in random order.
' ShowMingDanShengYuNeiDing resets GunDongShuJuArr and ShowMingDanShengYu only appends to it, so
' the former must run first.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prize ids, indexed by DangQianJiangXiang; an id appears as "~id~" markers inside Q3/Q4 and
    ''' is matched against shuju.Q1.
    ''' </summary>
    Dim JiangXiangIdArr As Object()
    ''' <summary>
    ''' Remaining normal draw pool as joined row text, parallel by index with the Id (Q0) and IMG
    ''' (Q2) arrays below; shuffled after loading and set to Nothing when no row qualifies.
    ''' </summary>
    Dim ChouJiangMingDanShengYuArr As Object()
    Dim ChouJiangMingDanShengYuArrId As Object()
    ''' <summary>
    ''' Rows shown while the draw scrolls, each a field string, always ending in one empty slot that
    ''' the next accepted row fills; GunDongShuJuIMGArr holds the matching Q2 value at the same
    ''' index.
    ''' </summary>
    Dim GunDongShuJuArr As Object() '滚动数据
    Dim GunDongShuJuIMGArr As Object() '滚动数据
    Dim ChouJiangMingDanShengYuIMGArr As Object()

    ''' <summary>
    ''' Column names read from every row; their order fixes the order of fields inside each
    ''' "÷≡√"-separated row string.
    ''' </summary>
    Dim zdArr As Object()

    ''' <summary>
    ''' Loads the normal pool from all eligible rows, including those with Q3 markers, and rebuilds
    ''' the scrolling list from scratch; the Q4 exclusion markers are not checked here.
    ''' </summary>
    Public Sub ShowMingDanShengYuBuNeiDing(ByVal TopInt As Integer)
        ZhengChangChouShengYuInt = 0
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim tempSqlInt As Integer
        Dim Cn As System.Data.OleDb.OleDbConnection
        Dim SqlRead As System.Data.OleDb.OleDbDataReader
        Dim tempStr1 As String = ""
        Dim tempStr2 As String = ""
        Dim tempStr3 As String = ""
        Cn = New System.Data.OleDb.OleDbConnection
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()

        ' When EA9CZPD75 is False both branches run the same query and the row filter inside the
        ' loop decides eligibility; when True, TopInt rows are picked in random order and the SQL
        ' already restricts q5.
        If EA9CZPD75 = False Then
            If ChuJiangFangShi = True Then '全抽 '没有定好人数
                Cmd = New System.Data.OleDb.OleDbCommand("select top 30 * from mingdan where q5=0 or q5=1 or q5=2 order by q0 asc", Cn)
            Else
                Cmd = New System.Data.OleDb.OleDbCommand("select top 30 * from mingdan where q5=0 or q5=1 or q5=2 order by q0 asc", Cn)
            End If
        Else
            If ChuJiangFangShi = True Then '全抽
                Cmd = New System.Data.OleDb.OleDbCommand("select top " & TopInt & " * from mingdan where q5=0 order by rnd([q0])", Cn)
            Else
                Cmd = New System.Data.OleDb.OleDbCommand("select top " & TopInt & " * from mingdan where q5=0 or q5=1 order by rnd([q0])", Cn)
            End If
        End If


        SqlRead = Cmd.ExecuteReader
        tempSqlInt = 0
        ' This resets the array to one empty slot. Each accepted row fills the last slot and then grows the array
        ' by one, so the array always ends with one empty slot.
        ReDim GunDongShuJuArr(0)
        ReDim GunDongShuJuIMGArr(0)
        ' The q5 filter is repeated per row because the top-30 query also returns q5=2 rows, which
        ' are read but skipped.
        Do While SqlRead.Read
            If ChuJiangFangShi = True Then
                If SqlRead.Item("Q5").ToString = "0" Then
                    For i As Integer = 0 To UBound(zdArr)
                        ' Every field, including the last, is followed by "÷≡√", so a row with
                        ' fields a and b becomes "a÷≡√b÷≡√".
                        GunDongShuJuArr(UBound(GunDongShuJuArr)) = GunDongShuJuArr(UBound(GunDongShuJuArr)) & SqlRead.Item(zdArr(i)).ToString & "÷≡√"


                    Next
                    GunDongShuJuIMGArr(UBound(GunDongShuJuIMGArr)) = SqlRead.Item("Q2").ToString

                    For i As Integer = 0 To UBound(zdArr)
                        ' 'mingdan=>q0,q1,q2,q3,q4'
                        tempStr1 = tempStr1 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    tempStr1 = tempStr1 & "≌∴∑"
                    tempStr2 = tempStr2 & SqlRead.Item("Q0").ToString & "≌∴∑"
                    tempStr3 = tempStr3 & SqlRead.Item("Q2").ToString & "≌∴∑"
                    ZhengChangChouShengYuInt = ZhengChangChouShengYuInt + 1
                    ' Growing to the old Length adds one slot: after the first row Length is 1,
                    ' ReDim Preserve (1) gives two slots with slot 1 empty for the next row.
                    ReDim Preserve GunDongShuJuArr(GunDongShuJuArr.Length)
                    ReDim Preserve GunDongShuJuIMGArr(GunDongShuJuIMGArr.Length)
                End If
            Else
                If SqlRead.Item("Q5").ToString = "0" Or SqlRead.Item("Q5").ToString = "1" Then
                    For i As Integer = 0 To UBound(zdArr)
                        GunDongShuJuArr(UBound(GunDongShuJuArr)) = GunDongShuJuArr(UBound(GunDongShuJuArr)) & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    GunDongShuJuIMGArr(UBound(GunDongShuJuIMGArr)) = SqlRead.Item("Q2").ToString

                    For i As Integer = 0 To UBound(zdArr)
                        ' 'mingdan=>q0,q1,q2,q3,q4'
                        tempStr1 = tempStr1 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    tempStr1 = tempStr1 & "≌∴∑"
                    tempStr2 = tempStr2 & SqlRead.Item("Q0").ToString & "≌∴∑"
                    tempStr3 = tempStr3 & SqlRead.Item("Q2").ToString & "≌∴∑"
                    ZhengChangChouShengYuInt = ZhengChangChouShengYuInt + 1
                    ReDim Preserve GunDongShuJuArr(GunDongShuJuArr.Length)
                    ReDim Preserve GunDongShuJuIMGArr(GunDongShuJuIMGArr.Length)
                End If
            End If


        Loop
        SqlRead.Close()
        Cn.Close()
        Cn = Nothing
        ' Each row ends with the 3-character "≌∴∑", so removing the last 3 characters lets Split
        ' return exactly one element per row: "x≌∴∑y≌∴∑" becomes "x≌∴∑y" and then {"x","y"}.
        If tempStr1 <> "" Then
            tempStr1 = Microsoft.VisualBasic.Left(tempStr1, Len(tempStr1) - 3)
            tempStr2 = Microsoft.VisualBasic.Left(tempStr2, Len(tempStr2) - 3)
            tempStr3 = Microsoft.VisualBasic.Left(tempStr3, Len(tempStr3) - 3)
            ChouJiangMingDanShengYuArr = Split(tempStr1, "≌∴∑")
            ChouJiangMingDanShengYuArrId = Split(tempStr2, "≌∴∑")
            ChouJiangMingDanShengYuIMGArr = Split(tempStr3, "≌∴∑")
            tempSqlInt = UBound(ChouJiangMingDanShengYuArr)
            Randomize()
            Dim RndIndex As Integer
            Dim tempShuJu As String
            Dim tempId As String
            Dim tempIMG As String
            ' Fisher–Yates shuffle applied to three arrays at once so row text, id and image stay
            ' aligned. With 3 rows, the first pass picks RndIndex in 0..2 and swaps it into slot
            ' 2, the next picks 0..1 for slot 1, and slot 0 swaps with itself.
            For tempSqlInt = UBound(ChouJiangMingDanShengYuArr) To 0 Step -1
                RndIndex = CInt(Int(Rnd() * (tempSqlInt + 1)))
                tempShuJu = ChouJiangMingDanShengYuArr(tempSqlInt)
                tempId = ChouJiangMingDanShengYuArrId(tempSqlInt)
                tempIMG = ChouJiangMingDanShengYuIMGArr(tempSqlInt)
                ChouJiangMingDanShengYuArr(tempSqlInt) = ChouJiangMingDanShengYuArr(RndIndex)
                ChouJiangMingDanShengYuArrId(tempSqlInt) = ChouJiangMingDanShengYuArrId(RndIndex)
                ChouJiangMingDanShengYuIMGArr(tempSqlInt) = ChouJiangMingDanShengYuIMGArr(RndIndex)
                ChouJiangMingDanShengYuArr(RndIndex) = tempShuJu
                ChouJiangMingDanShengYuArrId(RndIndex) = tempId
                ChouJiangMingDanShengYuIMGArr(RndIndex) = tempIMG
            Next

            '打乱数组
        Else
            ' Callers must handle Nothing here, not an empty array, when no row qualified.
            ChouJiangMingDanShengYuArr = Nothing
            ChouJiangMingDanShengYuArrId = Nothing
            ChouJiangMingDanShengYuIMGArr = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same as ShowMingDanShengYuBuNeiDing but only for rows with empty q3 and without resetting
    ''' GunDongShuJuArr. It appends to the arrays left by ShowMingDanShengYuNeiDing, which must have
    ''' created them. DangQianJiangXiang must be a valid index into JiangXiangIdArr, because it is
    ''' used with no range check.
    ''' </summary>
    Public Sub ShowMingDanShengYu(ByVal TopInt As Integer)
        ZhengChangChouShengYuInt = 0
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim tempSqlInt As Integer
        Dim Cn As System.Data.OleDb.OleDbConnection
        Dim SqlRead As System.Data.OleDb.OleDbDataReader
        Dim tempStr1 As String = ""
        Dim tempStr2 As String = ""
        Dim tempStr3 As String = ""
        Cn = New System.Data.OleDb.OleDbConnection
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()

        If EA9CZPD75 = False Then
            If ChuJiangFangShi = True Then '全抽 '没有定好人数
                Cmd = New System.Data.OleDb.OleDbCommand("select top 30 * from mingdan where q3='' and q5=0 or q5=1 or q5=2 order by q0 asc", Cn)
            Else
                Cmd = New System.Data.OleDb.OleDbCommand("select top 30 * from mingdan where q3='' and q5=0 or q5=1 or q5=2 order by q0 asc", Cn)
            End If
        Else
            If ChuJiangFangShi = True Then '全抽
                Cmd = New System.Data.OleDb.OleDbCommand("select top " & TopInt & " * from mingdan where q3='' and q5=0 order by rnd([q0])", Cn)
            Else
                Cmd = New System.Data.OleDb.OleDbCommand("select top " & TopInt & " * from mingdan where q3='' and (q5=0 or q5=1) order by rnd([q0])", Cn)
            End If
        End If


        SqlRead = Cmd.ExecuteReader
        tempSqlInt = 0
        Do While SqlRead.Read
            If ChuJiangFangShi = True Then
                If SqlRead.Item("Q5").ToString = "0" Then
                    For i As Integer = 0 To UBound(zdArr)
                        GunDongShuJuArr(UBound(GunDongShuJuArr)) = GunDongShuJuArr(UBound(GunDongShuJuArr)) & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    GunDongShuJuIMGArr(UBound(GunDongShuJuIMGArr)) = SqlRead.Item("Q2").ToString


                    ' A Q4 holding "~0~" or "~<current prize id>~" keeps the row out of the draw
                    ' pool, though it is still added to the scrolling display above.
                    If Not InStr(SqlRead.Item("Q4").ToString, "~0~") = 0 Or Not InStr(SqlRead.Item("Q4").ToString, "~" & JiangXiangIdArr(DangQianJiangXiang) & "~") = 0 Then
                        '如果包含了抽奖标记，或者包含了当前这个奖项的标记，就只抽取一次即：保证一个人不得两次中奖，
                    Else
                        For i As Integer = 0 To UBound(zdArr)
                            ' 'mingdan=>q0,q1,q2,q3,q4'
                            tempStr1 = tempStr1 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                        Next
                        tempStr1 = tempStr1 & "≌∴∑"
                        tempStr2 = tempStr2 & SqlRead.Item("Q0").ToString & "≌∴∑"
                        tempStr3 = tempStr3 & SqlRead.Item("Q2").ToString & "≌∴∑"
                        ZhengChangChouShengYuInt = ZhengChangChouShengYuInt + 1
                    End If

                    ' The display grows for every q5-eligible row, whether or not it entered the
                    ' pool, so ZhengChangChouShengYuInt can be smaller than the number of display
                    ' rows.
                    ReDim Preserve GunDongShuJuArr(GunDongShuJuArr.Length)
                    ReDim Preserve GunDongShuJuIMGArr(GunDongShuJuIMGArr.Length)
                End If
            Else
                If SqlRead.Item("Q5").ToString = "0" Or SqlRead.Item("Q5").ToString = "1" Then
                    For i As Integer = 0 To UBound(zdArr)
                        GunDongShuJuArr(UBound(GunDongShuJuArr)) = GunDongShuJuArr(UBound(GunDongShuJuArr)) & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    GunDongShuJuIMGArr(UBound(GunDongShuJuIMGArr)) = SqlRead.Item("Q2").ToString

                    If Not InStr(SqlRead.Item("Q4").ToString, "~0~") = 0 Or Not InStr(SqlRead.Item("Q4").ToString, "~" & JiangXiangIdArr(DangQianJiangXiang) & "~") = 0 Then
                    Else
                        For i As Integer = 0 To UBound(zdArr)
                            ' 'mingdan=>q0,q1,q2,q3,q4'
                            tempStr1 = tempStr1 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                        Next
                        tempStr1 = tempStr1 & "≌∴∑"
                        tempStr2 = tempStr2 & SqlRead.Item("Q0").ToString & "≌∴∑"
                        tempStr3 = tempStr3 & SqlRead.Item("Q2").ToString & "≌∴∑"
                        ZhengChangChouShengYuInt = ZhengChangChouShengYuInt + 1

                    End If
                    ReDim Preserve GunDongShuJuArr(GunDongShuJuArr.Length)
                    ReDim Preserve GunDongShuJuIMGArr(GunDongShuJuIMGArr.Length)
                End If
            End If


        Loop
        SqlRead.Close()
        Cn.Close()
        Cn = Nothing
        If tempStr1 <> "" Then
            tempStr1 = Microsoft.VisualBasic.Left(tempStr1, Len(tempStr1) - 3)
            tempStr2 = Microsoft.VisualBasic.Left(tempStr2, Len(tempStr2) - 3)
            tempStr3 = Microsoft.VisualBasic.Left(tempStr3, Len(tempStr3) - 3)
            ChouJiangMingDanShengYuArr = Split(tempStr1, "≌∴∑")
            ChouJiangMingDanShengYuArrId = Split(tempStr2, "≌∴∑")
            ChouJiangMingDanShengYuIMGArr = Split(tempStr3, "≌∴∑")
            tempSqlInt = UBound(ChouJiangMingDanShengYuArr)
            Randomize()
            Dim RndIndex As Integer
            Dim tempShuJu As String
            Dim tempId As String
            Dim tempIMG As String
            For tempSqlInt = UBound(ChouJiangMingDanShengYuArr) To 0 Step -1
                RndIndex = CInt(Int(Rnd() * (tempSqlInt + 1)))
                tempShuJu = ChouJiangMingDanShengYuArr(tempSqlInt)
                tempId = ChouJiangMingDanShengYuArrId(tempSqlInt)
                tempIMG = ChouJiangMingDanShengYuIMGArr(tempSqlInt)
                ChouJiangMingDanShengYuArr(tempSqlInt) = ChouJiangMingDanShengYuArr(RndIndex)
                ChouJiangMingDanShengYuArrId(tempSqlInt) = ChouJiangMingDanShengYuArrId(RndIndex)
                ChouJiangMingDanShengYuIMGArr(tempSqlInt) = ChouJiangMingDanShengYuIMGArr(RndIndex)
                ChouJiangMingDanShengYuArr(RndIndex) = tempShuJu
                ChouJiangMingDanShengYuArrId(RndIndex) = tempId
                ChouJiangMingDanShengYuIMGArr(RndIndex) = tempIMG
            Next

            '打乱数组
        Else
            ChouJiangMingDanShengYuArr = Nothing
            ChouJiangMingDanShengYuArrId = Nothing
            ChouJiangMingDanShengYuIMGArr = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Closing is cancelled with a message only when ChouJiangKaiGuan is False and both Panel10 and
    ''' Panel7 are hidden. In every other case the sound and MIDI are stopped, with their errors
    ''' ignored, and a collection is forced.
    ''' </summary>
    Private Sub Form3_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '关闭窗体的时候，如果抽奖活动还没有停止的话就提示。否则就退出程序
        If ChouJiangKaiGuan = False Then '没有抽
            If Panel10.Visible = False And Panel7.Visible = False Then
                MsgBox("抽奖活动正在进行，请停止后在关闭。")
                e.Cancel = True
            Else
                Try
                    SoundPlayer.Stop()
                Catch ex As Exception

                End Try
                Try
                    StopMidi()
                Catch ex As Exception

                End Try


                GC.Collect()
            End If
        Else
            Try
                SoundPlayer.Stop()
            Catch ex As Exception

            End Try
            Try
                StopMidi()
            Catch ex As Exception

            End Try


            GC.Collect()
        End If
    End Sub
    ''' <summary>
    ''' Disposes every control in the collection, and a PictureBox's image along with it.
    ''' </summary>
    Public Sub IsJXTextDispose(ByVal objs As System.Windows.Forms.Control.ControlCollection)
        Dim tempcon As System.Windows.Forms.Control
        Dim box As System.Windows.Forms.PictureBox
        ' Runs from the last index down because disposing a control removes it from its parent's
        ' collection, which would shift later indexes in a forward loop.
        For idx As Integer = objs.Count - 1 To 0 Step -1
            tempcon = objs(idx)
            If TypeOf (tempcon) Is System.Windows.Forms.PictureBox Then
                box = tempcon
                If box.Image IsNot Nothing Then box.Image.Dispose()
            End If
            tempcon.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Writes the UTF-8 bytes of JM as decimal numbers joined by "_", e.g. "AB" becomes "65_66". An
    ''' error leaves the result as "", which is what is returned for empty input.
    ''' </summary>
    Public Function JiaMi(ByVal JM As String)
        Dim Bt() As Byte
        Dim JieGuo As String = ""
        Try

            Bt = System.Text.Encoding.UTF8.GetBytes(JM)
            For i As Integer = 0 To UBound(Bt)
                JieGuo = JieGuo & Bt(i) & "_"
            Next
            JieGuo = Microsoft.VisualBasic.Left(JieGuo, Len(JieGuo) - 1)
        Catch ex As Exception

        End Try
        Return JieGuo
    End Function
    ''' <summary>
    ''' Reverses JiaMi: "65_66" splits into {"65","66"}, each part converts to a Byte, and UTF-8
    ''' decoding gives "AB". If any part is not a number from 0 to 255, the conversion fails and ""
    ''' is returned.
    ''' </summary>
    Public Function JieMi(ByVal JM As String)
        Dim Bt() As Byte
        Dim JieGuo As String = ""
        Try
            Dim tempArr() As Object
            tempArr = Split(JM, "_")
            ReDim Preserve Bt(UBound(tempArr))
            For i As Integer = 0 To UBound(tempArr)
                Bt(i) = tempArr(i)
            Next
            JieGuo = System.Text.Encoding.UTF8.GetString(Bt)
        Catch ex As Exception

        End Try
        Return JieGuo
    End Function

    ''' <summary>
    ''' Starts one draw through Chou. ChouJiangBaoHuBool is cleared before Chou runs, so repeated
    ''' calls do nothing until it is set again. When BaoHuShiJianInt is positive, BaoHuShiJianBool
    ''' must also be True; it is then cleared and Timer6 started.
    ''' </summary>
    Public Sub ChouJiang()
        F2Bool = False
        If DiYiCiYunXingBool = True Then
            Panel2.Controls.Clear()
            DiYiCiYunXingBool = False
        End If
            If BaoHuShiJianInt <= 0 Then

                If ChouJiangBaoHuBool = True Then
                    ChouJiangBaoHuBool = False
                    Chou()
                    If ChaRuBool = True Then
                        Timer5.Enabled = True
                    End If

                End If
            Else
                ' Even when ChouJiangBaoHuBool is False, this path still clears BaoHuShiJianBool
                ' and enables Timer6.
                If BaoHuShiJianBool = True Then
                    If ChouJiangBaoHuBool = True Then
                        ChouJiangBaoHuBool = False
                        Chou()
                        If ChaRuBool = True Then
                            Timer5.Enabled = True
                        End If

                    End If
                    BaoHuShiJianBool = False
                    Timer6.Enabled = True
                End If
            End If

    End Sub

    ''' <summary>
    ''' Clears every row's Q3 pre-assignment markers and Q4 exclusion markers in one update; any
    ''' database error is ignored.
    ''' </summary>
    Sub DelND()
        Try
            Dim Cn As System.Data.OleDb.OleDbConnection
            Dim Sql As String
            Dim Cmd As System.Data.OleDb.OleDbCommand
            Cn = New System.Data.OleDb.OleDbConnection
            Cn.ConnectionString = DB_CnStr()
            Cn.Open()
            Sql = "update mingdan set [q3]='',[q4]=''"
            Cmd = New System.Data.OleDb.OleDbCommand(Sql, Cn)
            Cmd.ExecuteNonQuery()
            Cn.Close()
            Cn = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the full list of q5 0/1 rows into the ChouJiangMingDan arrays and counts them in
    ''' ZongMingDanInt, counting rows whose Q4 has "~0~" in ZongHeiMingDanInt as well. Unlike the
    ''' remaining-pool methods it does not shuffle and does not touch the scrolling display.
    ''' </summary>
    Public Sub ShowMingDan(ByVal TopInt As Integer)
        ZongMingDanInt = 0
        ZongHeiMingDanInt = 0
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim Cn As System.Data.OleDb.OleDbConnection
        Dim SqlRead As System.Data.OleDb.OleDbDataReader
        Dim tempStr1 As String = ""
        Dim tempStr2 As String = ""
        Dim tempStr3 As String = ""
        Cn = New System.Data.OleDb.OleDbConnection
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()

        If EA9CZPD75 = False Then
            Cmd = New System.Data.OleDb.OleDbCommand("select top 30 * from mingdan where q5=0 or q5=1 or q5=2 order by q0 asc", Cn)
        Else
            Cmd = New System.Data.OleDb.OleDbCommand("select top " & TopInt & " * from mingdan where q5=0 or q5=1 order by rnd([q0])", Cn)
        End If

        SqlRead = Cmd.ExecuteReader
        Do While SqlRead.Read
            If SqlRead.Item("Q5").ToString = "0" Or SqlRead.Item("Q5").ToString = "1" Then
                For i As Integer = 0 To UBound(zdArr)
                    tempStr1 = tempStr1 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                Next
                tempStr1 = tempStr1 & "≌∴∑"
                tempStr2 = tempStr2 & SqlRead.Item("Q0").ToString & "≌∴∑"
                tempStr3 = tempStr3 & SqlRead.Item("Q2").ToString & "≌∴∑"
                ZongMingDanInt = ZongMingDanInt + 1
                '删除名单：所有奖项都不抽
                If Not InStr(SqlRead.Item("Q4").ToString, "~0~") = 0 Then
                    ZongHeiMingDanInt = ZongHeiMingDanInt + 1
                End If
            End If
        Loop
        SqlRead.Close()
        Cn.Close()
        Cn = Nothing
        If tempStr1 <> "" Then
            tempStr1 = Microsoft.VisualBasic.Left(tempStr1, Len(tempStr1) - 3)
            tempStr2 = Microsoft.VisualBasic.Left(tempStr2, Len(tempStr2) - 3)
            tempStr3 = Microsoft.VisualBasic.Left(tempStr3, Len(tempStr3) - 3)
            ' The arrays stay in query order, either ascending q0 or the random SQL order.
            ChouJiangMingDanArr = Split(tempStr1, "≌∴∑")
            ChouJiangMingDanArrId = Split(tempStr2, "≌∴∑")
            ChouJiangMingDanIMGArr = Split(tempStr3, "≌∴∑")
        Else
            ChouJiangMingDanArr = Nothing
            ChouJiangMingDanArrId = Nothing
            ChouJiangMingDanIMGArr = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Starts a fresh scrolling list and splits pre-assigned rows (non-empty Q3) into two shuffled
    ''' pools. NeiDingDangZhong holds rows marked "~&lt;current prize id&gt;~", and NeiDingZhong
    ''' holds rows marked "~0~" for any prize. Empty pools become zero-length arrays, not Nothing.
    ''' </summary>
    Public Sub ShowMingDanShengYuNeiDing()
        DangQianNeiDingShengYuInt = 0
        ZongNeiDingShengYuInt = 0
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim Cn As System.Data.OleDb.OleDbConnection
        Dim SqlRead As System.Data.OleDb.OleDbDataReader
        Dim tempStr1 As String = ""
        Dim tempStr2 As String = ""
        Dim tempStr3 As String = ""
        Dim tempStr4 As String = ""
        Dim tempStr5 As String = ""
        Dim tempStr6 As String = ""
        ' Ids already drawn are stored as "^id^" runs, e.g. "^3^12^", so searching for "^1^"
        ' cannot match inside "^12^".
        Dim tempYiZhong As String = "^"
        Dim tempJXId As String = ""
        Dim tempQ3, tempQ4, tempQ5, tempQ0 As String
        ' With a negative DangQianJiangXiang the id stays "", and the current-prize branch below
        ' is skipped.
        If DangQianJiangXiang >= 0 Then tempJXId = JiangXiangIdArr(DangQianJiangXiang)
        '重新开始滚动数据，ShowMingDanShengYu 接着往后加
        ReDim GunDongShuJuArr(0)
        ReDim GunDongShuJuIMGArr(0)
        Cn = New System.Data.OleDb.OleDbConnection
        Cn.ConnectionString = DB_CnStr()
        Cn.Open()

        '允许重复中奖时，本期已经抽中过当前奖项的人（包括弃奖的）不再内定到当前奖项
        If ChuJiangFangShi = False Then
            ' OleDb parameters are matched by position, so the period value must be added before
            ' the prize id; a Nothing period is sent as "".
            Cmd = New System.Data.OleDb.OleDbCommand("select Q9 from shuju where Q11=? and Q1=?", Cn)
            Cmd.Parameters.AddWithValue("?", If(ChouJiangQiShu, ""))
            Cmd.Parameters.AddWithValue("?", tempJXId)
            SqlRead = Cmd.ExecuteReader
            Do While SqlRead.Read
                tempYiZhong = tempYiZhong & SqlRead.Item("Q9").ToString & "^"
            Loop
            SqlRead.Close()
        End If

        ' When EA9CZPD75 is False the top-30 query returns rows with empty q3 too; the q3 test in
        ' the loop removes them.
        If EA9CZPD75 = False Then
            Cmd = New System.Data.OleDb.OleDbCommand("select top 30 * from mingdan where q5=0 or q5=1 or q5=2 order by q0 asc", Cn)
        Else
            If ChuJiangFangShi = True Then '全抽
                Cmd = New System.Data.OleDb.OleDbCommand("select * from mingdan where q3<>'' and q5=0 order by rnd([q0])", Cn)
            Else
                Cmd = New System.Data.OleDb.OleDbCommand("select * from mingdan where q3<>'' and (q5=0 or q5=1) order by rnd([q0])", Cn)
            End If
        End If

        SqlRead = Cmd.ExecuteReader
        Do While SqlRead.Read
            tempQ0 = SqlRead.Item("Q0").ToString
            tempQ3 = SqlRead.Item("Q3").ToString
            tempQ4 = SqlRead.Item("Q4").ToString
            tempQ5 = SqlRead.Item("Q5").ToString
            ' The row filter here must stay in step with ChuJiangFangShi: q5=1 rows are accepted
            ' only when ChuJiangFangShi is False.
            If tempQ3 <> "" And (tempQ5 = "0" Or (ChuJiangFangShi = False And tempQ5 = "1")) Then
                For i As Integer = 0 To UBound(zdArr)
                    GunDongShuJuArr(UBound(GunDongShuJuArr)) = GunDongShuJuArr(UBound(GunDongShuJuArr)) & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                Next
                GunDongShuJuIMGArr(UBound(GunDongShuJuIMGArr)) = SqlRead.Item("Q2").ToString
                ReDim Preserve GunDongShuJuArr(GunDongShuJuArr.Length)
                ReDim Preserve GunDongShuJuIMGArr(GunDongShuJuIMGArr.Length)

                ' Branch order matters. A Q4 exclusion wins first, then a current-prize marker in
                ' Q3 for someone not yet drawn for this prize, then "~0~" in Q3 for q5=0 rows. A
                ' row whose Q3 holds both markers therefore enters only the current-prize pool,
                ' unless that person already won the prize in this period.
                If Not InStr(tempQ4, "~0~") = 0 Or Not InStr(tempQ4, "~" & tempJXId & "~") = 0 Then
                    '删除名单或者不抽当前奖项
                ElseIf tempJXId <> "" And Not InStr(tempQ3, "~" & tempJXId & "~") = 0 And InStr(tempYiZhong, "^" & tempQ0 & "^") = 0 Then
                    '内定当前奖项
                    For i As Integer = 0 To UBound(zdArr)
                        tempStr1 = tempStr1 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    tempStr1 = tempStr1 & "≌∴∑"
                    tempStr2 = tempStr2 & tempQ0 & "≌∴∑"
                    tempStr3 = tempStr3 & SqlRead.Item("Q2").ToString & "≌∴∑"
                    DangQianNeiDingShengYuInt = DangQianNeiDingShengYuInt + 1
                ElseIf Not InStr(tempQ3, "~0~") = 0 And tempQ5 = "0" Then
                    '内定中奖，不限奖项，只中一次
                    For i As Integer = 0 To UBound(zdArr)
                        tempStr4 = tempStr4 & SqlRead.Item(zdArr(i)).ToString & "÷≡√"
                    Next
                    tempStr4 = tempStr4 & "≌∴∑"
                    tempStr5 = tempStr5 & tempQ0 & "≌∴∑"
                    tempStr6 = tempStr6 & SqlRead.Item("Q2").ToString & "≌∴∑"
                    ZongNeiDingShengYuInt = ZongNeiDingShengYuInt + 1
                End If
            End If
        Loop
        SqlRead.Close()
        Cn.Close()
        Cn = Nothing

        ' Both pools are shuffled independently, each keeping its three arrays aligned.
        If tempStr1 <> "" Then
            tempStr1 = Microsoft.VisualBasic.Left(tempStr1, Len(tempStr1) - 3)
            tempStr2 = Microsoft.VisualBasic.Left(tempStr2, Len(tempStr2) - 3)
            tempStr3 = Microsoft.VisualBasic.Left(tempStr3, Len(tempStr3) - 3)
            NeiDingDangZhongArr = Split(tempStr1, "≌∴∑")
            NeiDingDangZhongArrId = Split(tempStr2, "≌∴∑")
            NeiDingDangZhongImgArr = Split(tempStr3, "≌∴∑")
            DaLuanNeiDing(NeiDingDangZhongArr, NeiDingDangZhongArrId, NeiDingDangZhongImgArr)
        Else
            NeiDingDangZhongArr = New String() {}
            NeiDingDangZhongArrId = New String() {}
            NeiDingDangZhongImgArr = New String() {}
        End If
        If tempStr4 <> "" Then
            tempStr4 = Microsoft.VisualBasic.Left(tempStr4, Len(tempStr4) - 3)
            tempStr5 = Microsoft.VisualBasic.Left(tempStr5, Len(tempStr5) - 3)
            tempStr6 = Microsoft.VisualBasic.Left(tempStr6, Len(tempStr6) - 3)
            NeiDingZhongArr = Split(tempStr4, "≌∴∑")
            NeiDingZhongArrId = Split(tempStr5, "≌∴∑")
            NeiDingZhongImgArr = Split(tempStr6, "≌∴∑")
            DaLuanNeiDing(NeiDingZhongArr, NeiDingZhongArrId, NeiDingZhongImgArr)
        Else
            NeiDingZhongArr = New Object() {}
            NeiDingZhongArrId = New Object() {}
            NeiDingZhongImgArr = New Object() {}
        End If
    End Sub

    '打乱内定数组，三个数组同一位置一起交换
    Sub DaLuanNeiDing(ByVal Arr As Object(), ByVal ArrId As Object(), ByVal ArrImg As Object())
        Randomize()
        Dim RndIndex As Integer
        Dim tempShuJu, tempId, tempIMG As String
        ' The arrays are passed ByVal, but the references still point at the caller's arrays, so
        ' the swaps change them in place. All three arrays must have the same length; an empty Arr
        ' gives UBound -1 and no passes.
        For tempSqlInt As Integer = UBound(Arr) To 0 Step -1
            RndIndex = CInt(Int(Rnd() * (tempSqlInt + 1)))
            tempShuJu = Arr(tempSqlInt)
            tempId = ArrId(tempSqlInt)
            tempIMG = ArrImg(tempSqlInt)
            Arr(tempSqlInt) = Arr(RndIndex)
            ArrId(tempSqlInt) = ArrId(RndIndex)
            ArrImg(tempSqlInt) = ArrImg(RndIndex)
            Arr(RndIndex) = tempShuJu
            ArrId(RndIndex) = tempId
            ArrImg(RndIndex) = tempIMG
        Next
    End Sub

End Class
