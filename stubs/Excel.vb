' Stand-in for Microsoft Office Excel automation: the "Excel.Application" COM server that
' CreateObject starts, and its Microsoft.Office.Interop.Excel types. Neither exists here.
' Under Mono, VB's CreateObject has no COM; it finds a loaded class by its ProgId attribute,
' so Application carries ProgId("Excel.Application"). Only the calls Form6 makes are
' accepted: the sheet itself is read through the ADODB stand-in (stubs/ADODB.vb).
Imports System.IO

Namespace Global.Microsoft.Office.Interop.Excel

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        ' Excel's Open with its 14 optional arguments, accepted and ignored (Optional rather than a
        ' ParamArray: Mono's late binder refuses Open(Filename:=...) on a ParamArray method).
        ' Like Excel, a file that cannot be found fails.
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing,
                             Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Format As Object = Nothing,
                             Optional ByVal Password As Object = Nothing, Optional ByVal WriteResPassword As Object = Nothing,
                             Optional ByVal IgnoreReadOnlyRecommended As Object = Nothing, Optional ByVal Origin As Object = Nothing,
                             Optional ByVal Delimiter As Object = Nothing, Optional ByVal Editable As Object = Nothing,
                             Optional ByVal Notify As Object = Nothing, Optional ByVal Converter As Object = Nothing,
                             Optional ByVal AddToMru As Object = Nothing, Optional ByVal Local As Object = Nothing,
                             Optional ByVal CorruptLoad As Object = Nothing) As Workbook
            If Not File.Exists(Filename) Then
                Throw New FileNotFoundException("无法找到 '" & Filename & "'。", Filename)
            End If
            Return New Workbook
        End Function

        ' Excel's Close takes no arguments (it closes every open workbook).
        Public Sub Close()
        End Sub
    End Class

    Public Class Workbook
    End Class

End Namespace
