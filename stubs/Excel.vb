' Stand-in for Microsoft Office Excel automation (Microsoft.Office.Interop.Excel and the
' "Excel.Application" COM server), which don't exist here.
Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Workbooks
        Public Function Open(ByVal Filename As String, ParamArray ByVal rest As Object()) As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
    End Class

End Namespace
