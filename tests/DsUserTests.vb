''' <summary>
''' Exercises a typed data set's single table of user rows: keyed lookup that ignores case,
''' constraint failures, null-field accessors, typed change events, cloning and copying, and round
''' trips through two serializers. Most tests start from WithAnn, which builds a fresh set holding
''' one row keyed "ann", so no test shares state with another. AssertHoldsAnn checks that a
''' deserialized set kept both the row's values and its key's uniqueness rule. SchemaReader
''' subclasses the set only to reach its protected schema method.
''' </summary>
Public Class DsUserTests

    Private Shared Function WithAnn() As DsUser
        Dim users As New DsUser()
        ' As the later asserts on Name, Balance and rank show, "ann" is the UserID key, 10.5 the
        ' balance and 2 the rank.
        users.Usr.AddUsrRow("1 Main St", 10.5D, "ann@example.com", "Ann", "secret", 2, "555-0100", "ann")
        Return users
    End Function

    <Fact>
    Public Sub KeepsUsersByCaseInsensitiveID()
        Dim users As DsUser = WithAnn()
        Dim bob As DsUser.UsrRow = users.Usr.NewUsrRow()
        bob.UserID = "bob"
        bob.Name = "Bob"
        users.Usr.AddUsrRow(bob)

        ' "ANN" finds the row stored as "ann", so the key compares without case; an unknown key
        ' returns Nothing rather than throwing.
        Assert.Equal("Ann", users.Usr.FindByUserID("ANN").Name)
        Assert.Same(bob, users.Usr.FindByUserID("Bob"))
        Assert.Null(users.Usr.FindByUserID("carol"))
        Assert.Equal(2, users.Usr.Count)
        ' Both the index and the enumeration order show that rows keep the order they were added
        ' in.
        Assert.Same(bob, users.Usr(1))
        Dim ids As New List(Of String)
        For Each row As DsUser.UsrRow In users.Usr
            ids.Add(row.UserID)
        Next
        Assert.Equal(New String() {"ann", "bob"}, ids)

        ' Once accepted, a removed row must leave the table, not stay behind as Deleted.
        users.AcceptChanges()
        users.Usr.RemoveUsrRow(bob)
        Assert.Equal(1, users.Usr.Count)
        Assert.Null(users.Usr.FindByUserID("bob"))
    End Sub

    <Fact>
    Public Sub RefusesADuplicateOrMissingID()
        Dim users As DsUser = WithAnn()
        ' "ANN" collides with "ann" under the case-insensitive key, so the add throws and the
        ' count and the original row stay as they were.
        Assert.Throws(Of ConstraintException)(Sub() users.Usr.AddUsrRow("", 0D, "", "Other Ann", "", 0, "", "ANN"))
        Assert.Equal(1, users.Usr.Count)
        Assert.Equal("Ann", users.Usr.FindByUserID("ann").Name)

        Dim noID As DsUser.UsrRow = users.Usr.NewUsrRow()
        noID.Name = "Nobody"
        ' A new row's UserID is null and the key column refuses null, so the add fails and the row
        ' never joins the table.
        Assert.Throws(Of NoNullAllowedException)(Sub() users.Usr.AddUsrRow(noID))
        Assert.Equal(1, users.Usr.Count)
    End Sub

    <Fact>
    Public Sub EmptyFieldsAreNullAndRefuseTheirGetter()
        Dim users As DsUser = WithAnn()
        Dim row As DsUser.UsrRow = users.Usr.NewUsrRow()
        row.UserID = "bob"
        users.Usr.AddUsrRow(row)
        Assert.True(row.IsEmailNull())
        ' Unset typed columns hold DBNull and their getters throw, so callers must test IsXNull
        ' first, as the Ann checks below do.
        Assert.Throws(Of StrongTypingException)(Function() row.Email)
        Assert.Throws(Of StrongTypingException)(Function() row.Balance)

        Dim ann As DsUser.UsrRow = users.Usr.FindByUserID("ann")
        Assert.False(ann.IsBalanceNull())
        Assert.Equal(10.5D, ann.Balance)
        ' SetBalanceNull stores DBNull, putting a column that had a value back into the throwing
        ' state.
        ann.SetBalanceNull()
        Assert.True(ann.IsBalanceNull())
        Assert.Throws(Of StrongTypingException)(Function() ann.Balance)
    End Sub

    <Fact>
    Public Sub RaisesTypedRowEvents()
        Dim users As New DsUser()
        Dim seen As New List(Of String)
        Dim rows As New List(Of DsUser.UsrRow)
        ' record makes one handler per event name, each appending "name Action" and the row, so
        ' the list order is the order the events fire in.
        Dim record = Function(name As String) New DsUser.UsrRowChangeEventHandler(
            Sub(sender, e)
                seen.Add(name & " " & e.Action.ToString())
                rows.Add(e.Row)
            End Sub)
        AddHandler users.Usr.UsrRowChanging, record("changing")
        AddHandler users.Usr.UsrRowChanged, record("changed")
        AddHandler users.Usr.UsrRowDeleting, record("deleting")
        AddHandler users.Usr.UsrRowDeleted, record("deleted")

        Dim ann As DsUser.UsrRow = users.Usr.AddUsrRow("", 0D, "", "Ann", "", 0, "", "ann")
        ann.Name = "Anne"
        users.Usr.RemoveUsrRow(ann)

        ' Each add, edit and removal raises its changing event before its changed one; removal
        ' uses the Deleting and Deleted pair with action Delete.
        Assert.Equal(New String() {"changing Add", "changed Add", "changing Change", "changed Change",
                                   "deleting Delete", "deleted Delete"}, seen)
        Assert.All(rows, Sub(row) Assert.Same(ann, row))
    End Sub

    <Fact>
    Public Sub CloneKeepsTheSchemaAndCopyTheRows()
        Dim users As DsUser = WithAnn()

        ' Clone copies only the schema, so the new table starts empty, is reachable both through
        ' Usr and by name, and adding to it leaves the source at one row.
        Dim clone As DsUser = CType(users.Clone(), DsUser)
        Assert.NotSame(users.Usr, clone.Usr)
        Assert.Same(clone.Tables("Usr"), clone.Usr)
        Assert.Equal(0, clone.Usr.Count)
        clone.Usr.AddUsrRow("", 0D, "", "Bob", "", 0, "", "bob")
        Assert.Equal(1, users.Usr.Count)

        ' Copy brings the rows as well, and lookup in the copy still ignores case.
        Dim copy As DsUser = CType(users.Copy(), DsUser)
        Assert.Same(copy.Tables("Usr"), copy.Usr)
        Assert.Equal("Ann", copy.Usr.FindByUserID("ANN").Name)
    End Sub

    <Fact>
    Public Sub TravelsThroughBinaryFormatterWithItsKey()
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Using stream As New MemoryStream()
            formatter.Serialize(stream, WithAnn())
            stream.Position = 0
            Dim back As DsUser = CType(formatter.Deserialize(stream), DsUser)
            AssertHoldsAnn(back)
        End Using
    End Sub

    <Fact>
    Public Sub TravelsThroughXmlSerializerWithItsKey()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DsUser))
        Using writer As New StringWriter()
            serializer.Serialize(writer, WithAnn())
            Dim back As DsUser = CType(serializer.Deserialize(New StringReader(writer.ToString())), DsUser)
            AssertHoldsAnn(back)
        End Using
        ' The serializer never asks for the schema under Mono, so ask as a subclass would.
        Dim schema As New StringWriter()
        ' Call lets the New expression stand as a statement; the schema must still declare the Usr
        ' element.
        Call New SchemaReader().Schema().Write(schema)
        Assert.Contains("<xs:element name=""Usr"">", schema.ToString())
    End Sub

    Private Class SchemaReader
        Inherits DsUser
        Public Function Schema() As System.Xml.Schema.XmlSchema
            Return GetSchemaSerializable()
        End Function
    End Class

    Private Shared Sub AssertHoldsAnn(ByVal back As DsUser)
        Dim ann As DsUser.UsrRow = back.Usr.FindByUserID("ANN")
        Assert.Equal("Ann", ann.Name)
        Assert.Equal(10.5D, ann.Balance)
        Assert.Equal(2, ann.rank)
        ' Adding "Ann" again must fail, showing that the uniqueness constraint and its case rule
        ' survived the round trip.
        Assert.Throws(Of ConstraintException)(Sub() back.Usr.AddUsrRow("", 0D, "", "", "", 0, "", "Ann"))
    End Sub

    <Fact>
    Public Sub UsrIsNothingOnceItsTableIsRemoved()
        Dim users As New DsUser()
        ' Once the table is removed by name, the typed Usr property returns Nothing instead of a
        ' stale table.
        users.Tables.Remove("Usr")
        Assert.Null(users.Usr)
    End Sub

End Class
