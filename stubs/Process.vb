' Stand-in for System.Diagnostics.Process.Start, which Mono throws from here for a web address or a
' document ("Cannot find the specified file"), ending the program. Compiled into the program, it takes
' the place of Mono's type of the same name. The program calls only Start(fileName), for its help links
' and the name-list template (shuju/excel.xls): both are handed on to the desktop's opener, xdg-open.
Namespace Global.System.Diagnostics

    Public Class Process
        Public Shared Sub Start(ByVal fileName As String)
            Shell("xdg-open """ & fileName & """", AppWinStyle.NormalFocus)
        End Sub
    End Class

End Namespace
