' Stand-in for ADODB (Microsoft ActiveX Data Objects), which doesn't exist here.
Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
    End Enum

    Public Class Connection
        Public Property ConnectionString As String

        Public Sub Open()
            Throw New NotSupportedException("ADODB")
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Recordset
        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object, ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum)
            Throw New NotSupportedException("ADODB")
        End Sub
    End Class

End Namespace
