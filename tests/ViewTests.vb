' The page's view: the rendered document is whole and defines every function that the server's scripts call.
Public Class ViewTests
    <Fact>
    Public Sub Page_IsAWholeDocument_DefiningTheFunctionsTheServerCalls()
        Db.Reset()
        Dim page As String = New Site().Open(1, "PT0001")
        Assert.StartsWith("<!DOCTYPE html>", page)
        Assert.EndsWith("</html>", page.TrimEnd())
        For Each name As String In {"ShowError", "ShowSuccess", "UserMsgBox", "setStatus", "numDotOnly"}
            Assert.Contains("function " & name & "(", page)
        Next
        Assert.Contains("/javascript/jquery/jquery.min.js", page)
        Assert.Contains("/javascript/jquery-ui/jquery-ui.min.js", page)
        Assert.Contains("id=""divMessage""", page)
    End Sub
End Class
