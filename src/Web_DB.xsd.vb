
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.ComponentModel.ToolboxItem(true),  _
 System.ComponentModel.DataObjectAttribute(true),  _
 System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Partial Public Class QueriesTableAdapter
    Inherits System.ComponentModel.Component
    
    ''' <summary>
    ''' Built on first use by CommandCollection. Index 0 saves an application and index 1 saves
    ''' an attachment, and InsertRow and InsertAttachment depend on that order.
    ''' </summary>
    Private _commandCollection() As System.Data.IDbCommand
    
    ''' <summary>
    ''' The commands are built on first access and reused after that. Parameter values set by
    ''' one call stay on the command until the next call overwrites them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected ReadOnly Property CommandCollection() As System.Data.IDbCommand()
        Get
            ' The test against Nothing is the only guard. The array, both commands and both
            ' connections are built once per adapter instance, and every later call on that
            ' instance gets the same objects back.
            If (Me._commandCollection Is Nothing) Then
                ' InitCommandCollection fills both slots before it returns, so indexes 0 and 1 are
                ' always set after this line and the casts to SqlCommand in the insert methods
                ' succeed.
                Me.InitCommandCollection
            End If
            ' The same array is returned each time. A change a caller or derived class makes to a
            ' command through it, such as its CommandTimeout or Connection, carries over to every
            ' later InsertRow or InsertAttachment call.
            Return Me._commandCollection
        End Get
    End Property
    
    ''' <summary>
    ''' Each command gets its own SqlConnection from the named connection string in the
    ''' configuration file. If that entry is missing, ConnectionStrings returns Nothing and
    ''' reading ConnectionString throws NullReferenceException.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitCommandCollection()
        ' Upper bound 1, so the array holds two commands.
        Me._commandCollection = New System.Data.IDbCommand(1) {}
        ' The command is created bare. Its connection, text, type and parameters are all set on
        ' the lines that follow, and none of them is rebuilt later.
        Me._commandCollection(0) = New System.Data.SqlClient.SqlCommand()
        ' The connection string is read once, when this command is built, and copied into the new
        ' SqlConnection. A configuration change made later does not reach an adapter that has
        ' already built its commands. The connection starts closed and only the insert methods
        ' open it.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Connection = New System.Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("BRIBENEX_FoundationConnectionString").ConnectionString)
        ' With CommandType.StoredProcedure, SqlClient passes each input parameter to the procedure
        ' by name. The names added below must match the procedure's own parameter names, while the
        ' index positions matter only to the code in InsertRow.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).CommandText = "dbo.FND_CoreDetails_InsertFromWeb"
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).CommandType = System.Data.CommandType.StoredProcedure
        ' Parameter 0 receives the procedure's return code, so input parameters start at index
        ' 1. InsertRow writes to these positions by index, and adding or reordering a
        ' parameter here shifts every index there.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' WebID sits at index 1. For Int parameters, size 4 and precision 10 describe a 32-bit
        ' integer of at most 10 digits and do not narrow the values that can be sent.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@WebID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' SQL Server datetime covers only 1753-01-01 to 9999-12-31. A Date earlier than that,
        ' including the default Date of 0001-01-01, makes execution fail rather than storing NULL.
        ' Precision 23 and scale 3 match its text form with three fractional-second digits.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@ApplicationDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, 23, 3, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' ApplicationMethodID and ApplicationTypeID take indexes 3 and 4, the slots InsertRow
        ' writes them to.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@ApplicationMethodID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@ApplicationTypeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' For VarChar parameters, Size caps how many characters are sent. A longer string is
        ' cut to that length rather than rejected.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Forename", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' Surname is index 6. With a 50-character limit, a 60-character surname reaches the
        ' procedure as its first 50 characters.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Surname", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' JobTitle, SponsorName and the four address lines at indexes 7 to 12 each allow up to 100
        ' characters.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@JobTitle", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@SponsorName", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Address3", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Address4", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' The postcode is sent in two parts, at most 4 and 3 characters.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Postcode1", System.Data.SqlDbType.VarChar, 4, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' Postcode2 is index 14 with a 3-character cap, so a value such as "ABCD" arrives as
        ' "ABC". Nothing here splits a whole postcode; the caller supplies both parts.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Postcode2", System.Data.SqlDbType.VarChar, 3, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' Phone is plain text of up to 20 characters, so spaces, brackets or a leading plus sign
        ' are kept as typed.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Phone", System.Data.SqlDbType.VarChar, 20, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@Email", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' BeneficiaryName, index 17, is the last string before the run of typed values that starts
        ' at BeneficiaryGroupingID.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@BeneficiaryName", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@BeneficiaryGroupingID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' A Bit parameter takes a Boolean, where True is sent as 1 and False as 0. A Nullable
        ' without a value gives NULL, so the procedure can see three distinct states.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@BeneficiaryAnonymous", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, 1, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' Money is sent with precision 19 and scale 4, so four decimal places survive.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@BeneficiaryAmount", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, 19, 4, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' A size of 2147483647 (Int32.MaxValue) leaves Text values effectively unbounded, so
        ' long free text is not cut off.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@ApplicationPurpose", System.Data.SqlDbType.[Text], 2147483647, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@AdditionalInformation", System.Data.SqlDbType.[Text], 2147483647, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@DescriptionForAccounts", System.Data.SqlDbType.[Text], 2147483647, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@PRMarketingFollowUp", System.Data.SqlDbType.[Text], 2147483647, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' Money holds about plus or minus 922 trillion with four decimal places. A Decimal outside
        ' that range cannot be converted, and the call fails before anything is stored.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@GrantAmount", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, 19, 4, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' GrantAmountAmended is an independent parameter. Nothing here requires it to differ from
        ' GrantAmount or to come with a ReasonAmendedID.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@GrantAmountAmended", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, 19, 4, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@ReasonAmendedID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' GrantExpiry is index 28 and has the same datetime range limit as ApplicationDate.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@GrantExpiry", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, 23, 3, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@GrantFeedbackRequired", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, 1, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' GrantFeedbackRequired and GrantFeedbackReceived are separate flags. This code does not
        ' stop Received being True while Required is False.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@GrantFeedbackReceived", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, 1, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeedbackTypeID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@GrantPRConsent", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, 1, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' EnteredBy is index 33 and allows 50 characters, like the name fields.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@EnteredBy", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@RelationshipToBeneficiary", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' HowHeardAboutUs is the widest VarChar here at 200 characters.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@HowHeardAboutUs", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' BeneficiaryDOB is index 36. An unknown birth date goes in as a Nullable without a value,
        ' because the default Date falls outside the datetime range and would make the call fail.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@BeneficiaryDOB", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, 23, 3, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' HouseholdIncomeSavings is Text, not Money, so it carries free text and any figures in it
        ' are not checked as numbers.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@HouseholdIncomeSavings", System.Data.SqlDbType.[Text], 2147483647, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' BeneficiaryContribution is index 38, the last of the 39 parameters, and InsertRow's
        ' final assignment targets this slot.
        CType(Me._commandCollection(0),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@BeneficiaryContribution", System.Data.SqlDbType.Money, 8, System.Data.ParameterDirection.Input, 19, 4, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' The attachment command follows the same layout: its own connection, the return code
        ' at index 0 and inputs from index 1, which InsertAttachment addresses by position.
        Me._commandCollection(1) = New System.Data.SqlClient.SqlCommand()
        ' This second SqlConnection is a separate object from command 0's, so opening or closing
        ' one has no effect on the other.
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Connection = New System.Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("BRIBENEX_FoundationConnectionString").ConnectionString)
        ' InsertAttachment runs this procedure and returns only the affected-row count, not the
        ' return code at Parameters(0).
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).CommandText = "dbo.FND_AppAttachment_Insert"
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).CommandType = System.Data.CommandType.StoredProcedure
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' ApplicationID is index 1, an Int that is sent as NULL when the caller's Nullable has no
        ' value.
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@ApplicationID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, 10, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' AttachmentType and FileType are each limited to 50 characters.
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@AttachmentType", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@FileType", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' FileName allows 100 characters. A longer name is cut, which can drop its extension.
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@FileName", System.Data.SqlDbType.VarChar, 100, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' FileSize travels as text of up to 50 characters, not as a number, so callers format
        ' it before passing it in.
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@FileSize", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        ' Image with the maximum size sends the whole byte array in one go, so the full file
        ' must already be in memory.
        CType(Me._commandCollection(1),System.Data.SqlClient.SqlCommand).Parameters.Add(New System.Data.SqlClient.SqlParameter("@FileData", System.Data.SqlDbType.Image, 2147483647, System.Data.ParameterDirection.Input, 0, 0, Nothing, System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
    End Sub
    
    ''' <summary>
    ''' Fills every parameter of command 0 and runs the procedure. Strings that are Nothing and
    ''' Nullables without a value become SQL NULL, while an empty string is sent as an empty
    ''' string. Returns the first column of the first row the procedure selects, or Nothing when
    ''' it selects no row or that value is NULL.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Overridable Function InsertRow( _
                ByVal WebID As System.Nullable(Of Integer),  _
                ByVal ApplicationDate As System.Nullable(Of Date),  _
                ByVal ApplicationMethodID As System.Nullable(Of Integer),  _
                ByVal ApplicationTypeID As System.Nullable(Of Integer),  _
                ByVal Forename As String,  _
                ByVal Surname As String,  _
                ByVal JobTitle As String,  _
                ByVal SponsorName As String,  _
                ByVal Address1 As String,  _
                ByVal Address2 As String,  _
                ByVal Address3 As String,  _
                ByVal Address4 As String,  _
                ByVal Postcode1 As String,  _
                ByVal Postcode2 As String,  _
                ByVal Phone As String,  _
                ByVal Email As String,  _
                ByVal BeneficiaryName As String,  _
                ByVal BeneficiaryGroupingID As System.Nullable(Of Integer),  _
                ByVal BeneficiaryAnonymous As System.Nullable(Of Boolean),  _
                ByVal BeneficiaryAmount As System.Nullable(Of Decimal),  _
                ByVal ApplicationPurpose As String,  _
                ByVal AdditionalInformation As String,  _
                ByVal DescriptionForAccounts As String,  _
                ByVal PRMarketingFollowUp As String,  _
                ByVal GrantAmount As System.Nullable(Of Decimal),  _
                ByVal GrantAmountAmended As System.Nullable(Of Decimal),  _
                ByVal ReasonAmendedID As System.Nullable(Of Integer),  _
                ByVal GrantExpiry As System.Nullable(Of Date),  _
                ByVal GrantFeedbackRequired As System.Nullable(Of Boolean),  _
                ByVal GrantFeedbackReceived As System.Nullable(Of Boolean),  _
                ByVal FeedbackTypeID As System.Nullable(Of Integer),  _
                ByVal GrantPRConsent As System.Nullable(Of Boolean),  _
                ByVal EnteredBy As String,  _
                ByVal RelationshipToBeneficiary As String,  _
                ByVal HowHeardAboutUs As String,  _
                ByVal BeneficiaryDOB As System.Nullable(Of Date),  _
                ByVal HouseholdIncomeSavings As String,  _
                ByVal BeneficiaryContribution As System.Nullable(Of Decimal)) As Object
        ' Every call writes into these shared parameter objects, so one instance must serve
        ' one call at a time.
        Dim command As System.Data.SqlClient.SqlCommand = CType(Me.CommandCollection(0),System.Data.SqlClient.SqlCommand)
        ' Each Nullable is tested with HasValue, and with no value the parameter gets DBNull.Value
        ' rather than Nothing. SqlClient treats a Nothing Value as a parameter that was not
        ' supplied, so the procedure would fall back to its default or raise an error.
        If (WebID.HasValue = true) Then
            command.Parameters(1).Value = CType(WebID.Value,Integer)
        Else
            command.Parameters(1).Value = System.DBNull.Value
        End If
        ' ApplicationDate goes to index 2 unchanged, so its time part is kept and it is subject to
        ' datetime's 1753 lower bound.
        If (ApplicationDate.HasValue = true) Then
            command.Parameters(2).Value = CType(ApplicationDate.Value,Date)
        Else
            command.Parameters(2).Value = System.DBNull.Value
        End If
        ' The literal index, not the order of these blocks, decides where a value lands. Writing 4
        ' here would send ApplicationMethodID under the name @ApplicationTypeID.
        If (ApplicationMethodID.HasValue = true) Then
            command.Parameters(3).Value = CType(ApplicationMethodID.Value,Integer)
        Else
            command.Parameters(3).Value = System.DBNull.Value
        End If
        If (ApplicationTypeID.HasValue = true) Then
            command.Parameters(4).Value = CType(ApplicationTypeID.Value,Integer)
        Else
            command.Parameters(4).Value = System.DBNull.Value
        End If
        ' Only Nothing maps to NULL. An empty or blank string passes through unchanged, as do
        ' all the string fields below.
        If (Forename Is Nothing) Then
            ' DBNull.Value is the marker SqlClient sends as SQL NULL.
            command.Parameters(5).Value = System.DBNull.Value
        Else
            command.Parameters(5).Value = CType(Forename,String)
        End If
        If (Surname Is Nothing) Then
            command.Parameters(6).Value = System.DBNull.Value
        Else
            command.Parameters(6).Value = CType(Surname,String)
        End If
        If (JobTitle Is Nothing) Then
            command.Parameters(7).Value = System.DBNull.Value
        Else
            command.Parameters(7).Value = CType(JobTitle,String)
        End If
        ' SponsorName at index 8 and the address lines at 9 to 12 follow the same Nothing-to-NULL
        ' rule.
        If (SponsorName Is Nothing) Then
            command.Parameters(8).Value = System.DBNull.Value
        Else
            command.Parameters(8).Value = CType(SponsorName,String)
        End If
        If (Address1 Is Nothing) Then
            command.Parameters(9).Value = System.DBNull.Value
        Else
            command.Parameters(9).Value = CType(Address1,String)
        End If
        If (Address2 Is Nothing) Then
            command.Parameters(10).Value = System.DBNull.Value
        Else
            command.Parameters(10).Value = CType(Address2,String)
        End If
        If (Address3 Is Nothing) Then
            command.Parameters(11).Value = System.DBNull.Value
        Else
            command.Parameters(11).Value = CType(Address3,String)
        End If
        If (Address4 Is Nothing) Then
            command.Parameters(12).Value = System.DBNull.Value
        Else
            command.Parameters(12).Value = CType(Address4,String)
        End If
        ' Postcode1 and Postcode2, at indexes 13 and 14, are tested separately, so one part can be
        ' NULL while the other holds a value.
        If (Postcode1 Is Nothing) Then
            command.Parameters(13).Value = System.DBNull.Value
        Else
            command.Parameters(13).Value = CType(Postcode1,String)
        End If
        If (Postcode2 Is Nothing) Then
            command.Parameters(14).Value = System.DBNull.Value
        Else
            command.Parameters(14).Value = CType(Postcode2,String)
        End If
        If (Phone Is Nothing) Then
            command.Parameters(15).Value = System.DBNull.Value
        Else
            command.Parameters(15).Value = CType(Phone,String)
        End If
        ' Email, index 16, is passed as given, and no format check happens here.
        If (Email Is Nothing) Then
            command.Parameters(16).Value = System.DBNull.Value
        Else
            command.Parameters(16).Value = CType(Email,String)
        End If
        If (BeneficiaryName Is Nothing) Then
            command.Parameters(17).Value = System.DBNull.Value
        Else
            command.Parameters(17).Value = CType(BeneficiaryName,String)
        End If
        ' BeneficiaryGroupingID starts a run of typed values at indexes 18 to 20 that use HasValue
        ' instead of a Nothing test.
        If (BeneficiaryGroupingID.HasValue = true) Then
            command.Parameters(18).Value = CType(BeneficiaryGroupingID.Value,Integer)
        Else
            command.Parameters(18).Value = System.DBNull.Value
        End If
        ' BeneficiaryAnonymous with no value sends NULL, which the procedure receives as distinct
        ' from False.
        If (BeneficiaryAnonymous.HasValue = true) Then
            command.Parameters(19).Value = CType(BeneficiaryAnonymous.Value,Boolean)
        Else
            command.Parameters(19).Value = System.DBNull.Value
        End If
        ' BeneficiaryAmount is passed as a Decimal and converted to money when the command runs,
        ' within money's range and scale.
        If (BeneficiaryAmount.HasValue = true) Then
            command.Parameters(20).Value = CType(BeneficiaryAmount.Value,Decimal)
        Else
            command.Parameters(20).Value = System.DBNull.Value
        End If
        ' The four free-text fields at indexes 21 to 24 are Text parameters, so a long value is
        ' sent in full.
        If (ApplicationPurpose Is Nothing) Then
            command.Parameters(21).Value = System.DBNull.Value
        Else
            command.Parameters(21).Value = CType(ApplicationPurpose,String)
        End If
        If (AdditionalInformation Is Nothing) Then
            command.Parameters(22).Value = System.DBNull.Value
        Else
            command.Parameters(22).Value = CType(AdditionalInformation,String)
        End If
        If (DescriptionForAccounts Is Nothing) Then
            command.Parameters(23).Value = System.DBNull.Value
        Else
            command.Parameters(23).Value = CType(DescriptionForAccounts,String)
        End If
        If (PRMarketingFollowUp Is Nothing) Then
            command.Parameters(24).Value = System.DBNull.Value
        Else
            command.Parameters(24).Value = CType(PRMarketingFollowUp,String)
        End If
        ' GrantAmount at index 25 and GrantAmountAmended at 26 are set independently. Passing one
        ' without the other sends NULL for the missing one.
        If (GrantAmount.HasValue = true) Then
            command.Parameters(25).Value = CType(GrantAmount.Value,Decimal)
        Else
            command.Parameters(25).Value = System.DBNull.Value
        End If
        If (GrantAmountAmended.HasValue = true) Then
            command.Parameters(26).Value = CType(GrantAmountAmended.Value,Decimal)
        Else
            command.Parameters(26).Value = System.DBNull.Value
        End If
        ' ReasonAmendedID at index 27 is not tied to GrantAmountAmended, and either may be NULL.
        If (ReasonAmendedID.HasValue = true) Then
            command.Parameters(27).Value = CType(ReasonAmendedID.Value,Integer)
        Else
            command.Parameters(27).Value = System.DBNull.Value
        End If
        ' GrantExpiry goes to index 28 as a full Date, time part included.
        If (GrantExpiry.HasValue = true) Then
            command.Parameters(28).Value = CType(GrantExpiry.Value,Date)
        Else
            command.Parameters(28).Value = System.DBNull.Value
        End If
        ' The Boolean flags at indexes 29, 30 and 32 each map True to 1, False to 0 and no value
        ' to NULL.
        If (GrantFeedbackRequired.HasValue = true) Then
            command.Parameters(29).Value = CType(GrantFeedbackRequired.Value,Boolean)
        Else
            command.Parameters(29).Value = System.DBNull.Value
        End If
        If (GrantFeedbackReceived.HasValue = true) Then
            command.Parameters(30).Value = CType(GrantFeedbackReceived.Value,Boolean)
        Else
            command.Parameters(30).Value = System.DBNull.Value
        End If
        ' FeedbackTypeID at index 31 sits between the flags, so index 31 takes an Int, not a Bit.
        If (FeedbackTypeID.HasValue = true) Then
            command.Parameters(31).Value = CType(FeedbackTypeID.Value,Integer)
        Else
            command.Parameters(31).Value = System.DBNull.Value
        End If
        If (GrantPRConsent.HasValue = true) Then
            command.Parameters(32).Value = CType(GrantPRConsent.Value,Boolean)
        Else
            command.Parameters(32).Value = System.DBNull.Value
        End If
        ' EnteredBy at index 33 is whatever the caller passes. Nothing here fills it in.
        If (EnteredBy Is Nothing) Then
            command.Parameters(33).Value = System.DBNull.Value
        Else
            command.Parameters(33).Value = CType(EnteredBy,String)
        End If
        If (RelationshipToBeneficiary Is Nothing) Then
            command.Parameters(34).Value = System.DBNull.Value
        Else
            command.Parameters(34).Value = CType(RelationshipToBeneficiary,String)
        End If
        If (HowHeardAboutUs Is Nothing) Then
            command.Parameters(35).Value = System.DBNull.Value
        Else
            command.Parameters(35).Value = CType(HowHeardAboutUs,String)
        End If
        ' BeneficiaryDOB at index 36 needs a date inside datetime's range whenever it has a value.
        If (BeneficiaryDOB.HasValue = true) Then
            command.Parameters(36).Value = CType(BeneficiaryDOB.Value,Date)
        Else
            command.Parameters(36).Value = System.DBNull.Value
        End If
        ' HouseholdIncomeSavings at index 37 is Text and is sent whole, like the other free-text
        ' fields.
        If (HouseholdIncomeSavings Is Nothing) Then
            command.Parameters(37).Value = System.DBNull.Value
        Else
            command.Parameters(37).Value = CType(HouseholdIncomeSavings,String)
        End If
        ' This last block fills index 38. Every slot from 1 to 38 has now been written on this
        ' call, so no value is left over from a previous call.
        If (BeneficiaryContribution.HasValue = true) Then
            command.Parameters(38).Value = CType(BeneficiaryContribution.Value,Decimal)
        Else
            command.Parameters(38).Value = System.DBNull.Value
        End If
        ' The connection is opened only when it is not already open. A connection opened
        ' beforehand, for example by a derived class through CommandCollection, is used as it
        ' is.
        Dim previousConnectionState As System.Data.ConnectionState = command.Connection.State
        ' ConnectionState is a flag set, so only the Open bit is tested. Closed is 0, and 0 And 1
        ' gives 0, which differs from Open (1), so Open is called. An open connection gives 1 And
        ' 1 = 1 and is left alone.
        If ((command.Connection.State And System.Data.ConnectionState.Open)  _
                    <> System.Data.ConnectionState.Open) Then
            ' Open sits outside the Try. If it throws, the Finally never runs, and nothing has
            ' been opened that would need closing.
            command.Connection.Open
        End If
        Dim returnValue As Object
        Try 
            ' The procedure's RETURN code is placed in Parameters(0).Value, not in this scalar,
            ' and this method does not read it.
            returnValue = command.ExecuteScalar
        Finally
            ' The connection is closed only if it was Closed on entry, so one that was already
            ' open stays open. The Finally block closes it even when the procedure raises an
            ' error.
            If (previousConnectionState = System.Data.ConnectionState.Closed) Then
                ' The same SqlConnection object is reused on every call, so closing it here leaves
                ' it ready to be opened again by the next call.
                command.Connection.Close
            End If
        End Try
        ' A DBNull from the procedure is turned into Nothing, so callers test for Nothing
        ' only.
        If ((returnValue Is Nothing)  _
                    OrElse (returnValue.GetType Is GetType(System.DBNull))) Then
            ' Both a missing row (Nothing from ExecuteScalar) and a NULL value (DBNull) end up
            ' here.
            Return Nothing
        Else
            ' The object's .NET type follows the SQL type of the selected column. Callers convert
            ' it, for example with CInt, instead of assuming a type.
            Return CType(returnValue,Object)
        End If
    End Function
    
    ''' <summary>
    ''' Writes one attachment row through command 1. An ApplicationID without a value is sent as
    ''' NULL. The result is the row count from ExecuteNonQuery, which is -1 when the procedure
    ''' sets NOCOUNT ON, so the count alone does not confirm the insert.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Overridable Function InsertAttachment( _
                ByVal ApplicationID As System.Nullable(Of Integer),  _
                ByVal AttachmentType As String,  _
                ByVal FileType As String,  _
                ByVal FileName As String,  _
                ByVal FileSize As String,  _
                ByVal FileData() As Byte) As Integer
        ' Command 1 is shared by every call on this instance in the same way as command 0. All six
        ' input slots are overwritten below, so nothing carries over from an earlier call.
        Dim command As System.Data.SqlClient.SqlCommand = CType(Me.CommandCollection(1),System.Data.SqlClient.SqlCommand)
        ' Index 1 gets the ApplicationID, or NULL when there is none, using the same HasValue test
        ' as InsertRow.
        If (ApplicationID.HasValue = true) Then
            command.Parameters(1).Value = CType(ApplicationID.Value,Integer)
        Else
            command.Parameters(1).Value = System.DBNull.Value
        End If
        ' AttachmentType, FileType, FileName and FileSize at indexes 2 to 5 follow the rule that
        ' only Nothing becomes NULL.
        If (AttachmentType Is Nothing) Then
            command.Parameters(2).Value = System.DBNull.Value
        Else
            command.Parameters(2).Value = CType(AttachmentType,String)
        End If
        If (FileType Is Nothing) Then
            command.Parameters(3).Value = System.DBNull.Value
        Else
            command.Parameters(3).Value = CType(FileType,String)
        End If
        If (FileName Is Nothing) Then
            command.Parameters(4).Value = System.DBNull.Value
        Else
            command.Parameters(4).Value = CType(FileName,String)
        End If
        ' FileSize is a String, so a numeric size must be converted by the caller. A value longer
        ' than 50 characters would be cut.
        If (FileSize Is Nothing) Then
            command.Parameters(5).Value = System.DBNull.Value
        Else
            command.Parameters(5).Value = CType(FileSize,String)
        End If
        ' A Nothing array becomes NULL, but a zero-length array is sent as empty binary data.
        If (FileData Is Nothing) Then
            ' The Nothing test covers the array reference only. Its length is not checked here, so
            ' an array of any size goes to the server.
            command.Parameters(6).Value = System.DBNull.Value
        Else
            command.Parameters(6).Value = CType(FileData,Byte())
        End If
        ' As in InsertRow, the state is captured first so that a connection the caller opened is
        ' not closed here.
        Dim previousConnectionState As System.Data.ConnectionState = command.Connection.State
        If ((command.Connection.State And System.Data.ConnectionState.Open)  _
                    <> System.Data.ConnectionState.Open) Then
            ' A failure to open is raised before the Try, so no attachment is written and nothing
            ' needs closing.
            command.Connection.Open
        End If
        ' This holds the rows affected, not the procedure's return code. The return code is
        ' placed in Parameters(0) after execution.
        Dim returnValue As Integer
        Try 
            ' An error raised by the procedure surfaces as a SqlException. It passes out of this
            ' method after the Finally has run, so the caller sees the error and no count is
            ' returned.
            returnValue = command.ExecuteNonQuery
        Finally
            ' The connection is closed only when this method opened it: closed on entry means
            ' closed again on exit.
            If (previousConnectionState = System.Data.ConnectionState.Closed) Then
                command.Connection.Close
            End If
        End Try
        ' A derived class that needs the procedure's RETURN code can read
        ' CommandCollection(1).Parameters(0).Value after this call, since only the row count is
        ' returned here.
        Return CType(returnValue,Integer)
    End Function
End Class
