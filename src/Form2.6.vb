' Handles edits on a settings form, saving each change through EditQNBase under a "Q" key, or
' through EditTextSub under a "q" key with 1, for picked images and sounds. Every Changed handler
' saves only while isFirstPostBack is True. Picked images and sounds are stored as paths relative
' to Application.StartupPath. Files from outside that folder are first copied, or shrunk and
' saved, into its images or Music folder, and each handler then previews the result.
' OpenFileDialog1, FontDialog1, SoundPlayer and the MCI alias "music" are shared by all handlers,
' so only one MCI sound plays at a time.
Imports ADODB
Imports System.Data.OleDb
Imports System.Management
Imports System.Media

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picks the image for key q1 and shows a scaled copy of it on Button1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' FileName is cleared first, so a cancelled dialog leaves it "" and the If below skips
            ' all work; the ShowDialog result itself is not checked.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName <> "" Then
                Dim pic1 As String
                ' With StartupPath "C:\App" and file "C:\App\images\a.png", removing StartupPath
                ' leaves "\images\a.png", characters 2 to 7 are "images", and pic1 becomes
                ' "images\a.png".
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    pic1 = Microsoft.VisualBasic.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, "")) - 1)
                Else
                    Dim dit As String
                    ' Any other file is shrunk by GetMinPic and saved into the program's images
                    ' folder under its own file name, so that folder must already exist.
                    dit = Application.StartupPath + "/images/"
                    Dim srcPic As Image = Image.FromFile(OpenFileDialog1.FileName)
                    Dim picload As Image = GetMinPic(srcPic)
                    picload.Save(dit + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                    picload.Dispose()
                    ' Both images are disposed so the picked file is no longer held open.
                    srcPic.Dispose()
                    picload = Nothing
                    pic1 = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                ' The path is saved before the preview, so a preview failure in the inner Try
                ' still leaves the setting stored.
                EditTextSub(pic1, "q1", 1)
                Try
                    Dim image1 As Image = Image.FromFile(Application.StartupPath + "/" + pic1)
                    ' The preview is 2 pixels smaller than the button in each dimension, e.g. a
                    ' 100x40 button gets a 98x38 bitmap.
                    Dim bmp As New Bitmap(image1, Button1.Width - 2, Button1.Height - 2)
                    ' Disposing the loaded image right after copying it releases the file under
                    ' images, which a later pick may overwrite.
                    image1.Dispose()
                    Dim oldImg As Image = Button1.Image
                    Button1.Image = bmp
                    ' The old button image is disposed only after the new one is assigned, so the
                    ' button never points to a disposed image.
                    If oldImg IsNot Nothing Then oldImg.Dispose()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            ' Any outer failure is shown with an extra line of advice and LianXi appended.
            MsgBox(ex.Message + vbNewLine + "请关闭抽奖界面后重试。" + vbNewLine + vbNewLine + LianXi)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the displayed text of the selection, not its index, under Q2.
    ''' </summary>
    Private Sub T2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T2.SelectedIndexChanged
        ' While isFirstPostBack is False the change is not saved.
        If isFirstPostBack Then
            EditQNBase("Q2", T2.Text)
        End If
    End Sub
    ''' <summary>
    ''' The stored value is inverted: checked saves "0" and unchecked saves "1".
    ''' </summary>
    Private Sub T5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T5.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T5.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q5", tmp)
        End If
    End Sub
    ''' <summary>
    ''' Keeps T7 at least T6. With T6 raised to 5 while T7 is 3, T7 becomes 5, which raises
    ''' T7_ValueChanged and saves Q7 = 5 before Q6 = 5 is saved here.
    ''' </summary>
    Private Sub T6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T6.ValueChanged
        If isFirstPostBack Then
            If T7.Value < T6.Value Then
                T7.Value = T6.Value
            End If
            EditQNBase("Q6", T6.Value)
        End If
    End Sub
    ''' <summary>
    ''' If T7 is set below T6 it is put back to T6; that assignment raises this handler again, so Q7
    ''' is saved with T6's value.
    ''' </summary>
    Private Sub T7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T7.ValueChanged
        If isFirstPostBack Then
            If T7.Value < T6.Value Then
                T7.Value = T6.Value
            End If
            EditQNBase("Q7", T7.Value)
        End If
    End Sub

    ''' <summary>
    ''' Picks the sound stored under key q17 and plays it at once as a preview.
    ''' </summary>
    Private Sub B4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B4.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "声音文件(*.wav,.mp3)|*.wav;*.mp3"
            OpenFileDialog1.ShowDialog()
            Dim path As String = Application.StartupPath
            Dim poft1 As String = OpenFileDialog1.FileName
            If poft1 <> "" Then

                ' A file under the program folder is stored by its path relative to that folder.
                ' Any other file is copied into Music, overwriting a file of the same name, and
                ' stored as "Music/" plus its name. Music must exist, and any error here is
                ' shown in a message.
                If Microsoft.VisualBasic.Left(poft1, Len(path)) = path Then poft1 = Microsoft.VisualBasic.Right(Replace(poft1, path, ""), Len(Replace(poft1, path, "")) - 1) Else System.IO.File.Copy(poft1, Application.StartupPath + "/Music/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName), True) : poft1 = "Music/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)

                ' The stored path is the relative one, which PlayMidiFile resolves against the
                ' program folder.
                EditTextSub(poft1, "q17", 1)
                PlayMidiFile(poft1)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Plays a .wav file through SoundPlayer; an empty path or any other extension only stops the
    ''' current sound.
    ''' </summary>
    Public Sub PlayFile(ByVal WavPath As String)
        ' 判断播放文件路径是否为空 
        If WavPath = "" Then
            SoundPlayer.Stop()
            Return
        End If
        ' 判断播放文件是否为Wav文件 
        If Microsoft.VisualBasic.Right(WavPath, 4).ToLower <> ".wav" Then
            SoundPlayer.Stop()
            Return
        End If
        ' 设置Wav播放文件路径 
        SoundPlayer.SoundLocation = WavPath
        ' Load reads the file synchronously, so a missing or bad file is caught here and playback
        ' is stopped; Play then starts the sound without waiting for it to end.
        Try
            ' 载入Wav文件 
            SoundPlayer.Load()
            ' 播放Wav文件 
            SoundPlayer.Play()
        Catch ex As Exception
            ' 出错时终止Wav播放 
            SoundPlayer.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' Resolves a stored relative path and plays it: .wav through PlayFile, .mp3 through MCI under
    ''' the alias "music". Any other extension does nothing.
    ''' </summary>
    Private Function PlayMidiFile(ByVal MusicFile As String) As Boolean
        Try
            ' The stored path is relative to the program folder, not to the working directory.
            MusicFile = Application.StartupPath + "/" + MusicFile
            ' 判断MIDI文件是否存在 
            If Not System.IO.File.Exists(MusicFile) Then Return False
            ' The result is set only in the .mp3 branch; a missing file, a .wav or any exception
            ' returns False.
            If Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".wav" Then
                PlayFile(MusicFile)
            ElseIf Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".mp3" Then
                ' 停止MIDI播放并关闭文件（停止其他音乐的播放） 
                mciSendStringA("stop music", "", 0, 0)
                ' The alias is stopped and closed before it is opened again, so that the new open
                ' can reuse the name "music" and only one MCI sound plays.
                mciSendStringA("close music", "", 0, 0)
                ' 打开文件 
                mciSendStringA("open """ & MusicFile & """ alias music", "", 0, 0)
                ' 播放音乐 
                PlayMidiFile = mciSendStringA("play music", "", 0, 0) = 0
            End If
        Catch ex As Exception
        End Try
        ' Returns the value assigned in the .mp3 branch: True only if MCI "play music" returned 0.
        Return PlayMidiFile
    End Function
    ''' <summary>
    ''' Returns True when "stop music" succeeds and always closes the alias; a .wav started by
    ''' PlayFile is not affected.
    ''' </summary>
    Private Function StopMidi() As Boolean
        ' 停止MIDI播放并关闭MIDI文件 
        StopMidi = mciSendStringA("stop music", "", 0, 0) = 0
        mciSendStringA("close music", "", 0, 0)
    End Function

    ''' <summary>
    ''' Picks the sound stored under key q8, with the same path handling as B4.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "声音文件(*.wav,.mp3)|*.wav;*.mp3"
            OpenFileDialog1.ShowDialog()
            Dim path As String = Application.StartupPath
            Dim poft1 As String = OpenFileDialog1.FileName
            If poft1 <> "" Then

                ' For example, with StartupPath "C:\App", "C:\App\Music\x.mp3" becomes
                ' "Music\x.mp3", while "D:\x.mp3" is copied to Music and becomes "Music/x.mp3".
                If Microsoft.VisualBasic.Left(poft1, Len(path)) = path Then poft1 = Microsoft.VisualBasic.Right(Replace(poft1, path, ""), Len(Replace(poft1, path, "")) - 1) Else System.IO.File.Copy(poft1, Application.StartupPath + "/Music/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName), True) : poft1 = "Music/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)

                EditTextSub(poft1, "q8", 1)
                PlayMidiFile(poft1)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checked saves "0" and unchecked saves "1" under Q57.
    ''' </summary>
    Private Sub T57_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T57.CheckedChanged
        If isFirstPostBack Then
            Dim taa As String
            If T57.Checked = True Then
                taa = "0"
            Else
                taa = "1"
            End If
            EditQNBase("Q57", taa)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button1_Click for key q58, except that the image is shrunk by GetMinPic1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName <> "" Then
                Dim pic1 As String
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    pic1 = Microsoft.VisualBasic.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, "")) - 1)
                Else
                    Dim dit As String
                    dit = Application.StartupPath + "/images/"
                    ' The image returned by Image.FromFile is passed straight into GetMinPic1 and
                    ' is never kept in a variable here.
                    Dim picload As Image = GetMinPic1(Image.FromFile(OpenFileDialog1.FileName))
                    picload.Save(dit + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                    picload = Nothing
                    pic1 = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                EditTextSub(pic1, "q58", 1)
                Try
                    Dim image1 As Image = Image.FromFile(Application.StartupPath + "/" + pic1)
                    Dim bmp As New Bitmap(image1, Button4.Width - 2, Button4.Height - 2)
                    image1.Dispose()
                    Button4.Image = bmp
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + "请关闭抽奖界面后重试。" + vbNewLine + vbNewLine + LianXi)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Button4_Click for key q14, previewed on Button10.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName <> "" Then
                Dim pic1 As String
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    pic1 = Microsoft.VisualBasic.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, "")) - 1)
                Else
                    Dim dit As String
                    dit = Application.StartupPath + "/images/"
                    Dim picload As Image = GetMinPic1(Image.FromFile(OpenFileDialog1.FileName))
                    picload.Save(dit + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                    picload = Nothing
                    pic1 = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                EditTextSub(pic1, "q14", 1)
                Try
                    Dim image1 As Image = Image.FromFile(Application.StartupPath + "/" + pic1)
                    Dim bmp As New Bitmap(image1, Button10.Width - 2, Button10.Height - 2)
                    image1.Dispose()
                    Button10.Image = bmp
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + "请关闭抽奖界面后重试。" + vbNewLine + vbNewLine + LianXi)
        End Try
    End Sub

    ''' <summary>
    ''' Normalises T59 to an integer or empty and saves it under Q59.
    ''' </summary>
    Private Sub T59_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T59.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T59.Text
            ' Keeps the box an integer or empty. Non-numeric text becomes "", and numeric text is
            ' rounded by CInt, so "2.5" becomes "2", "3.5" becomes "4" and "007" becomes "7". A
            ' number outside the Integer range also becomes "".
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            ' When the normalised text differs, assigning it raises TextChanged again; the inner
            ' call saves the final text, and then this call saves the same text again.
            T59.Text = text
            EditQNBase("Q59", T59.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q60.
    ''' </summary>
    Private Sub T60_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T60.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T60.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T60.Text = text
            EditQNBase("Q60", T60.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q61.
    ''' </summary>
    Private Sub T61_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T61.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T61.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T61.Text = text
            EditQNBase("Q61", T61.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q62.
    ''' </summary>
    Private Sub T62_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T62.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T62.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T62.Text = text
            EditQNBase("Q62", T62.Text)
        End If
    End Sub

    ''' <summary>
    ''' Picks the sound stored under key q4, with the same path handling as B4.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "声音文件(*.wav,.mp3)|*.wav;*.mp3"
            OpenFileDialog1.ShowDialog()
            Dim path As String = Application.StartupPath
            Dim poft1 As String = OpenFileDialog1.FileName
            If poft1 <> "" Then

                If Microsoft.VisualBasic.Left(poft1, Len(path)) = path Then poft1 = Microsoft.VisualBasic.Right(Replace(poft1, path, ""), Len(Replace(poft1, path, "")) - 1) Else System.IO.File.Copy(poft1, Application.StartupPath + "/Music/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName), True) : poft1 = "Music/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)

                EditTextSub(poft1, "q4", 1)
                PlayMidiFile(poft1)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checked saves "0" and unchecked saves "1" under Q76.
    ''' </summary>
    Private Sub T76_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T76.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T76.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q76", tmp)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose T77's font, colours it from the T77c swatch, and saves both as the text
    ''' built by FontFun under Q77.
    ''' </summary>
    Private Sub T77_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T77.Click
        Try
            ' The dialog is preloaded with the current font, so a cancelled dialog leaves the font
            ' unchanged, yet Q77 is still written.
            FontDialog1.Font = T77.Font
            FontDialog1.ShowDialog()
            T77.Font = FontDialog1.Font
            T77.ForeColor = T77c.BackColor
            Dim text As String = ""
            text = FontFun(T77.Font, T77c.BackColor)
            EditQNBase("Q77", text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q78.
    ''' </summary>
    Private Sub T78_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T78.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T78.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T78.Text = text
            EditQNBase("Q78", T78.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q79.
    ''' </summary>
    Private Sub T79_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T79.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T79.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T79.Text = text
            EditQNBase("Q79", T79.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q80.
    ''' </summary>
    Private Sub T80_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T80.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T80.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T80.Text = text
            EditQNBase("Q80", T80.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q81.
    ''' </summary>
    Private Sub T81_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T81.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T81.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T81.Text = text
            EditQNBase("Q81", T81.Text)
        End If
    End Sub

    ''' <summary>
    ''' Saves the raw text under Q101 with no integer check, unlike the numeric boxes.
    ''' </summary>
    Private Sub T101_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T101.TextChanged
        If isFirstPostBack Then
            EditQNBase("Q101", T101.Text)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the value at least 1. Entering 0 sets it to 1, which raises this handler again, so
    ''' Q102 is saved as 1.
    ''' </summary>
    Private Sub T102_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T102.ValueChanged
        If isFirstPostBack Then
            If T102.Value <= 0 Then T102.Value = 1
            EditQNBase("Q102", T102.Value)
        End If
    End Sub

    ''' <summary>
    ''' Checked saves "0" and unchecked saves "1" under Q82.
    ''' </summary>
    Private Sub T82_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T82.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T82.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q82", tmp)
        End If
    End Sub

    ''' <summary>
    ''' Same font flow as T77_Click, using the T83c swatch and key Q83.
    ''' </summary>
    Private Sub T83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T83.Click
        Try
            FontDialog1.Font = T83.Font
            FontDialog1.ShowDialog()
            T83.Font = FontDialog1.Font
            T83.ForeColor = T83c.BackColor
            Dim text As String = ""
            text = FontFun(T83.Font, T83c.BackColor)
            EditQNBase("Q83", text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q86.
    ''' </summary>
    Private Sub T86_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T86.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T86.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T86.Text = text
            EditQNBase("Q86", T86.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q87.
    ''' </summary>
    Private Sub T87_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T87.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T87.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T87.Text = text
            EditQNBase("Q87", T87.Text)
        End If
    End Sub

    ''' <summary>
    ''' Checking saves "0" and disables T47 and T48; unchecking saves "1" and enables them. While
    ''' isFirstPostBack is False their Enabled state is left as it is.
    ''' </summary>
    Private Sub T46_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T46.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T46.Checked = True Then
                tmp = "0" : T47.Enabled = False : T48.Enabled = False
            Else
                tmp = "1" : T47.Enabled = True : T48.Enabled = True
            End If
            EditQNBase("Q46", tmp)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q47.
    ''' </summary>
    Private Sub T47_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T47.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T47.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T47.Text = text
            EditQNBase("Q47", T47.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same integer rule as T59, saved under Q48.
    ''' </summary>
    Private Sub T48_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T48.TextChanged
        If isFirstPostBack Then
            Dim text As String
            text = T48.Text
            If IsDBNull(text) Then text = ""
            If Not (IsIntegerText(text)) Then text = ""
            If (IsNumeric(text)) Then
                text = CInt(text)
            End If
            T48.Text = text
            EditQNBase("Q48", T48.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button1_Click for key q49, shrinking with GetMinPic and previewing on Button2.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName <> "" Then
                Dim pic1 As String
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    pic1 = Microsoft.VisualBasic.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, "")) - 1)
                Else
                    Dim dit As String
                    dit = Application.StartupPath + "/images/"
                    Dim picload As Image = GetMinPic(Image.FromFile(OpenFileDialog1.FileName))
                    picload.Save(dit + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                    picload = Nothing
                    pic1 = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                EditTextSub(pic1, "q49", 1)
                Try
                    Dim image1 As Image = Image.FromFile(Application.StartupPath + "/" + pic1)
                    Dim bmp As New Bitmap(image1, Button2.Width - 2, Button2.Height - 2)
                    image1.Dispose()
                    Button2.Image = bmp
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + "请关闭抽奖界面后重试。" + vbNewLine + vbNewLine + LianXi)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the displayed text of the selection under Q98.
    ''' </summary>
    Private Sub T98_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T98.SelectedIndexChanged
        If isFirstPostBack Then
            EditQNBase("Q98", T98.Text)
        End If
    End Sub

    ''' <summary>
    ''' Saves the raw text under Q45 with no integer check.
    ''' </summary>
    Private Sub T45_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T45.TextChanged
        If isFirstPostBack Then
            EditQNBase("Q45", T45.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same font flow as T77_Click, using the T32c swatch and key Q32.
    ''' </summary>
    Private Sub T32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T32.Click
        Try
            FontDialog1.Font = T32.Font
            FontDialog1.ShowDialog()
            T32.Font = FontDialog1.Font
            T32.ForeColor = T32c.BackColor
            Dim text As String = ""
            text = FontFun(T32.Font, T32c.BackColor)
            EditQNBase("Q32", text)
        Catch ex As Exception

        End Try
    End Sub
End Class
