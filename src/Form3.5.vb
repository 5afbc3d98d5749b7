' Loads prize settings for the draw screen and checks this machine against a stored license value.
' ShowJX reads every row of table jiangxiang, renumbers each row's Q8 to its position through
' JiangXiangSX, and splits the joined column values into the per-prize arrays below, all indexed
' by that position. It then calls BuJiangShowJX so both prize pickers list the rows in the same
' order. BBSSDD loads the QNTH fields from sys.ini and then calls Ws3c, which hashes disk,
' processor and board identifiers with those fields and sets CheckBox1 from the result. key and
' CDKey derive KeyStr and KCDKeyStr from the same hardware values, and ShowColor and ShowFont turn
' comma-separated settings into drawing objects with fixed fallbacks.
Imports System.Runtime.InteropServices

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6 '写入文本
Imports Microsoft.Office.Interop '操作excel
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography '系统库md5 加密
Imports System.Text
Imports System.IO
Imports System.Management 'CPUID

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowJX fills each of these arrays from one column of jiangxiang, so index i in every array
    ''' refers to the same prize row. Because every value is followed by "_^*", Split leaves one
    ''' extra empty element at the end of each array.
    ''' </summary>
    Dim JiangXiangNameArr() As Object
    Dim JiangXiangNameXianShiArr() As Object
    Dim JiangXiangNameFontArr() As Object
    Dim JiangXiangNameTopArr() As Object
    Dim JiangXiangNameLeftArr() As Object
    Dim JiangXiangTxtTopArr() As Object
    Dim JiangXiangTxtLeftArr() As Object
    Dim JiangXiangTxtFontArr() As Object
    Dim JiangXiangTxtJianTopArr() As Object
    Dim JiangXiangTxtJianLeftArr() As Object
    Dim JiangXiangTxtAgentArr() As Object
    Dim JiangXiangImgXianShiNameArr() As Object
    Dim JiangXiangImgWidthArr() As Object
    Dim JiangXiangImgHeightArr() As Object
    Dim JiangXiangImgFangShiArr() As Object
    ''' <summary>
    ''' These follow the same layout for columns Q24 to Q28 and Q36 to Q41. JiangXiangJPImgArr
    ''' entries already begin with the startup path and "/".
    ''' </summary>
    Dim JiangXiangJPNameXianShiArr(), JiangXiangJPNameArr(), JiangXiangJPNameFontArr(), JiangXiangJPNameTopArr(), JiangXiangJPNameLeftArr(), JiangXiangJPImgXianShiArr(), JiangXiangJPImgArr(), JiangXiangJPImgWidthArr(), JiangXiangJPImgHeightArr(), JiangXiangJPImgTopArr(), JiangXiangJPImgLeftArr() As Object
    ''' <summary>
    ''' These hold Q18, Q19 and Q20 per prize as strings, so they need converting before any
    ''' arithmetic.
    ''' </summary>
    Dim JiangXiangZhongJiangRenShuArr(), MeiPingXianShiArr(), LieShuArr() As Object
    '软件验证
#Region "效率优化--抽奖函数里用到的常数SQL查询等前期准备"
    '获取商品的级别数组
    Public Function ShowColor(ByVal SStr As String) As Object
        ' Only the first comma-separated field is used, and it goes to Color.FromArgb as one
        ' packed ARGB integer; for example "-16777216,..." gives opaque black. Any value that
        ' cannot be converted falls to the Catch branch and returns yellow (alpha 255, red 255,
        ' green 255, blue 0).
        Try
            Dim StrArray() As Object
            StrArray = Split(SStr, ",")
            ShowColor = Color.FromArgb(StrArray(0))
        Catch ex As Exception
            ShowColor = Color.FromArgb(255, 255, 255, 0)
        End Try
    End Function
    '获取商品的字体
    Public Function ShowFont(ByVal SStr As String) As Object
        Dim strarray() As Object
        Try
            ' Fields are read by position: 1 is the family, 2 the em size, 3 the GraphicsUnit
            ' number, 4 the GDI charset, 5 the GDI vertical flag, and 6 to 9 the bold, italic,
            ' underline and strikeout flags. A string with fewer than ten fields throws on
            ' indexing and goes to the fallback font.
            strarray = Split(SStr, ",")
            Dim newFont1 As Font
            Dim yyyfontfamily1 As FontFamily
            Dim yyyfontstyle1 As FontStyle
            Dim yyygraphicsunit1 As GraphicsUnit
            Dim ssize1 As String = strarray(0)
            Dim sfamily1 As String = strarray(1)
            Dim sstyle1 As String = strarray(2)
            Dim sunit1 As String = strarray(3)
            Dim scharset1 As String = strarray(4)
            Dim sgdicharset1 As String = strarray(5)
            Dim sbold1 As String = strarray(6)
            Dim sitalic1 As String = strarray(7)
            Dim sunderline1 As String = strarray(8)
            Dim sstrikeout1 As String = strarray(9)
            yyyfontfamily1 = New FontFamily(sfamily1)
            yyyfontstyle1 = FontStyle.Regular
            ' Each flag adds its style only when it converts to 1; for example, flags 1,0,1,0 give
            ' Bold Or Underline.
            If sbold1 = 1 Then
                yyyfontstyle1 = yyyfontstyle1 Or FontStyle.Bold
            End If
            If sitalic1 = 1 Then
                yyyfontstyle1 = yyyfontstyle1 Or FontStyle.Italic
            End If
            If sunderline1 = 1 Then
                yyyfontstyle1 = yyyfontstyle1 Or FontStyle.Underline
            End If
            If sstrikeout1 = 1 Then
                yyyfontstyle1 = yyyfontstyle1 Or FontStyle.Strikeout
            End If
            ' The unit is stored as the enum's number, so "3" becomes GraphicsUnit.Point.
            yyygraphicsunit1 = sunit1
            newFont1 = New Font(yyyfontfamily1, sstyle1, yyyfontstyle1, yyygraphicsunit1, scharset1, sgdicharset1)
            ShowFont = newFont1
        Catch ex As Exception
            ' This fallback also covers a family name that is not installed and any non-numeric
            ' size, unit or charset field.
            ShowFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte), False)
            Exit Function
        End Try

    End Function
#End Region
#Region "软件验证函数"
    Public Sub BBSSDD()
        Dim shengchengmiyao As String = ""
        Try
            ' The whole file is passed through JieMi, and the result is read as CRLF-separated
            ' lines.
            Dim reader As System.IO.TextReader = System.IO.File.OpenText(Application.StartupPath & "/images/sys/sys.ini")
            shengchengmiyao = JieMi(reader.ReadToEnd)
            reader.Close()
            reader.Dispose()
        Catch ex As Exception
            ' When the file cannot be read, the text stays empty, and the steps below still run.
            MsgBox("软件配置文件sys被破坏，请联系管理员解决。") '防止软件配置文件sys被破坏。
        End Try

        Dim StrArray() As Object = Split(shengchengmiyao, vbCrLf)
        Try
            QNTH2 = StrArray(0)
            QNTH3 = StrArray(1)
            QNTH1 = StrArray(2)
            QNTH4 = StrArray(3)
            QNTH6 = StrArray(5)
        Catch ex As Exception
        End Try
        ' Ws3c runs even after a read failure, so CheckBox1 is set from whatever QNTH values are
        ' present.
        Ws3c()
    End Sub
#End Region

#Region "Ws3c_setup软件验证"
    Sub Ws3c()
        Dim ws3ctemp As String
        Try
            ' If the WMI query fails, Ws3c32 keeps its earlier value instead of being cleared.
            Dim diskObj As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive Where Index = 0")
            For Each drive As ManagementObject In diskObj.Get()
                Ws3c32 = CType(drive.Item("signature"), UInteger)
            Next
        Catch ex As Exception
        End Try
        Ws3c321 = Ws3cCPUID()
        Ws3cName = Ws3cMainBoardID()
        ws3ctemp = uint1
        ' The hash input joins uint1, the disk signature, the literal "10", the processor ID, the
        ' board serial and QNTH1, QNTH2 and QNTH3 in that order, so any change to this order
        ' changes the result.
        ws3ctemp = uint1 & Ws3c32 & "10" & (Ws3c321) & (Ws3cName) & QNTH1 & QNTH2 & QNTH3
        ' funcMD5 returns 47 characters such as "AB-CD-…"; removing the dashes leaves 32 hex
        ' digits, and Mid(…, 7, 17) keeps digits 7 through 23. QNTH2, QNTH3 and QNTH1 are appended
        ' to that, and the Boolean from ApplicationEvent.Ws3cr decides CheckBox1.
        Select Case ApplicationEvent.Ws3cr(QNTH4, Mid(Replace(funcMD5(ws3ctemp), "-", ""), 7, 17) & QNTH2 & QNTH3 & QNTH1, QNTH6)
            Case True
                CheckBox1.Checked = True
            Case False
                CheckBox1.Checked = False
        End Select
    End Sub

#Region "硬件ID序列号"
    '硬件ID序列号
    Public Shared Function Ws3cCPUID() As String
        Return GetMathingID("Win32_Processor", "ProcessorId")
    End Function
    Public Shared Function Ws3cMainBoardID() As String
        Return GetMathingID("Win32_BaseBoard", "SerialNumber")
    End Function
    Public Shared Function Ws3cDiskID() As String
        Return GetMathingID("Win32_DiskDrive", "SerialNumber")
    End Function
#End Region
#End Region
#Region "key"
    Public Sub CDKey()
        ' No dashes are removed here, so the 17 characters from position 7 are
        ' "XX-XX-XX-XX-XX-XX": twelve hex digits and five dashes. KeyStr is the value that key
        ' builds.
        Dim keytemp As String = chenggong & KeyStr
        KCDKeyStr = Mid((funcMD5(keytemp)), 7, 17)
    End Sub

    Public Sub key()
        Dim signature As UInteger
        Try
            Dim diskObj As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive Where Index = 0")
            For Each drive As ManagementObject In diskObj.Get()
                ' If the query fails, signature stays 0, because that is a UInteger's default, and
                ' the key is still built.
                signature = CType(drive.Item("signature"), UInteger)
            Next
        Catch ex As Exception
        End Try
        Dim temp As String
        Dim mainid As String = ""
        Dim cpuid As String
        cpuid = GetCPUID() '获取CPU序列号
        mainid = GetMainBoardID() '获取主板序列号
        Dim KTstr As String = uint1
        temp = KTstr
        ' This is the same input Ws3c hashes, without the QNTH suffix, so both paths read the same
        ' hardware values.
        temp = temp & signature & "10" & cpuid & mainid
        Dim keytemp As String = ""
        keytemp = Mid(Replace(funcMD5(temp), "-", ""), 7, 17) '字符串截取

        ' The 17-digit keytemp is cut into overlapping slices (characters 3–9, 7–15 and 10–15),
        ' and each slice goes through JiaMi before they are joined.
        KeyStr = JiaMi(Mid(keytemp, 3, 7)) & "" & JiaMi(Mid(keytemp, 7, 9)) & JiaMi(Mid(keytemp, 10, 6))

    End Sub
#Region "获取硬件序列号"
    Public Shared Function GetCPUID() As String
        Return GetMathingID("Win32_Processor", "ProcessorId")
    End Function
    Public Shared Function GetMainBoardID() As String
        Return GetMathingID("Win32_BaseBoard", "SerialNumber")
    End Function
    Public Shared Function GetDiskID() As String
        Return GetMathingID("Win32_DiskDrive", "SerialNumber")
    End Function

    ''' <summary>
    ''' All instances of the WMI class are enumerated, and the first non-empty property value is
    ''' returned. With no instances the result is "". A failing query, or a property whose value is
    ''' Nothing (ToString then throws), returns "unknow" instead.
    ''' </summary>
    Public Shared Function GetMathingID(ByVal win32IDName As String, ByVal PropertyName As String) As String
        Try

            Dim hDID As String = ""
            Dim mc As ManagementClass
            mc = New ManagementClass(win32IDName)
            Dim ics As ManagementObjectCollection = mc.GetInstances()
            For Each ic As ManagementObject In ics
                hDID = ic.Properties.Item(PropertyName).Value.ToString()
                If hDID <> "" Then
                    Exit For
                End If
            Next
            ics = Nothing
            mc = Nothing
            Return hDID
        Catch
            Return "unknow"
        End Try
    End Function
#End Region
#Region "md5"
    Function funcMD5(ByVal str As String) As String
        ' The input is trimmed and encoded as UTF-16 little-endian before hashing.
        ' BitConverter.ToString produces uppercase hex pairs joined by dashes, and callers either
        ' strip those dashes or keep them.
        Dim tmp As Byte() = (CType(CryptoConfig.CreateFromName("MD5"), HashAlgorithm)).ComputeHash(New UnicodeEncoding().GetBytes(Trim(str)))
        Dim out As String = BitConverter.ToString(tmp)
        Return out
    End Function
#End Region
#End Region
#Region "建立数据连接"
    '数据库连接字符串
    Function DB_CnStr() As String
        DB_CnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Function
#End Region
#Region "显示奖项下拉菜单"
    '显示奖项下拉菜单
    Public Sub BuJiangShowJX()
        Dim cmd1 As OleDb.OleDbCommand
        Dim conJX1 As New OleDb.OleDbConnection
        Dim da1 As New OleDb.OleDbDataAdapter
        Dim dr1 As DataRow
        Dim ds1 As New DataSet
        conJX1.ConnectionString = DB_CnStr()
        conJX1.Open()
        cmd1 = New OleDb.OleDbCommand
        cmd1.Connection = conJX1
        ' Q8 is the order that ShowJX has just rewritten, so the pickers match the array indexes.
        cmd1.CommandText = "select Q0,Q1 from jiangxiang order by Q8 asc"
        da1 = New OleDb.OleDbDataAdapter(cmd1)
        da1.Fill(ds1, "shuju")
        Dim dt1 As New DataTable
        dt1 = ds1.Tables(0)
        dr1 = dt1.NewRow
        ' ComboBox1 shows Q1 and returns Q0 as SelectedValue. The DataTable stays usable after the
        ' connection is closed below, because Fill has already copied the rows.
        ComboBox1.DataSource = dt1
        ComboBox1.DisplayMember = "Q1"
        ComboBox1.ValueMember = "Q0"

        ' Both pickers show the same DataTable. The second one is bound through its own DataView,
        ' so each picker keeps its own binding position and selection.
        ComboBox2.DataSource = New DataView(dt1)
        ComboBox2.DisplayMember = "Q1"
        ComboBox2.ValueMember = "Q0"

        conJX1.Close()
        conJX1 = Nothing
    End Sub
#End Region
#Region "上线抽奖设置"
    Public Sub ShowJX()
        Dim conJX As New OleDb.OleDbConnection
        conJX.ConnectionString = DB_CnStr()
        conJX.Open()
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand("select * from jiangxiang order by Q8 asc,Q0 desc", conJX)
        Dim i As Integer
        Dim str_ID, str_Name, str_NameXianShi, str_NameFont, str_NameTop, str_NameLeft, str_TextTop, str_TextLeft, str_TextFont, str_TextJianTop, str_TextJianLeft, str_TextAgent As String
        Dim str_JPNameXianShi, str_JPName, str_JPNameFont, str_JPNameTop, str_JPNameLeft, str_JPImgXianShi, str_JPImg, str_JPImgWidth, str_JPImgHeight, str_JPImgTop, str_JPImgLeft As String
        Dim str_ImgXianShiName, str_ImgWidth, str_ImgHeight, str_ImgFangShi As String
        Dim str_ZongZhongJiangRenShu, str_MeiPingXianShi, str_LieShu As String
        Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader
        str_ID = ""
        str_Name = ""
        str_NameXianShi = ""
        str_NameFont = ""
        str_NameTop = ""
        str_NameLeft = ""
        str_TextTop = ""
        str_TextLeft = ""
        str_TextFont = ""
        str_TextJianTop = ""
        str_TextJianLeft = ""
        str_ZongZhongJiangRenShu = ""
        str_MeiPingXianShi = ""
        str_LieShu = ""
        str_TextAgent = ""
        str_JPNameXianShi = ""
        str_JPName = ""
        str_JPNameFont = ""
        str_JPNameTop = ""
        str_JPNameLeft = ""
        str_JPImgXianShi = ""
        str_JPImg = ""
        str_JPImgWidth = ""
        str_JPImgHeight = ""
        str_JPImgTop = ""
        str_JPImgLeft = ""
        str_ImgXianShiName = ""
        str_ImgWidth = ""
        str_ImgHeight = ""
        str_ImgFangShi = ""
        Try
        Do While rd.Read
            ' Q8 of each row is rewritten to its zero-based read position, which closes gaps and
            ' breaks ties by Q0 descending. For example, rows (Q0=2,Q8=5), (7,5) and (3,9) are
            ' read as 7, 2, 3 and get Q8 0, 1 and 2. JiangXiangSX opens its own connection because
            ' this one is busy with the open reader.
            JiangXiangSX(rd.Item("Q0"), i)
            str_ID = str_ID & rd.Item("Q0") & "_^*"
            str_Name = str_Name & rd.Item("Q1") & "_^*"
            str_NameXianShi = str_NameXianShi & rd.Item("Q12") & "_^*"
            str_NameFont = str_NameFont & rd.Item("Q13") & "_^*"
            str_NameTop = str_NameTop & rd.Item("Q14") & "_^*"
            str_NameLeft = str_NameLeft & rd.Item("Q15") & "_^*"
            str_TextTop = str_TextTop & rd.Item("Q16") & "_^*"
            str_TextLeft = str_TextLeft & rd.Item("Q17") & "_^*"
            str_TextFont = str_TextFont & rd.Item("Q21") & "_^*"
            str_TextJianTop = str_TextJianTop & rd.Item("Q22") & "_^*"
            str_TextJianLeft = str_TextJianLeft & rd.Item("Q23") & "_^*"
            str_ZongZhongJiangRenShu = str_ZongZhongJiangRenShu & rd.Item("Q18") & "_^*"
            ' ZongZhongJiangRenShu is not reset in this method, so the sum starts from whatever
            ' value it already held.
            ZongZhongJiangRenShu = ZongZhongJiangRenShu + rd.Item("Q18") '总中奖人数
            str_MeiPingXianShi = str_MeiPingXianShi & rd.Item("Q19") & "_^*"
            str_LieShu = str_LieShu & rd.Item("Q20") & "_^*"
            str_JPNameXianShi = str_JPNameXianShi & rd.Item("Q24") & "_^*"
            str_JPName = str_JPName & rd.Item("Q25") & "_^*"
            str_JPNameFont = str_JPNameFont & rd.Item("Q26") & "_^*"
            str_JPNameTop = str_JPNameTop & rd.Item("Q27") & "_^*"
            str_JPNameLeft = str_JPNameLeft & rd.Item("Q28") & "_^*"
            str_TextAgent = str_TextAgent & rd.Item("Q35") & "_^*"
            str_JPImgXianShi = str_JPImgXianShi & rd.Item("Q36") & "_^*"
            ' The stored relative image path is turned into a path under the startup folder.
            str_JPImg = str_JPImg & Application.StartupPath & "/" & rd.Item("Q37") & "_^*"
            str_JPImgWidth = str_JPImgWidth & rd.Item("Q38") & "_^*"
            str_JPImgHeight = str_JPImgHeight & rd.Item("Q39") & "_^*"
            str_JPImgTop = str_JPImgTop & rd.Item("Q40") & "_^*"
            str_JPImgLeft = str_JPImgLeft & rd.Item("Q41") & "_^*"
            str_ImgXianShiName = str_ImgXianShiName & rd.Item("Q42") & "_^*"
            str_ImgWidth = str_ImgWidth & rd.Item("Q43") & "_^*"
            str_ImgHeight = str_ImgHeight & rd.Item("Q44") & "_^*"
            str_ImgFangShi = str_ImgFangShi & rd.Item("Q45") & "_^*"
            i = i + 1
        Loop
        Finally
        ' The reader and the connection are closed even if a row throws. The exception then
        ' propagates, and the arrays below keep their previous contents.
        rd.Close()
        conJX.Close()
        conJX = Nothing
        End Try

        JiangXiangIdArr = Split(str_ID, "_^*")
        JiangXiangNameArr = Split(str_Name, "_^*")
        JiangXiangNameXianShiArr = Split(str_NameXianShi, "_^*")
        JiangXiangNameFontArr = Split(str_NameFont, "_^*")
        JiangXiangNameTopArr = Split(str_NameTop, "_^*")
        JiangXiangNameLeftArr = Split(str_NameLeft, "_^*")
        ' With n prizes, Split returns n+1 elements, so this gives n−1, the index of the last
        ' prize in Q8 order. For example, 3 prizes give UBound 3 and the value 2, while no rows
        ' give −1.
        DangQianJiangXiang = UBound(JiangXiangNameArr) - 1
        JiangXiangTxtTopArr = Split(str_TextTop, "_^*")
        JiangXiangTxtLeftArr = Split(str_TextLeft, "_^*")
        JiangXiangTxtFontArr = Split(str_TextFont, "_^*")
        JiangXiangTxtJianTopArr = Split(str_TextJianTop, "_^*")
        JiangXiangTxtJianLeftArr = Split(str_TextJianLeft, "_^*")
        JiangXiangTxtAgentArr = Split(str_TextAgent, "_^*")
        JiangXiangZhongJiangRenShuArr = Split(str_ZongZhongJiangRenShu, "_^*")
        MeiPingXianShiArr = Split(str_MeiPingXianShi, "_^*")

        LieShuArr = Split(str_LieShu, "_^*")

        JiangXiangJPNameXianShiArr = Split(str_JPNameXianShi, "_^*")
        JiangXiangJPNameArr = Split(str_JPName, "_^*")
        JiangXiangJPNameFontArr = Split(str_JPNameFont, "_^*")
        JiangXiangJPNameTopArr = Split(str_JPNameTop, "_^*")
        JiangXiangJPNameLeftArr = Split(str_JPNameLeft, "_^*")
        JiangXiangJPImgXianShiArr = Split(str_JPImgXianShi, "_^*")
        JiangXiangJPImgArr = Split(str_JPImg, "_^*")
        JiangXiangJPImgWidthArr = Split(str_JPImgWidth, "_^*")
        JiangXiangJPImgHeightArr = Split(str_JPImgHeight, "_^*")
        JiangXiangJPImgTopArr = Split(str_JPImgTop, "_^*")
        JiangXiangJPImgLeftArr = Split(str_JPImgLeft, "_^*")
        JiangXiangImgXianShiNameArr = Split(str_ImgXianShiName, "_^*")
        JiangXiangImgWidthArr = Split(str_ImgWidth, "_^*")
        JiangXiangImgHeightArr = Split(str_ImgHeight, "_^*")
        JiangXiangImgFangShiArr = Split(str_ImgFangShi, "_^*")
        ' The pickers are bound only after renumbering, so their order matches the arrays.
        BuJiangShowJX()
    End Sub
    Public Sub JiangXiangSX(ByVal id As Integer, ByVal SXid As Integer)
        Dim conJX2 As New OleDb.OleDbConnection
        conJX2.ConnectionString = DB_CnStr()
        conJX2.Open()
        Dim cmd2 As OleDb.OleDbCommand
        cmd2 = New OleDb.OleDbCommand
        Dim strsql3 As String
        ' Both values are Integers, so the SQL text contains only digits; for example, id 7 at
        ' position 0 gives "update jiangxiang set [q8]=0 where [q0]=7".
        strsql3 = "update jiangxiang set [q8]=" & SXid & " where [q0]=" & id & ""
        cmd2 = New OleDb.OleDbCommand(strsql3, conJX2)
        cmd2.ExecuteNonQuery()
        conJX2.Close()
        conJX2 = Nothing
    End Sub
#End Region
#Region "start和 reset"
    Private Sub PanelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelButton.Click
        ' ChouJiangPanDuan runs only while isFirstPostBack is True; otherwise the click does
        ' nothing.
        If isFirstPostBack = True Then
            ChouJiangPanDuan()
        End If
    End Sub
#End Region
End Class
