''' <summary>
''' Runs QueriesTableAdapter against a FoundationDbServer started in the same process, then reads
''' the stored rows from the server's Applications and Attachments lists to check that each
''' parameter arrived with its value, type and NULLs intact. The shared Server field starts the
''' listener once, when the class is first used.
''' </summary>
Public Class QueriesTableAdapterTests

    ' The SQL Server replacement, on the port that App.config names.
    Private Shared ReadOnly Server As FoundationDbServer = StartServer()

    Private Shared Function StartServer() As FoundationDbServer
        Dim db As New FoundationDbServer(14330)
        db.Start()
        Return db
    End Function

    ''' <summary>
    ''' Only the forename and purpose vary; the other values are fixed, with a date carrying a time
    ''' of day, a four-decimal amount and a true flag so each type is checked.
    ''' </summary>
    Private Shared Function SaveApplication(ByVal forename As String, ByVal purpose As String) As Object
        Return New QueriesTableAdapter().InsertRow(Nothing, New Date(2026, 3, 1, 14, 30, 0), 2, Nothing,
            forename, "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
            "ann@example.org", Nothing, Nothing, True, Nothing, purpose, Nothing, Nothing, Nothing,
            1234.5678D, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, "web", Nothing, Nothing,
            Nothing, Nothing, Nothing)
    End Function

    <Fact>
    Public Sub InsertRowStoresTheApplicationAndReturnsItsID()
        ' 9000 characters is over the 8000-byte limit of a plain varchar, so this checks a long
        ' value is stored whole.
        Dim purpose As New String("x"c, 9000)
        Dim first As Object = SaveApplication("Ann", purpose)
        Dim second As Object = SaveApplication("Bob", "short")
        Assert.Equal(Of Object)(CInt(first) + 1, second)

        ' The server numbers applications by list position plus one, so the ID minus one indexes
        ' the stored row.
        Dim row = Server.Applications(CInt(first) - 1)
        Assert.Equal(Of Object)("Ann", row("@Forename"))
        ' An empty surname must stay an empty string, while a field passed as Nothing arrives as
        ' NULL.
        Assert.Equal(Of Object)("", row("@Surname"))
        Assert.Null(row("@JobTitle"))
        Assert.Equal(Of Object)(New Date(2026, 3, 1, 14, 30, 0), row("@ApplicationDate"))
        ' All four decimal places must come through exactly.
        Assert.Equal(Of Object)(1234.5678D, row("@GrantAmount"))
        Assert.Equal(Of Object)(True, row("@BeneficiaryAnonymous"))
        Assert.Equal(Of Object)(purpose, row("@ApplicationPurpose"))
    End Sub

    <Fact>
    Public Sub InsertAttachmentStoresTheFileWholeAndCountsOneRow()
        Dim id As Integer = CInt(SaveApplication("Cy", Nothing))
        ' 20000 bytes is more than two packets at SqlClient's default 8000-byte packet size, so
        ' the file arrives split and must be reassembled byte for byte.
        Dim data(19999) As Byte
        ' A fixed seed gives the same bytes on every run.
        Call New Random(7).NextBytes(data)
        ' The adapter's return value is the affected row count the server reports.
        Assert.Equal(1, New QueriesTableAdapter().InsertAttachment(id, "Quote", "pdf", "quote.pdf", "20000", data))

        Dim row = Server.Attachments.Last()
        Assert.Equal(Of Object)(id, row("@ApplicationID"))
        Assert.Equal(data, CType(row("@FileData"), Byte()))
    End Sub

End Class
