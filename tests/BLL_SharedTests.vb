''' <summary>
''' Checks that BLL_Shared turns form text into typed values, with blank text, empty text and the
''' "Please Select" list placeholder all giving Nothing, and checks its user, date and display
''' helpers against fixed inputs.
''' </summary>
Public Class BLL_SharedTests

    Private ReadOnly bll As New BLL_Shared()

    <Fact>
    Public Sub FormTextBecomesTypedValuesOrNothing()
        Assert.Null(bll.GetStringValue("  "))
        Assert.Null(bll.GetDateValue(""))
        Assert.Null(bll.GetListValue("Please Select"))
        Assert.Null(bll.GetIntListValue("Please Select"))
        Assert.Null(bll.GetIntValue(""))
        Assert.Null(bll.GetDecValue(""))
        Assert.Equal("Ann", bll.GetStringValue("Ann"))
        Assert.Equal(Of Object)(42, bll.GetIntValue("42"))
        Assert.Equal(Of Object)(12.5D, bll.GetDecValue("12.50"))
        Assert.Equal(Of Object)(New Date(2026, 3, 1), bll.GetDateValue("2026-03-01"))
        ' One apostrophe in the input comes back doubled.
        Assert.Equal("O''Brien", bll.PrepareStringForDB("O'Brien"))
    End Sub

    <Fact>
    Public Sub CurrentUserHasNoDomainAndCurrentDateIsNow()
        Assert.Equal(Environment.UserName, bll.CurrentUser())
        ' A window of five seconds either side of now allows for the time between the two clock
        ' reads.
        Assert.InRange(bll.CurrentDate(), Date.Now.AddSeconds(-5), Date.Now.AddSeconds(5))
    End Sub

    <Fact>
    Public Sub DisplayHelpersFollowTheirComments()
        ' Text longer than the limit keeps its first three characters and gains " ..."; text
        ' exactly at the limit comes back unchanged.
        Assert.Equal("abc ...", bll.Truncate("abcdef", 3))
        Assert.Equal("abc", bll.Truncate("abc", 3))
        Assert.Equal({"Male", "Female"}, bll.GenderList().ToArray())
        Dim start As New Date(2026, 1, 1)
        ' From the same start, 61 days later gives 2, 60 days later gives 1, and one day earlier
        ' gives -1.
        Assert.Equal(2, bll.monthDifference(start, start.AddDays(61)))
        Assert.Equal(1, bll.monthDifference(start, start.AddDays(60)))
        Assert.Equal(-1, bll.monthDifference(start, start.AddDays(-1)))
    End Sub

End Class
