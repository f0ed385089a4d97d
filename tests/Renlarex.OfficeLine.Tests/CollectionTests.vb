Imports Xunit

''' <summary>
''' The helper collections the desktop client fills and reads: VB6 style, one-based.
''' </summary>
Public Class CollectionTests

    <Fact>
    Public Sub KeyedCollectionIsReadByKeyAndByOneBasedPosition()
        ' A keyed item is read by its key or by its one-based position: key "B" gives Bert,
        ' position 1 gives Anna.
        Dim col As OLSysIInterop80.StringCollection = CType(CreateObject("OLSysIInterop80.StringCollection"), OLSysIInterop80.StringCollection)
        col.Add("Anna", "A")
        col.Add("Bert", "B")
        col.Add("Carl", "C")

        Assert.Equal("Bert", col.Item("B"))
        Assert.Equal("Anna", col.Item(1))

        ' Removing position 1 shifts the rest down: Bert moves from 2 to 1, and enumeration keeps
        ' insertion order.
        col.Remove(1)

        Assert.Equal(2, col.Count())
        Assert.Equal("Bert", col.Item(1))
        Assert.Equal(New String() {"Bert", "Carl"}, CType(col, IEnumerable).Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub ListIsOneBased()
        Dim list As OLSysIInterop80.CurrencyList = CType(CreateObject("OLSysIInterop80.CurrencyList"), OLSysIInterop80.CurrencyList)
        list.Add(1.5D)
        list.Add(2.25D)

        Assert.Equal(1.5D, list.Item(1))
        ' Position 0 is below the one-based range and throws ArgumentOutOfRangeException.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() list.Item(0))

        ' Remove also takes a one-based position: 2 removes 2.25.
        list.Remove(2)

        Assert.Equal(1, list.Count())
        Assert.Equal(New Decimal() {1.5D}, CType(list, IEnumerable).Cast(Of Decimal)().ToArray())
    End Sub

End Class
