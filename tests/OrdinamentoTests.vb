Imports System.IO

Public Class OrdinamentoTests
    <Fact>
    Public Sub CombinazioniGivesTheOrderingsInLexicographicOrderThenEmpty()
        Dim pos As New clsCombinazioni
        ' Prima(3) gives the first ordering, and each Successiva gives the next one. That is 3! =
        ' 6 orderings, then "" once they run out, which ends the loop.
        Dim all As New List(Of String) From {pos.Prima(3)}
        Do
            all.Add(pos.Successiva())
        Loop Until all.Last() = ""
        Assert.Equal({"ABC", "ACB", "BAC", "BCA", "CAB", "CBA", ""}, all)
        Assert.Equal(2, pos.DammiValore(1))
    End Sub

    <Fact>
    Public Sub MergeSortOnFiveItemsRaisesNumeroDiSaltiJumpsAndIgnoresCase()
        Dim ord As New clsOrdList
        Dim salti As New List(Of Integer)
        ' Each Salto event's value is collected so it can be compared with NumeroDiSalti.
        AddHandler ord.Salto, Sub(i) salti.Add(i)
        ' Items are indexed from 1 to 5 through the default property.
        ord.NumOfItems(5)
        Dim items = {"e", "b", "D", "a", "c"}
        For i = 1 To 5
            ord(i) = items(i - 1)
        Next
        Assert.False(ord.IsOrdinate())
        ord.Sort()
        Assert.True(ord.IsOrdinate())
        ' Sorting ignores case, so "D" falls between "c" and "e" and keeps its capital.
        Assert.Equal({"a", "b", "c", "D", "e"}, Enumerable.Range(1, 5).Select(Function(i) ord(i)))
        Assert.Equal(4, ord.NumeroDiSalti())
        Assert.Equal({1, 2, 3, 4}, salti)
    End Sub

    <Fact>
    Public Sub RandomItemsSortAndFileOutputs()
        Dim ord As New clsOrdList
        ord.NumOfItems(1000)
        ord.RandomItems(1, 6)
        Dim numbered = Path.GetTempFileName()
        ' The numbered file uses the same layout as the form's: line number, eleven spaces, then
        ' the item.
        ord.OrdinaAndGeneraFile(numbered)
        Assert.True(ord.IsOrdinate())
        Dim lines = File.ReadAllLines(numbered)
        Assert.Equal(1000, lines.Length)
        Assert.Equal("1000           6", lines(999))

        Dim sorted = Path.GetTempFileName(), unique = Path.GetTempFileName()
        File.WriteAllLines(sorted, {"a", "a", "b", "B", "c"})
        ' Duplicates are found ignoring case, so "B" is dropped after "b".
        ord.CreaFileSenzaDoppioniSuFileOrdinatoRnd(sorted, unique)
        Assert.Equal({"a", "b", "c"}, File.ReadAllLines(unique))

        ' A text file to random-access records and back.
        Dim records = Path.GetTempFileName(), back = Path.GetTempFileName()
        ' Both conversions return the number of records they wrote, 3 here.
        Assert.Equal(3, ord.CreaFileRandom(unique, records))
        Assert.Equal(3, ord.CreaFileSequenziale(records, back))
        Assert.Equal({"a", "b", "c"}, File.ReadAllLines(back))
        File.Delete(numbered) : File.Delete(sorted) : File.Delete(unique) : File.Delete(records) : File.Delete(back)
    End Sub
End Class
