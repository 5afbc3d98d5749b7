Public Class LicenceTests
    <Fact>
    Public Sub Form1WithNoKeyStaysTrial()
        UI.Run(Sub()
                   Dim f As New valviza.Form1()
                   f.TFBV()
                   Assert.EndsWith("-试用版", f.Label8.Text)
                   Assert.Contains("试用版", f.Label10.Text)
                   f.Dispose()
               End Sub)
    End Sub
End Class
