Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Sample
Imports Xunit

Public Class Dataset1Tests
    <Fact>
    Public Sub InfoRowsStayTypedThroughSerialization()
        Dim data As New Dataset1()
        data.info.AddinfoRow(7, "山田太郎", 1200.5)
        Dim formatter As New BinaryFormatter()
        Dim stream As New MemoryStream()
        formatter.Serialize(stream, data)
        ' Rewinding is needed because Serialize leaves the position at the end, where Deserialize
        ' would find nothing to read.
        stream.Position = 0

        Dim copy As Dataset1 = CType(formatter.Deserialize(stream), Dataset1)
        ' Indexing the deserialized table yields a typed infoRow, so the three values added above
        ' must come back through its accNo, name and balance properties.
        Dim row As Dataset1.infoRow = copy.info(0)
        Assert.Equal(1, copy.info.Count)
        Assert.Equal(7, row.accNo)
        Assert.Equal("山田太郎", row.name)
        Assert.Equal(1200.5, row.balance)
    End Sub
End Class
