Public Class SharedFunctionsTests

    <Fact>
    Public Sub ScriptsCarryTheIdAndOpenThePage()
        Dim script = SharedFunctions.BuildScript("pop", "Report.aspx?id=7")
        Assert.Contains("<script language='javascript' id='pop'>", script)
        Assert.Contains("window.open('Report.aspx?id=7');", script)
        Assert.EndsWith("</script>" & vbLf, script)
        Assert.Contains("window.showModalDialog('Report.aspx?id=7');", SharedFunctions.BuildModalScript("pop", "Report.aspx?id=7"))
    End Sub

End Class
