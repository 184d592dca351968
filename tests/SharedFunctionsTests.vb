''' <summary>
''' Checks RoundToHalf against inputs paired with their nearest half, and checks the script text
''' that BuildScript and BuildModalScript produce for a given id and page.
''' </summary>
Public Class SharedFunctionsTests

    ''' <summary>
    ''' 2.4 is 0.1 from 2.5 but 0.4 from 2.0, so it rounds up; -2.4 goes to -2.5 the same way.
    ''' </summary>
    <Theory>
    <InlineData(2.1, 2.0)>
    <InlineData(2.4, 2.5)>
    <InlineData(2.6, 2.5)>
    <InlineData(2.8, 3.0)>
    <InlineData(3.5, 3.5)>
    <InlineData(-2.4, -2.5)>
    Public Sub RoundToHalfGivesTheNearestHalf(value As Double, expected As Double)
        Assert.Equal(expected, SharedFunctions.RoundToHalf(value))
    End Sub

    <Fact>
    Public Sub ScriptsCarryTheIdAndOpenThePage()
        Dim script = SharedFunctions.BuildScript("pop", "Report.aspx?id=7")
        Assert.Contains("<script language='javascript' id='pop'>", script)
        Assert.Contains("window.open('Report.aspx?id=7');", script)
        Assert.EndsWith("</script>" & vbLf, script)
        Assert.Contains("window.showModalDialog('Report.aspx?id=7');", SharedFunctions.BuildModalScript("pop", "Report.aspx?id=7"))
    End Sub

End Class
