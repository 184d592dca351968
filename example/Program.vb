' Does a form page's part: saves an application from its form fields, then attaches a file to it.
Module Program

    Function Main(ByVal args() As String) As Integer
        If args.Length <> 6 Then
            Console.WriteLine("usage: mono Example.exe forename surname email applicationDate grantAmount file")
            Return 1
        End If
        Dim bll As New BLL_Shared()
        Dim adapter As New QueriesTableAdapter()

        ' InsertRow's parameters in order: WebID to ApplicationTypeID, Forename to Postcode2, Phone
        ' to BeneficiaryContribution; the fields this form does not ask for are Nothing.
        Dim applicationID As Object = adapter.InsertRow(Nothing, bll.GetDateValue(args(3)), Nothing, Nothing,
            bll.GetStringValue(args(0)), bll.GetStringValue(args(1)), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
            Nothing, bll.GetStringValue(args(2)), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
            bll.GetDecValue(args(4)), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, bll.CurrentUser(), Nothing, Nothing,
            Nothing, Nothing, Nothing)
        Console.WriteLine("ApplicationID: " & applicationID)

        Dim data() As Byte = File.ReadAllBytes(args(5))
        Dim rows As Integer = adapter.InsertAttachment(applicationID, Nothing, Path.GetExtension(args(5)).TrimStart("."c),
            Path.GetFileName(args(5)), data.Length.ToString(), data)
        Console.WriteLine("Attachment rows affected: " & rows)
        Return 0
    End Function

End Module
