''' <summary>The rules of the years, months and days on tab Allegato 12.</summary>
Public Class Allegato12Tests
    Private Function ListFor(ByVal idAna As String, ByVal ParamArray periods As Object()()) As List(Of String())
        Ui.AddPerson(idAna, periods)
        Return Ui.Rows(Ui.OpenMain(idAna).ListView1)
    End Function

    Public Sub WholeYearsCountOnlyPastTheAnniversary()
        ' Leap-day starts show that a year counts only once the anniversary has passed: 29 Feb
        ' 2008 to 28 Feb 2011 gives 2 11 31, and one more day gives 3 0 1.
        Dim rows = ListFor("R1", {1, "20080229", "20110228", "NU"}, {1, "20080229", "20110301", "NU"}, {1, "20100101", "20101231", "NU"}, {1, "20100315", "20110315", "NU"})
        Assert.Equal("2 11 31|3 0 1|0 11 31|1 0 1", String.Join("|", rows.Take(4).Select(Function(r) Ui.Triple(r, 0))))
    End Sub

    Public Sub LeftOverMonthsAndDaysCountBothEnds()
        ' Both end dates count as days: 15 Mar 2010 to 15 Feb 2013 is 2 years and 11 months, then
        ' 15 Feb to 10 Mar adds 24 days, and a single day gives 0 0 1.
        Dim rows = ListFor("R2", {1, "20100315", "20130310", "NU"}, {1, "20140101", "20140131", "NU"}, {1, "20150505", "20150505", "NU"})
        Assert.Equal("2 11 24|0 0 31|0 0 1", String.Join("|", rows.Take(3).Select(Function(r) Ui.Triple(r, 0))))
    End Sub

    Public Sub EachTypeFillsItsOwnTriple()
        Dim types = {"NU", "UM", "CA", "SC", "TA", "PA", "AN1", "AN2", "MU", "XX"}
        Dim rows = ListFor("R3", types.Select(Function(t, i) New Object() {1, (2000 + i) & "0101", (2000 + i) & "0310", t}).ToArray())
        For i = 0 To types.Length - 1
            ' The first nine types map in order to groups 0 to 8, and the unknown XX falls into
            ' group 0, as NU does.
            Dim group = If(i < 9, i, 0)
            Assert.Equal(types(i) & ": 0 2 10", types(i) & ": " & Ui.Triple(rows(i), group))
            ' A row ends right after its own triple, with 5 leading cells plus 3 for each group up
            ' to its own.
            Assert.Equal(types(i) & ": " & (8 + group * 3), types(i) & ": " & rows(i).Length)
        Next
    End Sub

    Public Sub TotalsCarryMonthsAtTwelveAndDaysAtThirty()
        ' The UM periods sum to 0 11 20 + 0 2 15 + 0 0 26 = 0 13 61. The 61 days carry 2 months
        ' and leave 1, and the 15 months carry a year, so the totals row shows 1 3 1.
        Dim rows = ListFor("R4", {1, "20100101", "20101220", "UM"}, {1, "20110101", "20110315", "UM"}, {1, "20120101", "20120126", "UM"})
        Assert.Equal("1 3 1", Ui.Triple(rows(3), 1))
        Assert.Equal("0 0 0", Ui.Triple(rows(3), 0))
        ' A person with no periods still gets the totals row, with every cell from the sixth on at
        ' 0.
        Dim empty = ListFor("R5")
        Assert.Equal(1, empty.Count)
        Assert.Equal(String.Join(" ", Enumerable.Repeat("0", 31)), String.Join(" ", empty(0).Skip(5)))
    End Sub
End Class
