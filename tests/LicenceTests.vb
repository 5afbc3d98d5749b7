Public Class LicenceTests
    <Fact>
    Public Sub Form1WithNoKeyStaysTrial()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = UI.Forms.Form1
                   f.TFBV()
                   Assert.EndsWith("-试用版", f.Label8.Text)
                   Assert.Contains("试用版", f.Label10.Text)
               End Sub)
    End Sub
End Class
