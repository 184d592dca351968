Public Class CoreDetailsTests

    <Fact>
    Public Sub RowsAreNumberedFoundAndSurviveAnXmlRoundTrip()
        Dim ds As New CoreDetails()
        Dim first = ds.FND_ApplicationID.AddFND_ApplicationIDRow()
        Dim second = ds.FND_ApplicationID.AddFND_ApplicationIDRow()
        Assert.Equal(first.ApplicationID + 1, second.ApplicationID)
        Assert.Same(second, ds.FND_ApplicationID.FindByApplicationID(second.ApplicationID))

        Dim xml As New IO.StringWriter()
        ds.WriteXml(xml, XmlWriteMode.WriteSchema)
        Dim copy As New CoreDetails()
        copy.ReadXml(New IO.StringReader(xml.ToString()))
        Assert.Equal({first.ApplicationID, second.ApplicationID},
                     copy.FND_ApplicationID.Rows.Cast(Of CoreDetails.FND_ApplicationIDRow).Select(Function(r) r.ApplicationID).ToArray())
    End Sub

End Class
