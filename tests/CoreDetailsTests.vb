''' <summary>
''' Exercises the typed dataset CoreDetails through its FND_ApplicationID table: added rows get
''' consecutive IDs and can be found by ID, and the table keeps its rows through an XML write and
''' read, raises its deleting event on removal, comes back empty from Clone and survives binary
''' serialization as the typed table.
''' </summary>
Public Class CoreDetailsTests

    <Fact>
    Public Sub RowsAreNumberedFoundAndSurviveAnXmlRoundTrip()
        Dim ds As New CoreDetails()
        Dim first = ds.FND_ApplicationID.AddFND_ApplicationIDRow()
        Dim second = ds.FND_ApplicationID.AddFND_ApplicationIDRow()
        ' Each added row takes the next ID, one above the row before.
        Assert.Equal(first.ApplicationID + 1, second.ApplicationID)
        Assert.Same(second, ds.FND_ApplicationID.FindByApplicationID(second.ApplicationID))

        Dim xml As New IO.StringWriter()
        ' The schema is written with the data, and the IDs read back into a fresh dataset must be
        ' the same two in the same order.
        ds.WriteXml(xml, XmlWriteMode.WriteSchema)
        Dim copy As New CoreDetails()
        copy.ReadXml(New IO.StringReader(xml.ToString()))
        Assert.Equal({first.ApplicationID, second.ApplicationID},
                     copy.FND_ApplicationID.Rows.Cast(Of CoreDetails.FND_ApplicationIDRow).Select(Function(r) r.ApplicationID).ToArray())
    End Sub

    <Fact>
    Public Sub RemovalRaisesRowEventsAndCloneAndBinarySerializationKeepTheTypedTable()
        Dim ds As New CoreDetails()
        Dim deleted As New List(Of Integer)
        ' The handler records the ID while the row is still readable during deletion.
        AddHandler ds.FND_ApplicationID.FND_ApplicationIDRowDeleting, Sub(sender, e) deleted.Add(e.Row.ApplicationID)
        Dim first = ds.FND_ApplicationID.AddFND_ApplicationIDRow()
        Dim second = ds.FND_ApplicationID.AddFND_ApplicationIDRow()
        Dim firstID = first.ApplicationID
        ds.FND_ApplicationID.RemoveFND_ApplicationIDRow(first)
        Assert.Equal({firstID}, deleted.ToArray())
        ' Clone copies the structure but no rows, so the clone's table is empty even though one
        ' row remains.
        Assert.Equal(0, CType(ds.Clone(), CoreDetails).FND_ApplicationID.Count)

        ' With the binary remoting format set, the formatter's round trip must still give a
        ' CoreDetails whose typed table holds only the row that was not removed.
        ds.RemotingFormat = SerializationFormat.Binary
        Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim stream As New IO.MemoryStream()
        formatter.Serialize(stream, ds)
        stream.Position = 0
        Dim copy = CType(formatter.Deserialize(stream), CoreDetails)
        Assert.Equal(second.ApplicationID, copy.FND_ApplicationID(0).ApplicationID)
        Assert.Equal(1, copy.FND_ApplicationID.Count)
    End Sub

End Class
