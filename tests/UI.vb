Imports System.Threading

' One UI thread and one database: the tests run one at a time.
<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''' <summary>
''' Runs test code on one UI thread with a message loop, as the program runs. Message boxes are
''' modal: each one shown is recorded in Messages and closed with the next queued answer (OK when
''' none is queued).
''' </summary>
Public Module UI
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Private host As Form
    Private uncaught As Exception
    Private ReadOnly started As New ManualResetEvent(False)

    Private Sub Start()
        If host IsNot Nothing Then Return
        Dim t As New Thread(
            Sub()
                host = New Form With {.ShowInTaskbar = False, .Opacity = 0, .Size = New Size(1, 1)}
                Dim closer As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler closer.Tick, AddressOf CloseMessageBoxes
                AddHandler Application.ThreadException, Sub(s, e) uncaught = e.Exception
                closer.Start()
                AddHandler host.Load, Sub() started.Set()
                Application.Run(host)
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        started.WaitOne()
    End Sub

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(Field(f, "msgbox_text")))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>The program's default form instances (My.Forms), as its own code reaches them.</summary>
    Friend ReadOnly Property Forms As valviza.My.MyProject.MyForms
        Get
            Return valviza.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' A fresh start for each test: the shipped database, no open forms of the program, no
    ''' recorded messages or queued answers.
    ''' </summary>
    Public Sub Reset()
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f IsNot host Then f.Dispose()
                Next
                ' What earlier tests left is finalized now, not while the next one draws: libgdiplus
                ' frees fonts from the finalizer thread unsafely beside the UI thread.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                Messages.Clear()
                Answers.Clear()
                Db.Reset()
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread and rethrows what it throws, or what an event handler threw
    ''' meanwhile (the message loop would otherwise swallow it).
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        Start()
        Dim err As Exception = Nothing
        host.Invoke(New MethodInvoker(Sub()
                                          uncaught = Nothing
                                          Try
                                              action()
                                          Catch ex As Exception
                                              err = ex
                                          End Try
                                          If err Is Nothing Then err = uncaught
                                      End Sub))
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, as the control itself would.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    Public Sub Click(ByVal ctl As Control)
        Raise(ctl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>A right click reaches a control as WM_CONTEXTMENU, which opens its menu with it as SourceControl.</summary>
    Public Sub RightClick(ByVal ctl As Control)
        Dim m = Message.Create(ctl.Handle, &H7B, ctl.Handle, New IntPtr(-1))
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {m})
    End Sub

    ''' <summary>
    ''' Runs act on the next file, folder, font or colour dialog once it shows (Mono's DialogForm, one
    ''' not open before); if act fails the dialog is cancelled, so a test fails instead of hanging.
    ''' </summary>
    Public Sub OnDialog(ByVal act As Action(Of Form))
        Dim before = Application.OpenForms.Cast(Of Form).ToList()
        Dim t As New Windows.Forms.Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible AndAlso Not before.Contains(f))
                               If d Is Nothing Then Return
                               t.Dispose()
                               Try
                                   act(d)
                               Catch ex As Exception
                                   d.DialogResult = DialogResult.Cancel
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The next colour dialog answered with its first base colour, (255,128,128), and OK.</summary>
    Public Sub PickFirstColour()
        OnDialog(Sub(d)
                     Click(d.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).Where(Function(c) c.GetType().Name = "SmallColorControl").OrderBy(Function(c) c.Top).ThenBy(Function(c) c.Left).First())
                     d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next file or folder dialog with what the dialog was given beforehand (FileName,
    ''' SelectedPath), pressing its Open / OK button as a user would.
    ''' </summary>
    Public Sub AcceptNextDialog()
        OnDialog(Sub(d)
                     Dim stack As New Stack(Of Control)({d})
                     While stack.Count > 0
                         Dim c = stack.Pop()
                         If TypeOf c Is Button AndAlso (c.Text = "Open" OrElse c.Text = "OK") Then CType(c, Button).PerformClick() : Return
                         For Each ch As Control In c.Controls
                             stack.Push(ch)
                         Next
                     End While
                 End Sub)
    End Sub

    ''' <summary>A file of these bytes in the tests' own temporary folder.</summary>
    Public Function TempFile(ByVal name As String, ByVal bytes As Byte()) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "valviza-tests")
        IO.Directory.CreateDirectory(dir)
        Dim p = IO.Path.Combine(dir, name)
        IO.File.WriteAllBytes(p, bytes)
        Return p
    End Function

    ''' <summary>A private field of one of the program's forms.</summary>
    Public Function Field(ByVal f As Object, ByVal name As String) As Object
        Return f.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>Lets the message loop run (timers, events) until the condition holds or the time is up.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim until = Date.Now.AddMilliseconds(ms)
        While Not condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function
End Module
