Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.Management
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Main start window. On load it checks where the program runs and reads sys.ini. From that it
''' builds a machine code that decides between trial and registered mode. It then reads the saved
''' draw state from the qnbase row whose q0 is 1. Its buttons open the settings, data and draw
''' windows and reset the draw state in the database. In trial mode they also count clicks until the
''' registration panel appears. Pb_Boole and the Lb text together record whether a draw is in
''' progress.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Set once in Form1_Load. Sobbes puts it first in its fingerprint, and key() puts it after a
    ''' fixed prefix, so changing its value changes the machine code on every computer.
    ''' </summary>
    Dim uint1 As String
    ''' <summary>
    ''' Four chained strings built in Form1_Load. Outside that handler, only chenggong is read, by
    ''' CDKey.
    ''' </summary>
    Dim xiangmu1 As String
    Dim kaifa2 As String
    Dim wangcheng1 As String
    Dim chenggong As String
    ''' <summary>
    ''' Output of CDKey: 17 characters taken from the dashed MD5 of chenggong followed by KeyStr.
    ''' </summary>
    Public KCDKeyStr As String
    ''' <summary>
    ''' Set by key() from three overlapping slices of keyZhi, each JiaMi-encoded. CDKey reads it, so
    ''' key() has to run before CDKey.
    ''' </summary>
    Public KeyStr As String
    ''' <summary>
    ''' The 17-character hex code computed by key(). key() also shows it in TKey.
    ''' </summary>
    Public keyZhi As String
    ''' <summary>
    ''' Contact text built at the start of Form1_Load. It is appended to the trial notices and to
    ''' the wrong-serial message, so it must be set before any of them can appear.
    ''' </summary>
    Dim LianXi As String
    ''' <summary>
    ''' True when qnbase Q22 is "0". Form1_Load then minimises the form and lets Timer1 open the
    ''' draw window.
    ''' </summary>
    Dim ZiQiDong As Boolean
    ''' <summary>
    ''' Registered flag. Sobbes sets it at load, and BKey_Click sets it after a serial check. While
    ''' it is False, the trial notices show and every main button click adds to JSQInt.
    ''' </summary>
    Dim ZhuCeBool As Boolean
    ''' <summary>
    ''' Trial click counter shared by the Pa, Pb, Pc, Pd and La, Lb, Lc, Ld click handlers. Reaching
    ''' 30 opens Panel2.
    ''' </summary>
    Dim JSQInt As Int32
    Dim QNTH1 As String
    Dim QNTH2 As String
    Dim QNTH3 As String
    Dim QNTH4 As String
    Dim QNTH5 As String
    Dim QNTH6 As String
    Dim QNTH7 As String
    Dim QNTH8 As String
    Dim QNTH9 As String
    Private oOriginalRegion As Region = Nothing
    ''' <summary>
    ''' Drag state. MouseDown stores the pressed client point and sets the flag, MouseMove moves the
    ''' form while the flag is set, and MouseUp clears it.
    ''' </summary>
    Private bFormDragging As Boolean = False
    Private oPointClicked As Point
    ''' <summary>
    ''' True while a draw is in progress. QiDong sets it from q91, the start handlers and Timer2 set
    ''' it, and the Panel12 and Button1 resets clear it. The Pb and Lb hover images and the choice
    ''' between Form3 and Form9 read it.
    ''' </summary>
    Private Pb_Boole As Boolean = False

    ''' <summary>
    ''' MouseDown is attached here rather than with Handles, while MouseMove and MouseUp use
    ''' Handles. Only presses on the form's own surface start a drag, because child controls receive
    ''' their own mouse events.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.MouseDown, AddressOf Form1_MouseDown
    End Sub

    ''' <summary>
    ''' Directory.Exists returns False, rather than throwing, for an empty or invalid path.
    ''' </summary>
    Private Function Boo_DirExist(ByVal Str_Path As String) As Boolean
        Boo_DirExist = System.IO.Directory.Exists(Str_Path)
    End Function
    ''' <summary>
    ''' Startup runs in this order: contact text, the key chain, the location check, TFBV, the
    ''' database check, the window button images, QiDong, and finally the screen list. A failure to
    ''' load an image is ignored, and the button keeps its designer image.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LianXi = "技术支持QQ：100000001 " & vbCrLf & "手机/微信：13800000001、13800000002、13800000003 " & vbCrLf & "固话：010-00000000" & vbCrLf & "网站：www.lottery-app.example/haoyun 网店：demo-shop.example "
        ' Each of these four lines reads the field set on the previous line. xiangmu1 reads
        ' wangcheng1 before it is assigned here, so reordering them changes chenggong and every
        ' CDKey result.
        xiangmu1 = wangcheng1
        kaifa2 = xiangmu1 & "cyvenex"
        wangcheng1 = kaifa2 & "xiangmu1"
        ' Worked through on the first load, with wangcheng1 still Nothing: xiangmu1 is Nothing,
        ' kaifa2 is "cyvenex", wangcheng1 is "cyvenexxiangmu1", and chenggong is
        ' "cyvenexxiangmu1selderen11Best".
        chenggong = wangcheng1 & "selderen11Best"

        ' uint1 must be set before TFBV runs below, because Sobbes uses it as the first part of
        ' the fingerprint.
        uint1 = "selderen11Best"

        ' Turning forward slashes into backslashes lets the "\Temp\" test match a startup path
        ' written with either separator.
        Dim str1 As String = Replace(Application.StartupPath, "/", "\")
        ' InStr returns a 1-based position, so any match counts as True. Close does not leave this
        ' handler, so the steps below still run.
        If InStr(str1, "\Temp\") Then
            MsgBox("请解压后在运行" & vbCrLf & vbCrLf & "请注意：软件必须在软件文件夹内运行，否则无法保存数据！" & vbCrLf & vbCrLf & "本软件为绿色软件，下载后是一个压缩包，右键解压后是一个文件夹，软件需要在这个文件夹中运行。")
            Me.Close()
        End If

        ' TFBV fills the TH boxes and QNTH fields from sys.ini and then runs Sobbes, which
        ' computes the machine code and the registration state that the later steps read.
        Call TFBV()
        ' Dir returns "" when the database file is absent.
        If Dir(Application.StartupPath + "/shuju/db.mdb") = "" Then
            MsgBox("请注意：软件必须在软件文件夹内运行，否则无法保存数据！" & vbCrLf & vbCrLf & "本软件为绿色软件，下载后是一个压缩包，解压后是一个文件夹，软件需要在这个文件夹中运行。")
            Me.Close()
        End If
        Try
            ' FromFile keeps the file locked until the image is disposed. Copying into a new
            ' Bitmap and disposing the original releases the file. The same pattern is used for
            ' every image below.
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/guanbi.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.GuanBi.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/zuixiao.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.ZuiXiaoHua.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
        ' Cleared before QiDong, so a missing qnbase row or a null Q22 leaves auto-start off.
        ZiQiDong = False
        LKey.Visible = True
        LCDKey.Visible = True
        TKey.Visible = True
        TCDKey.Visible = True
        BKey.Visible = True
        P1.Visible = True
        Panel1.Visible = True

        Call QiDong()
        ' ZiQiDong is only set by QiDong just above, so this must come after that call.
        If ZiQiDong Then
            ' For auto-start, the form opens minimised and Timer1's first tick shows the draw or
            ' cover window.
            Me.WindowState = FormWindowState.Minimized
            Timer1.Enabled = True
        End If
        ' ZhuCeBool was set by Sobbes during TFBV.
        If Not ZhuCeBool Then
            ' Button3 opens the registration panel and is shown only in trial mode.
            Button3.Visible = True
        End If
        Try
            '--------选择屏幕
            Me.ComboBox1.Items.Add("当前屏幕")
            ComboBox1.SelectedIndex = 0
            Dim I0 As Int32
            For I0 = 0 To Screen.AllScreens.Length - 1
                If I0 = 0 Then
                    Me.ComboBox1.Items.Add("主屏幕")
                Else
                    Me.ComboBox1.Items.Add("第" & I0 & "分屏幕")
                End If
            Next
            '------------------------
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads the registration data that InHao wrote. sys.ini holds one JiaMi string. Decoded, its
    ''' lines are: the machine-code parts at 18, 22 and 26, the last serial segment, the machine
    ''' code, the serial, the date, "1000" and the computer name. A missing or unreadable file only
    ''' shows a message, and Sobbes then derives QNTH1 from the computer name.
    ''' </summary>
    Public Sub TFBV()
        Dim singleLine1 As String = ""
        Try
            Dim singleLine As String
            Dim objReader_stream1 As TextReader
            ' OpenText reads UTF-8, the encoding InHao writes with.
            objReader_stream1 = File.OpenText(Application.StartupPath + "/images/sys/sys.ini")
            singleLine = objReader_stream1.ReadToEnd
            singleLine1 = JieMi(singleLine)
            objReader_stream1.Close()
            objReader_stream1.Dispose()

        Catch ex As Exception
            MsgBox("软件配置文件sys被破坏，请联系管理员解决。")
        End Try
        Dim QNSGHARR() As Object
        ' Split the decoded sys.ini text into lines. A read or decode failure leaves singleLine1
        ' empty, so the split yields one empty element.
        QNSGHARR = Split(singleLine1, vbCrLf)
        Try
            ' TH1_TextChanged upper-cases the name, so when sys.ini has no third line Sobbes
            ' hashes the upper-case computer name.
            Me.TH1.Text = SystemInformation.ComputerName
            ' The indices follow InHao's write order. The first missing index throws, and the
            ' catch ends the block, so later fields keep their earlier values. With an empty file,
            ' TH2 becomes "" and QNTH1 to QNTH6 stay unset.
            Me.TH2.Text = QNSGHARR(0)
            Me.TH3.Text = QNSGHARR(1)
            QNTH2 = QNSGHARR(0)
            QNTH3 = QNSGHARR(1)
            QNTH1 = QNSGHARR(2)
            QNTH4 = QNSGHARR(3)
            QNTH6 = QNSGHARR(5)
        Catch ex As Exception

        End Try
        ' Sobbes reads TH1 to TH3 and the QNTH fields, so it has to follow the assignments above.
        Call Sobbes()
    End Sub
    ''' <summary>
    ''' Registration check. It hashes the fingerprint string, shows the machine code in TKey, and
    ''' passes a second code built from the same hash to ApplicationEvent.xosb together with the
    ''' stored serial data. A True result hides the registration controls and sets ZhuCeBool. A
    ''' False result shows them and clears ZhuCeBool.
    ''' </summary>
    Public Sub Sobbes()
        '---------------------------------------------IO信号
        Dim IO As UInteger
        Try
            ' Win32_DiskDrive numbers disks from 0. Its signature property is a 32-bit unsigned
            ' value, stored here as UInteger.
            Dim searcher As New ManagementObjectSearcher( _
            "SELECT * FROM Win32_DiskDrive Where Index = 0")
            For Each drive As ManagementObject In searcher.Get()
                ' If several disks matched, the last one would win. With no match or a failed
                ' query, IO stays 0.
                IO = drive("signature")
            Next
        Catch ex As Exception

        End Try
        '-------------------------------------------------
        Dim I As String = ""
        Dim strrr As String
        ' When its WMI query fails, either ID becomes "unknow", and that text then goes into the
        ' fingerprint.
        Dim CPUID As String = XoSSCPUID()
        Dim MainBoardID As String = XoSSMainBoardID()
        Dim DiskID As String = uint1
        strrr = DiskID
        ' With no third line in sys.ini, QNTH1 becomes hex characters 3 to 6 of the MD5 of the
        ' computer name. Example: for hash hex "0123456789ABCDEF...", it is "2345".
        If QNTH1 = "" Then
            QNTH1 = Mid(Replace(funcMD5(TH1.Text), "-", ""), 3, 4)
        End If
        ' The fingerprint string is uint1, then the disk signature IO (0 if the WMI query failed),
        ' then the literal "10", then the CPU and board IDs, then QNTH1..QNTH3. Any change to this
        ' order or its parts changes TKey for every machine.
        I = strrr & IO & "10" & CPUID & MainBoardID & QNTH1 & QNTH2 & QNTH3
        strrr = I
        '-------------------------标识码

        TKey.Text = Mid(Replace(funcMD5(I), "-", ""), 7, 17) + TH2.Text + TH3.Text + QNTH1
        '----------------------------------------
        Dim xosbJieGuo As Object = ApplicationEvent.xosb(QNTH4, Mid(Replace(funcMD5(I), "-", ""), 7, 17) + QNTH2 + QNTH3 + QNTH1, QNTH6)
        If xosbJieGuo = True Then
            ' Appends the edition suffix to the current title. BKey_Click removes the trial suffix
            ' before it appends the registered one.
            Me.Label8.Text = Me.Label8.Text & "-正式版"
            Me.Label10.Text = "您正在使用的是好运抽奖正式版。祝您使用愉快。"
            ZhuCeBool = True
            LKey.Visible = False
            LCDKey.Visible = False
            TKey.Visible = False
            TCDKey.Visible = False
            BKey.Visible = False
            P1.Visible = False
            LinkLabel1.Visible = False
            LinkLabel2.Visible = False
            Panel1.Visible = False
        ElseIf xosbJieGuo = False Then
            Me.Label8.Text = Me.Label8.Text & "-试用版"
            Me.Label10.Text = "您正在使用的是好运抽奖试用版。试用版有限制，只能在前30个号码中抽取。"
            ZhuCeBool = False
            LKey.Visible = True
            LCDKey.Visible = True
            TKey.Visible = True
            TCDKey.Visible = True
            BKey.Visible = True
            P1.Visible = True
            LinkLabel1.Visible = True
            LinkLabel2.Visible = True
            Panel1.Visible = True


        End If

        '------------------------------
    End Sub
    ''' <summary>
    ''' Runs the same WMI lookups as GetCPUID, GetMainBoardID and GetDiskID. Sobbes calls the first
    ''' two of these, and key() calls the Get versions.
    ''' </summary>
    Public Shared Function XoSSCPUID() As String
        Return GetMathingID("Win32_Processor", "ProcessorId")
    End Function

    Public Shared Function XoSSMainBoardID() As String
        Return GetMathingID("Win32_BaseBoard", "SerialNumber")
    End Function

    Public Shared Function XoSSDiskID() As String
        Return GetMathingID("Win32_DiskDrive", "SerialNumber")
    End Function
    ''' <summary>
    ''' Reads the settings row of qnbase once at startup. Q19 is the stored serial, Q22 the
    ''' auto-start switch, Q91 the draw state and Q105 the cover-window switch. Only the first
    ''' matching row is read, and with no row every flag keeps its earlier value.
    ''' </summary>
    Public Sub QiDong()
        Dim Err1 As String
        Err1 = ""
        Try
            Dim Dbcn As New OleDbConnection
            Dim dsCommand As OleDbCommand
            Dbcn.ConnectionString = DB_CnStr()
            Dbcn.Open()
            Dim Dtr As OleDbDataReader
            Dim sql As String = ""
            dsCommand = New OleDbCommand("select * from qnbase where Q0=1", Dbcn)
            Dtr = dsCommand.ExecuteReader
            If Dtr.Read Then
                '-----------------------------------
                If IsDBNull(Dtr("Q19")) Then
                    Err1 = ""
                Else
                    ' Q19 holds the serial that edit stored JiaMi-encoded. Decoding it here only
                    ' fills Err1, which the Catch filter at the end reads.
                    Err1 = JieMi(Dtr("Q19").ToString)

                End If
                '--------------自启动
                If IsDBNull(Dtr("Q22")) Then
                    ZiQiDong = False
                Else
                    ' Q22 = "0" means start minimised and open the draw window through Timer1.
                    If Dtr("Q22") = "0" Then
                        ZiQiDong = True
                    Else
                        ZiQiDong = False
                    End If

                End If
                '------------------------
                '------------------------------------------《 开始抽奖
                If IsDBNull(Dtr("Q91")) Then

                Else
                    ' A null, empty or "-1" Q91 means no draw has started, so Pb_Boole stays False
                    ' and Lb keeps the start text. "-2" and every other value count as a draw in
                    ' progress, and those two branches do the same thing.
                    If Dtr("Q91") = "" Then

                    ElseIf Dtr("Q91") = "-1" Then

                    ElseIf Dtr("Q91") = "-2" Then

                        Pb_Boole = True
                        Try
                            Me.Lb.Text = "继续当前抽奖"
                            Dim iPic_pb As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/b3.png")
                            Dim iiPic_Pb As New System.Drawing.Bitmap(iPic_pb)
                            iPic_pb.Dispose()
                            Me.Pb.BackgroundImage = iiPic_Pb
                        Catch ex As Exception

                        End Try

                    Else
                        '进行中
                        Pb_Boole = True
                        Try
                            Me.Lb.Text = "继续当前抽奖"
                            Dim iPic_pb As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/b3.png")
                            Dim iiPic_Pb As New System.Drawing.Bitmap(iPic_pb)
                            iPic_pb.Dispose()
                            Me.Pb.BackgroundImage = iiPic_Pb
                        Catch ex As Exception

                        End Try
                    End If
                End If
                ' The continue text is longer than the start text, so the label moves 13 pixels
                ' left. The reset handlers move it back by +13. The text check before every shift
                ' keeps this from being applied twice.
                If Lb.Text = "继续当前抽奖" Then
                    Lb.Left = Lb.Left - 13
                End If
                '------------------------------------------ 》结束抽奖
                If IsDBNull(Dtr("Q105")) Then

                Else
                    ' Q105 = "0" checks T105. That makes a draw that has not started open the
                    ' cover window Form9 instead of Form3.
                    If Dtr("Q105") = "0" Then
                        T105.Checked = True

                    Else
                        T105.Checked = False

                    End If
                End If
            End If
            Dtr.Close()

            Dbcn.Close()
            Dbcn = Nothing
        Catch ex As Exception When Err1 = ""

        End Try
    End Sub
    ''' <summary>
    ''' Expected serial for this machine. It is the MD5 of chenggong, built in Form1_Load, followed
    ''' by KeyStr, built by key(), so both must be set first. Under On Error Resume Next, a failure
    ''' skips the assignment and leaves KCDKeyStr unchanged.
    ''' </summary>
    Public Sub CDKey()
        On Error Resume Next
        Dim str1 As String
        str1 = chenggong & KeyStr
        ' Unlike Sobbes and key, the dashes are not removed here. The 17 characters taken from
        ' position 7 of the "XX-XX-..." string include dash separators.
        KCDKeyStr = Mid(funcMD5(str1), 7, 17)
    End Sub

    ''' <summary>
    ''' A second fingerprint, separate from Sobbes. It prefixes uint1 with "wangcheng", uses a
    ''' different fixed middle literal and leaves out the sys.ini values, so its 17-character code
    ''' differs from the one Sobbes shows. It overwrites TKey with that shorter code.
    ''' </summary>
    Public Sub key()
        Dim IO As UInteger
        Try
            Dim searcher As New ManagementObjectSearcher( _
            "SELECT * FROM Win32_DiskDrive Where Index = 0")
            For Each drive As ManagementObject In searcher.Get()
                IO = drive("signature")
            Next
        Catch ex As Exception

        End Try
        '-------------------------------------------------
        Dim I As String = ""
        Dim strrr As String
        Dim CPUID As String = GetCPUID()
        Dim MainBoardID As String = GetMainBoardID()
        Dim DiskID As String = "wangcheng" & uint1
        strrr = DiskID
        I = strrr & IO & "QuNengWenZiTuPian70" & CPUID & MainBoardID
        strrr = I
        '-------------------------标识码

        keyZhi = Mid(Replace(funcMD5(I), "-", ""), 7, 17)
        ' The three slices taken next cover characters 3 to 9, 7 to 15 and 10 to 15 of keyZhi, so
        ' characters 7 to 9 and 10 to 15 appear in more than one encoded part.
        TKey.Text = keyZhi
        ' Each JiaMi result is "_"-joined byte numbers. The three results are joined with no
        ' separator, so their boundaries cannot be recovered. Example: JiaMi("AB") gives "65_66".
        KeyStr = JiaMi(Mid(keyZhi, 3, 7)) & "" & JiaMi(Mid(keyZhi, 7, 9)) & JiaMi(Mid(keyZhi, 10, 6))
    End Sub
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
    ''' Shared by all six ID wrappers. When a WMI class has several instances, the order WMI returns
    ''' them in decides which value is used.
    ''' </summary>
    Public Shared Function GetMathingID(ByVal win32IDName As String, _
     ByVal PropertyName As String) As String
        Try
            Dim result As String = ""
            Dim mc As New ManagementClass(win32IDName)
            Dim moc As ManagementObjectCollection = mc.GetInstances
            For Each mo As ManagementObject In moc
                ' Returns the first non-empty value among the WMI instances. If a property value
                ' is Nothing, ToString throws and the whole call returns "unknow" without trying
                ' later instances. If every value is empty, the result is "".
                result = mo.Properties(PropertyName).Value.ToString
                If result <> "" Then Exit For
            Next
            moc = Nothing
            mc = Nothing
            Return result
        Catch
            Return "unknow"
        End Try
    End Function
    ''' <summary>
    ''' Encodes text as its UTF-8 bytes written in decimal and joined by "_". A non-ASCII character
    ''' gives several numbers: "中" gives "228_184_173". The function has no As clause, so callers
    ''' receive an Object.
    ''' </summary>
    Public Function JiaMi(ByVal JM As String)
        Dim ModInfo As String
        ModInfo = ""
        Try
            Dim ModX() As Byte
            Dim ModI As Integer
            ModX = System.Text.Encoding.UTF8.GetBytes(JM)
            For ModI = 0 To UBound(ModX)
                ModInfo = ModInfo & ModX(ModI) & "_"
            Next
            ' Drop the trailing "_". An empty input gives an empty byte array, and Left with
            ' length -1 throws. The catch then returns "".
            ModInfo = Strings.Left(ModInfo, Len(ModInfo) - 1)
        Catch ex As Exception
        End Try
        Return ModInfo
    End Function
    ''' <summary>
    ''' Inverse of JiaMi: "65_66" decodes to "AB". An empty string, a non-numeric part or a value
    ''' above 255 makes CByte throw, and the result is "".
    ''' </summary>
    Public Function JieMi(ByVal JM As String)
        Dim ModInfo As String
        Dim ModX() As Byte
        ModInfo = ""
        Try
            Dim ModY() As String
            Dim ModI As Integer
            ModY = Split(JM, "_")
            ' ReDim Preserve on the still-empty array sizes it to one byte per "_" part.
            ReDim Preserve ModX(UBound(ModY))
            For ModI = 0 To UBound(ModY)
                ModX(ModI) = CByte(ModY(ModI))
            Next
            ' Bytes that do not form valid UTF-8 decode to replacement characters rather than
            ' throwing.
            ModInfo = System.Text.Encoding.UTF8.GetString(ModX)
        Catch ex As Exception
        End Try
        Return ModInfo
    End Function
    ''' <summary>
    ''' Every hash in this form goes through here. Because of the Trim, "abc " and "abc" hash the
    ''' same.
    ''' </summary>
    Function funcMD5(ByVal str As String) As String
        Dim md5Hasher As HashAlgorithm = CType(CryptoConfig.CreateFromName("MD5"), HashAlgorithm)
        Dim str1 As String = Trim(str)
        ' Hashes the trimmed text as UTF-16LE. BitConverter output is upper-case hex pairs joined
        ' by "-": 16 bytes give 47 characters, or 32 with the dashes removed.
        Dim inArray As Byte() = md5Hasher.ComputeHash(New System.Text.UnicodeEncoding().GetBytes(str1))
        funcMD5 = BitConverter.ToString(inArray)
    End Function
    ''' <summary>
    ''' Registration. The entered serial is verified through ApplicationEvent.Ocdb against the
    ''' machine code in TKey. On success it is written to the hao table, to sys.ini and to qnbase
    ''' q19, so the next TFBV and Sobbes read it.
    ''' </summary>
    Private Sub BKey_Click(sender As Object, e As EventArgs) Handles BKey.Click
        TCDKey.Text = ApplicationEvent.ZiFu(TCDKey.Text)
        If TCDKey.Text = "" Then
            MsgBox("序列号不能为空")
            Exit Sub
        End If
        ' 28 is the only accepted length, checked after ApplicationEvent.ZiFu has rewritten the
        ' text.
        If Len(Me.TCDKey.Text) <> 28 Then
            MsgBox("序列号位数非法")
            Exit Sub
        End If
        Dim QUZSHArr() As Object
        Dim Error1 As Object
        ' Splits on "-". Only the last part is used, and with no dash it is the whole 28-character
        ' text.
        QUZSHArr = Split(Me.TCDKey.Text, "-")
        ' The last "-" segment of the serial is passed as Q6Str, which is an Integer. A
        ' non-numeric segment makes that conversion throw.
        Error1 = ApplicationEvent.Ocdb(QUZSHArr(UBound(QUZSHArr)), TKey.Text, TCDKey.Text)
        If Error1 = True Then
            ' The three Mid calls take TH2, TH3 and QNTH1 back out of the 29-character machine
            ' code. InHao writes the database row and sys.ini before edit stores the serial in
            ' q19.
            InHao(Me.TKey.Text, TCDKey.Text, Mid(TKey.Text, 18, 4), Mid(TKey.Text, 22, 4), Mid(TKey.Text, 26, 4), QUZSHArr(UBound(QUZSHArr)), Format(Now, "yyyy-MM-dd hh:mm:ss"))
            '-------------修改数据库
            Call edit()
            ' Once registered, the machine-code and serial controls, the links, both panels and
            ' Button3 are hidden.
            LKey.Visible = False
            LCDKey.Visible = False
            TKey.Visible = False
            TCDKey.Visible = False
            BKey.Visible = False
            P1.Visible = False
            Try
                Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/good.png")
                Dim iiPic As New System.Drawing.Bitmap(iPic)
                iPic.Dispose()
                Me.P1.Image = iiPic
            Catch ex As Exception

            End Try

            LinkLabel1.Visible = False
            LinkLabel2.Visible = False
            Panel1.Visible = False
            Panel2.Visible = False
            Button3.Visible = False

            ' Replace removes the trial suffix first, so the title ends with a single edition
            ' suffix.
            Me.Label8.Text = Replace(Me.Label8.Text, "-试用版", "") & "-正式版"
            Me.Label10.Text = "您正在使用的是好运抽奖正式版。祝您使用愉快。"
            ZhuCeBool = True
            MsgBox("恭喜您注册成功，请尽情使用吧。")
        ElseIf Error1 = False Then
            ' On a wrong serial the trial state stays, P1 shows the failure image, and nothing is
            ' written.
            ZhuCeBool = False
            Me.Label10.Text = "您正在使用的是好运抽奖试用版。试用版有限制，只能在前30个号码中抽取。"
            Try
                Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/delete.png")
                Dim iiPic As New System.Drawing.Bitmap(iPic)
                iPic.Dispose()
                Me.P1.Image = iiPic
            Catch ex As Exception

            End Try
            MsgBox("您输入的序列号有误，请联系我们解决。" & vbCrLf & vbCrLf & LianXi)

        End If

    End Sub
    ''' <summary>
    ''' Stores a successful registration in two places. First it inserts a row in hao with the
    ''' machine code, the serial, the three 4-character parts, the last serial segment, the time and
    ''' the computer name. Then it writes a new sys.ini as one JiaMi string over lines Q3, Q4, Q5,
    ''' Q6, Q1, Q2, Q7, "1000" and the computer name, the order TFBV's indices 0 to 5 expect.
    ''' </summary>
    Public Sub InHao(ByVal Q1Str As String, ByVal Q2Str As String, ByVal Q3Str As String, ByVal Q4Str As String, ByVal Q5Str As String, ByVal Q6Str As Integer, ByVal Q7Str As Date)

        '----------------------------
        Dim Dbcn As New OleDbConnection
        Dim dsCommand As OleDbCommand
        Dbcn.ConnectionString = DB_CnStr()
        Dbcn.Open()
        '-----------------------------
        Dim sqlstr As String
        ' OLE DB binds "?" markers by position, not by name. The AddWithValue calls must stay in
        ' column order Q1 to Q7 and then q9. Q8 and q10 are fixed literals in the SQL.
        sqlstr = "insert into hao(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,q9,q10) values(?,?,?,?,?,?,?,'1000',?,'')"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.Parameters.AddWithValue("@Q1", Q1Str)
        dsCommand.Parameters.AddWithValue("@Q2", Q2Str)
        dsCommand.Parameters.AddWithValue("@Q3", Q3Str)
        dsCommand.Parameters.AddWithValue("@Q4", Q4Str)
        dsCommand.Parameters.AddWithValue("@Q5", Q5Str)
        ' Q6Str arrives as an Integer, so a segment such as "0042" is stored as "42".
        dsCommand.Parameters.AddWithValue("@Q6", CStr(Q6Str))
        dsCommand.Parameters.AddWithValue("@Q7", Format(Q7Str, "yyyy-MM-dd hh:mm:ss"))
        dsCommand.Parameters.AddWithValue("@Q9", SystemInformation.ComputerName)
        dsCommand.ExecuteNonQuery()
        Dbcn.Close()
        Dbcn = Nothing
        '-----------------------------连接
        '--------------------shuju.ini-------------------------------------
        Dim strWriter As StreamWriter = New StreamWriter(Application.StartupPath + "/images/sys/sys.ini", False, System.Text.Encoding.UTF8)
        ' Trim(Q6Str) turns the Integer back into text, and Trim(Q7Str) writes the date in the
        ' current culture's default format.
        strWriter.Write(Me.JiaMi(Trim(Q3Str) & vbCrLf & Trim(Q4Str) & vbCrLf & Trim(Q5Str) & vbCrLf & Trim(Q6Str) & vbCrLf & Trim(Q1Str) & vbCrLf & Trim(Q2Str) & vbCrLf & Trim(Q7Str) & vbCrLf & "1000" & vbCrLf & SystemInformation.ComputerName))
        strWriter.Close()
        strWriter.Dispose()

    End Sub
    ''' <summary>
    ''' Writes one text value into column Q of the settings row. Example: QZhi "a'b" produces set
    ''' [q19]='a''b'.
    ''' </summary>
    Public Sub EditQNBase(ByVal Q As String, ByVal QZhi As String)
        Dim Dbcn As New OleDbConnection
        Dim dsCommand As OleDbCommand
        Dbcn.ConnectionString = DB_CnStr()
        Dbcn.Open()
        ' Only the value has its quotes doubled. The column name is placed inside the brackets as
        ' given, so callers pass fixed names only.
        QZhi = Replace(QZhi, "'", "''")
        dsCommand = New OleDbCommand
        Dim sqlstr As String
        sqlstr = "update qnbase set [" & Q & "]='" & QZhi & "' where [q0]=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()
        Dbcn.Close()
        Dbcn = Nothing
    End Sub
    ''' <summary>
    ''' Stores the serial JiaMi-encoded in q19, which QiDong decodes on the next start.
    ''' </summary>
    Public Sub edit()
        Call EditQNBase("q19", JiaMi(TCDKey.Text))
    End Sub
    ''' <summary>
    ''' Builds the same text as DB_CnStr.
    ''' </summary>
    Public Function SqlStr_() As String
        SqlStr_ = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Function
    ''' <summary>
    ''' Each database method opens its own connection with this string and closes it when it is
    ''' done. The Jet 4.0 OLE DB provider is available only to 32-bit processes.
    ''' </summary>
    Public Function DB_CnStr() As String
        DB_CnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Function
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/about.htm")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/show.aspx?id=630")
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/show.aspx?id=777")
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        System.Diagnostics.Process.Start("http://lottery-app.example/haoyun")
    End Sub

    ''' <summary>
    ''' This is a one-shot tick: it opens the draw or cover window once and then disables itself.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            ' Form9 opens only when T105 is checked and no draw is in progress. In every other
            ' case Form3 opens. Pb_Click and Lb_Click repeat this same rule.
            If T105.Checked Then
                If Pb_Boole Then
                    Form3.Show()
                    Form3.Focus()
                Else
                    Form9.Show()
                    Form9.Focus()
                End If

            Else

                Form3.Show()
                Form3.Focus()
            End If

        Catch ex As Exception

        End Try


        ' Disabled after the Try block, so a failure while opening a window still stops further
        ' ticks.
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Display width: characters with a code above 256 count as 2 and all others as 1. Example:
    ''' "a中" gives 3.
    ''' </summary>
    Private Function LenCLong(ByVal ps As String)
        Dim i As Int32
        Dim c As Int32
        For i = 1 To Len(ps)
            ' AscW returns the UTF-16 code. 256 itself counts as 1, and every code from 257 upward
            ' counts as 2; "é" (233) counts 1.
            If AscW(Mid$(ps, i, 1)) > 256 Then
                c = c + 2
            Else
                c = c + 1
            End If
        Next
        Return c
    End Function

    ''' <summary>
    ''' Opens the registration panel and hides its own button, and Panel3_Click reverses both. It
    ''' does nothing once the copy is registered.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Not ZhuCeBool Then
            Panel2.Visible = True
            Button3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' F10 in the serial box opens Form12 and restores it if it was minimised.
    ''' </summary>
    Private Sub TCDKey_KeyUp(sender As Object, e As KeyEventArgs) Handles TCDKey.KeyUp
        If e.KeyCode = Keys.F10 Then
            Form12.Show()
            Form12.WindowState = FormWindowState.Normal
            Form12.Focus()
        End If
    End Sub

    Private Sub TCDKey_TextChanged(sender As Object, e As EventArgs) Handles TCDKey.TextChanged

        ' Setting Text puts the caret back at the start, so it is moved to the end. The second
        ' TextChanged finds the text already upper case and does not loop.
        Me.TCDKey.Text = UCase(Me.TCDKey.Text)
        Me.TCDKey.SelectionStart = Me.TCDKey.Text.Length
    End Sub

    Private Sub ZuiXiaoHua_Click(sender As Object, e As EventArgs) Handles ZuiXiaoHua.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Hover swaps in the highlighted image and leave restores the plain one. GuanBi, Pa to Pd and
    ''' La to Ld use the same pairing.
    ''' </summary>
    Private Sub ZuiXiaoHua_MouseHover(sender As Object, e As EventArgs) Handles ZuiXiaoHua.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/zuixiao_bg.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.ZuiXiaoHua.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ZuiXiaoHua_MouseLeave(sender As Object, e As EventArgs) Handles ZuiXiaoHua.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/zuixiao.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.ZuiXiaoHua.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GuanBi_Click(sender As Object, e As EventArgs) Handles GuanBi.Click
        Me.Close()
    End Sub

    Private Sub GuanBi_MouseHover(sender As Object, e As EventArgs) Handles GuanBi.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/guanbi_bg.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.GuanBi.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GuanBi_MouseLeave(sender As Object, e As EventArgs) Handles GuanBi.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/guanbi.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.GuanBi.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Places the form so that the cursor's screen point minus oPointClicked becomes its top-left
    ''' corner.
    ''' </summary>
    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If bFormDragging = True Then
            Dim oPointMoveTo As Point
            oPointMoveTo = Me.PointToScreen(New Point(e.X, e.Y))
            ' Example: pressed at client point (10, 5) with the cursor now at screen point (300,
            ' 200), the form moves to (290, 195).
            oPointMoveTo.Offset(oPointClicked.X * -1, oPointClicked.Y * -1)
            Me.Location = oPointMoveTo
        End If

    End Sub
    ''' <summary>
    ''' Attached in New. Stores the press point in client coordinates, which MouseMove subtracts.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        oPointClicked = New Point(e.X, e.Y)
        bFormDragging = True
    End Sub
    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        bFormDragging = False
    End Sub

    ''' <summary>
    ''' Opens Form4 with the settings title. La does the same, while Pd and Ld set the data title;
    ''' apart from the title, these four handlers match.
    ''' </summary>
    Private Sub Pa_Click(sender As Object, e As EventArgs) Handles Pa.Click
        Form4.LTit.Text = "登录抽奖设置"
        Form4.Show()
        Form4.WindowState = FormWindowState.Normal
        Form4.Focus()
        If Not ZhuCeBool Then
            ' JSQInt counts clicks in trial mode and is not stored, so it starts from zero on each
            ' launch. At 30 clicks the registration panel replaces the register button.
            JSQInt = JSQInt + 1
            ' The test is >= 30 rather than = 30, so every click after the 30th opens the panel
            ' again if Panel3 closed it.
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False

            End If
        End If
    End Sub

    Private Sub Pa_MouseHover(sender As Object, e As EventArgs) Handles Pa.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/a2.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pa.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Pa_MouseLeave(sender As Object, e As EventArgs) Handles Pa.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/a1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pa.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Start or continue the draw. It shows the trial notice when unregistered, opens Form3 or
    ''' Form9, then marks the draw as in progress and switches Pb and Lb to the continue state.
    ''' </summary>
    Private Sub Pb_Click(sender As Object, e As EventArgs) Handles Pb.Click
        If Not ZhuCeBool Then
            MsgBox("您正在使用的是好运抽奖试用版。" & vbCrLf & vbCrLf & "试用版有限制，只能在前30个号码中抽取。 " & vbCrLf & vbCrLf & LianXi)
        End If
        ' The window choice uses Pb_Boole as it was before this click. Only after that is the draw
        ' marked as in progress.
        Try
            If T105.Checked Then
                If Pb_Boole Then
                    Form3.Show()
                    Form3.Focus()
                Else
                    Form9.Show()
                    Form9.Focus()
                End If

            Else

                Form3.Show()
                Form3.Focus()
            End If

        Catch ex As Exception

        End Try

        Pb_Boole = True

        Try
            ' Checking the text first keeps the 13-pixel move from being applied again on a second
            ' click.
            If Lb.Text <> "继续当前抽奖" Then
                Me.Lb.Text = "继续当前抽奖"
                Lb.Left = Lb.Left - 13
            End If

            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b3.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pb.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' While a draw is in progress the hover image is b4, otherwise b2. The inner Return skips the
    ''' b2 load, even when b4 fails to load.
    ''' </summary>
    Private Sub Pb_MouseHover(sender As Object, e As EventArgs) Handles Pb.MouseHover
        Try
            If Pb_Boole Then
                Try
                    Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b4.png")
                    Dim iiPic As New System.Drawing.Bitmap(iPic)
                    iPic.Dispose()
                    Me.Pb.BackgroundImage = iiPic
                    Return
                Catch ex As Exception
                    Return
                End Try
            End If
            Dim iPic2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b2.png")
            Dim iiPic2 As New System.Drawing.Bitmap(iPic2)
            iPic2.Dispose()
            Me.Pb.BackgroundImage = iiPic2

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leave restores b3 for a draw in progress and b1 otherwise, the same images that QiDong and
    ''' the start and reset handlers set.
    ''' </summary>
    Private Sub Pb_MouseLeave(sender As Object, e As EventArgs) Handles Pb.MouseLeave
        Try
            If Pb_Boole Then
                Try
                    Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b3.png")
                    Dim iiPic As New System.Drawing.Bitmap(iPic)
                    iPic.Dispose()
                    Me.Pb.BackgroundImage = iiPic
                    Return
                Catch ex As Exception
                    Return
                End Try
            End If
            Dim iPic2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b1.png")
            Dim iiPic2 As New System.Drawing.Bitmap(iPic2)
            iPic2.Dispose()
            Me.Pb.BackgroundImage = iiPic2

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' New draw. After a Yes, the reset runs on Timer2's next tick. The trial notice appears before
    ''' the question, and in trial mode the click counts even when the answer is No.
    ''' </summary>
    Private Sub Pc_Click(sender As Object, e As EventArgs) Handles Pc.Click
        If Not ZhuCeBool Then
            MsgBox("您正在使用的是好运抽奖试用版。" & vbCrLf & vbCrLf & "试用版有限制，只能在前30个号码中抽取。 " & vbCrLf & vbCrLf & LianXi)
        End If
        Dim a As MsgBoxResult

        a = MsgBox("是否开启新的抽奖？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If a = vbYes Then
            ' The reset itself runs in Timer2_Tick, not here.
            Timer2.Enabled = True
        End If

        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False
            End If
        End If
    End Sub

    Private Sub Pc_MouseHover(sender As Object, e As EventArgs) Handles Pc.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/c2.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pc.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Pc_MouseLeave(sender As Object, e As EventArgs) Handles Pc.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/c1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pc.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Pd_Click(sender As Object, e As EventArgs) Handles Pd.Click
        Form4.LTit.Text = "登录查看抽奖数据"
        Form4.Show()
        Form4.WindowState = FormWindowState.Normal
        Form4.Focus()
        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False
            End If
        End If
    End Sub

    Private Sub Pd_MouseHover(sender As Object, e As EventArgs) Handles Pd.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/d2.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pd.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Pd_MouseLeave(sender As Object, e As EventArgs) Handles Pd.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/d1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pd.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/help.htm")
    End Sub

    ''' <summary>
    ''' Closes the registration panel and shows Button3 again.
    ''' </summary>
    Private Sub Panel3_Click(sender As Object, e As EventArgs) Handles Panel3.Click
        Panel2.Visible = False
        Button3.Visible = True
    End Sub

    ''' <summary>
    ''' Label twin of Pa_Click, with the same title and counting.
    ''' </summary>
    Private Sub La_Click(sender As Object, e As EventArgs) Handles La.Click
        Form4.LTit.Text = "登录抽奖设置"
        Form4.Show()
        Form4.WindowState = FormWindowState.Normal
        Form4.Focus()
        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Label twin of Pb_Click, without the trial notice.
    ''' </summary>
    Private Sub Lb_Click(sender As Object, e As EventArgs) Handles Lb.Click
        Try
            If T105.Checked Then
                If Pb_Boole Then
                    Form3.Show()
                    Form3.Focus()
                Else
                    Form9.Show()
                    Form9.Focus()
                End If

            Else

                Form3.Show()
                Form3.Focus()
            End If

        Catch ex As Exception

        End Try

        Pb_Boole = True

        Try
            If Lb.Text <> "继续当前抽奖" Then
                Me.Lb.Text = "继续当前抽奖"
                Lb.Left = Lb.Left - 13
            End If

            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b3.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pb.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Label twin of Pc_Click, without the trial notice.
    ''' </summary>
    Private Sub Lc_Click(sender As Object, e As EventArgs) Handles Lc.Click
        Dim a As MsgBoxResult

        a = MsgBox("是否开启新的抽奖？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If a = vbYes Then
            Timer2.Enabled = True
        End If

        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Label twin of Pd_Click, with the same title and counting.
    ''' </summary>
    Private Sub Ld_Click(sender As Object, e As EventArgs) Handles Ld.Click
        Form4.LTit.Text = "登录查看抽奖数据"
        Form4.Show()
        Form4.WindowState = FormWindowState.Normal
        Form4.Focus()
        If Not ZhuCeBool Then
            JSQInt = JSQInt + 1
            If JSQInt >= 30 Then
                Panel2.Visible = True
                Button3.Visible = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Hovering the label changes the picture box Pa, so label and picture highlight together. Lb,
    ''' Lc and Ld do the same for Pb, Pc and Pd.
    ''' </summary>
    Private Sub La_MouseHover(sender As Object, e As EventArgs) Handles La.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/a2.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pa.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    Private Sub La_MouseLeave(sender As Object, e As EventArgs) Handles La.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/a1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pa.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Lb_MouseHover(sender As Object, e As EventArgs) Handles Lb.MouseHover
        Try
            If Pb_Boole Then
                Try
                    Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b4.png")
                    Dim iiPic As New System.Drawing.Bitmap(iPic)
                    iPic.Dispose()
                    Me.Pb.BackgroundImage = iiPic
                    Return
                Catch ex As Exception
                    Return
                End Try
            End If
            Dim iPic2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b2.png")
            Dim iiPic2 As New System.Drawing.Bitmap(iPic2)
            iPic2.Dispose()
            Me.Pb.BackgroundImage = iiPic2

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Lb_MouseLeave(sender As Object, e As EventArgs) Handles Lb.MouseLeave
        Try
            If Pb_Boole Then
                Try
                    ' The text changes here without the 13-pixel shift that the other handlers
                    ' pair with it.
                    Lb.Text = "继续当前抽奖"
                    Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b3.png")
                    Dim iiPic As New System.Drawing.Bitmap(iPic)
                    iPic.Dispose()
                    Me.Pb.BackgroundImage = iiPic
                    Return
                Catch
                    Return
                End Try
            End If
            Lb.Text = "启动抽奖"
            Dim iPic2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b1.png")
            Dim iiPic2 As New System.Drawing.Bitmap(iPic2)
            iPic2.Dispose()
            Me.Pb.BackgroundImage = iiPic2

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Lc_MouseHover(sender As Object, e As EventArgs) Handles Lc.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/c2.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pc.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Lc_MouseLeave(sender As Object, e As EventArgs) Handles Lc.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/c1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pc.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Ld_MouseHover(sender As Object, e As EventArgs) Handles Ld.MouseHover
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/d2.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pd.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Ld_MouseLeave(sender As Object, e As EventArgs) Handles Ld.MouseLeave
        Try
            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/d1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pd.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens Form11 and restores it if it was minimised.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Form11.Show()
        Form11.WindowState = FormWindowState.Normal
        Form11.Focus()

    End Sub

    Private Sub Panel4_Click(sender As Object, e As EventArgs) Handles Panel4.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/3.htm")
    End Sub

    Private Sub Panel5_Click(sender As Object, e As EventArgs) Handles Panel5.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/5.htm")
    End Sub

    Private Sub Panel6_Click(sender As Object, e As EventArgs) Handles Panel6.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/7.htm")
    End Sub

    Private Sub Panel7_Click(sender As Object, e As EventArgs) Handles Panel7.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/8.htm")
    End Sub

    Private Sub TH3_TextChanged(sender As Object, e As EventArgs) Handles TH3.TextChanged
        TH3.Text = UCase(TH3.Text)
    End Sub

    ''' <summary>
    ''' TFBV sets TH2 and TH3 before Sobbes reads them, so the machine code always contains their
    ''' upper-case form.
    ''' </summary>
    Private Sub TH2_TextChanged(sender As Object, e As EventArgs) Handles TH2.TextChanged
        TH2.Text = UCase(TH2.Text)
    End Sub

    Private Sub TH1_TextChanged(sender As Object, e As EventArgs) Handles TH1.TextChanged
        TH1.Text = UCase(TH1.Text)
    End Sub

    ''' <summary>
    ''' Copies the two label texts, then the machine code on a new line, to the clipboard through
    ''' the TCopy box with SelectAll and then Copy.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        TCopy.Text = Label49.Text + Label50.Text + vbCrLf + TKey.Text
        TCopy.SelectAll()
        TCopy.Copy()
        MsgBox("机器码复制成功，请粘贴给好运抽奖官方客服注册。")
    End Sub

    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label14.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/wxsq.htm")
    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/wxsq.htm")
    End Sub

    Private Sub Panel12_Click(sender As Object, e As EventArgs) Handles Panel12.Click
        Dim a As MsgBoxResult

        a = MsgBox("是否初始化？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If a = vbYes Then

        Else
            Exit Sub
        End If
        ' Reset: q91 goes back to "-1", q92 to "0", and mingdan q5 flags are cleared. Unlike
        ' Timer2_Tick, q181 is left as it is.
        Pb_Boole = False

        Try
            If Lb.Text <> "启动抽奖" Then
                Me.Lb.Text = "启动抽奖"
                Lb.Left = Lb.Left + 13
            End If

            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pb.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

        Dim sqlstr As String
        Dim Dbcn As New OleDbConnection
        Dbcn.ConnectionString = DB_CnStr()
        Dbcn.Open()
        Dim dsCommand As New OleDbCommand
        sqlstr = "update qnbase set [q91]='-1',[q92]='0' where [q0]=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()


        ' Clears every flagged mingdan row so that all entries can be drawn again.
        sqlstr = "update mingdan set [q5]=0 where q5=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()

        Dbcn.Close()
        Dbcn = Nothing
        Try
            ' Only Form9 opens after this reset; with T105 unchecked no window opens.
            If T105.Checked Then
                Form9.Show()
                Form9.Focus()

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Panel11_Click(sender As Object, e As EventArgs) Handles Panel11.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/wxsq.htm")
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/vendorsoft.htm")
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/vendorsoft.htm")
    End Sub

    Private Sub Panel9_Click(sender As Object, e As EventArgs) Handles Panel9.Click
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/vendorsoft.htm")
    End Sub

    ''' <summary>
    ''' Repeats Panel12_Click step for step, so the two resets stay identical only while both are
    ''' changed together.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim a As MsgBoxResult

        a = MsgBox("是否初始化？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If a = vbYes Then

        Else
            Exit Sub
        End If

        Pb_Boole = False
        Try
            If Lb.Text <> "启动抽奖" Then
                Me.Lb.Text = "启动抽奖"
                ' The +13 move undoes the -13 that came with the continue text.
                Lb.Left = Lb.Left + 13
            End If

            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b1.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pb.BackgroundImage = iiPic
        Catch ex As Exception

        End Try

        Dim sqlstr As String
        Dim Dbcn As New OleDbConnection
        Dbcn.ConnectionString = DB_CnStr()
        Dbcn.Open()
        Dim dsCommand As New OleDbCommand
        sqlstr = "update qnbase set [q91]='-1',[q92]='0' where [q0]=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()


        sqlstr = "update mingdan set [q5]=0 where q5=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()

        Dbcn.Close()
        Dbcn = Nothing
        Try
            If T105.Checked Then
                Form9.Show()
                Form9.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the new-draw reset that Pc_Click and Lc_Click schedule, then opens a draw window
    ''' straight away.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Disabled first so the reset runs only once per enable.
        Timer2.Enabled = False
        ' A new draw opens at once, so the state is "in progress" rather than "not started".
        Pb_Boole = True
        Try
            If Lb.Text <> "继续当前抽奖" Then
                Me.Lb.Text = "继续当前抽奖"
                Lb.Left = Lb.Left - 13
            End If

            Dim iPic As System.Drawing.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/b3.png")
            Dim iiPic As New System.Drawing.Bitmap(iPic)
            iPic.Dispose()
            Me.Pb.BackgroundImage = iiPic
        Catch ex As Exception

        End Try
        Dim sqlstr As String
        Dim Dbcn As New OleDbConnection
        Dbcn.ConnectionString = DB_CnStr()
        Dbcn.Open()
        Dim dsCommand As New OleDbCommand
        ' q91 "-1" reads as "not started" in QiDong. This reset also zeroes q181.
        sqlstr = "update qnbase set [q91]='-1',[q92]='0',[q181]='0' where [q0]=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()


        sqlstr = "update mingdan set [q5]=0 where q5=1"
        dsCommand = New OleDbCommand(sqlstr, Dbcn)
        dsCommand.ExecuteNonQuery()

        Dbcn.Close()
        Dbcn = Nothing
        Try
            ' Unlike Timer1_Tick and the start handlers, this opens Form9 whenever T105 is
            ' checked, even though Pb_Boole is now True. Otherwise it opens Form3.
            If T105.Checked Then
                Form9.Show()
                Form9.Focus()
            Else
                Form3.Show()
                Form3.Focus()
            End If
        Catch ex As Exception

        End Try


    End Sub


End Class
