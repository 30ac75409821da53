Public Class RosterRuleTests
    Inherits SampleRun

    ' Okonkwo's rating rounds 1390 of 1399 chances to 994, Sorensen's perfect 1000 is capped at
    ' 999; Petrosky's DH games are written as D; Yates' generic outfield is split into 18 in LF
    ' and 130 in RF, then sorted by games; Lindqvist's into LF, CF and RF.
    <Fact>
    Public Sub HitterLinesCarryRatingOutfieldSplitAndPositionsSortedByGames()
        Dim lines As String() = Create("Harbor Gulls - HBG - AL", "1975", False, "1975AHBG-E.dat")
        For Each expected As String In {
            "27    03 Okonkwo, Ray      570 170  30   3  25  70E 80  98 L 994  3  2 152 150-3 ",
            "23    09 Sorensen, Nils     90  22   3   1   2   9I 15   8 L 999  4  2  45 030-9 ",
            "31    10 Petrosky, Sam     500 140  25   1  28  70E 90  95 L 988  0  0 140 120-D 020-3 ",
            "27    09 Yates, Bob        550 155  28   4  22  50D 95  90 R 981  5  4 148 130-9 018-7 ",
            "24    07 Lindqvist, Eric   180  45   7   2   3  18I 28  18 L 983  6  2  80 030-7 020-8 010-9 "}
            Assert.Contains(expected, lines)
        Next
    End Sub

    ' The hand is lowered when throws and bats differ; ERA is in hundredths, 10.80 capped at 999,
    ' 0.90 padded to 090 and 3.857142... cut to 385; an NL pitcher carries his own batting line.
    <Fact>
    Public Sub PitcherLinesCarryHandEraAndTheirOwnBatting()
        Dim lines As String() = Create("Harbor Gulls - HBG - AL", "1975", False, "1975AHBG-E.dat")
        For Each expected As String In {
            "27    01 Caldwell, John    190 185          17  66 120 379 l  12 10  0  29  29      0   0  0   0   0 ",
            "24    01 Tanner, Rick       90  70           5  30  85 200 r   6  3 30  60   0      0   0  0   0   0 ",
            "23    01 Unglaub, Art       40  65           8  25  20 999 R   1  2  0  25   0      0   0  0   0   0 ",
            "20    01 Wexler, Cecil      30  20           1   8  25 090 R   1  0  1  20   0      0   0  0   0   0 ",
            "22    01 Ellis, Chet        70  72           7  25  45 385 R   4  4  3  45   0      0   0  0   0   0 "}
            Assert.Contains(expected, lines)
        Next
        lines = Create("Prairie Larks - PRL - NL", "1975", False, "1975NPRL-E.dat")
        Assert.Contains("29    01 Quade, Hal        263 240          21  68 175 291 R  18 10  0  35  35     76  12  0   2  25 ", lines)
    End Sub

    ' Two catchers tie at 50 games and the first listed starts; the 1B with 100 games is already
    ' the catcher, so the one with 80 starts there; nobody played 2B, so the one still free
    ' starts there, and the catcher keeps his place.
    <Fact>
    Public Sub FindstartPicksMostGamesKeepsTheFirstOfATieAndStartsNobodyTwice()
        Dim ds As New DataSet
        createTHitter()
        ds.Tables.Add(THitter)
        For Each slots As Integer() In {({2, 50, 3, 100}), ({3, 80}), ({2, 50})}
            Dim row As DataRow = THitter.NewRow()
            For Each c As DataColumn In THitter.Columns
                row(c) = If(c.DataType Is GetType(Short), 0, "0")
            Next
            For i = 0 To slots.Length - 1 Step 2
                row("p" & (i \ 2 + 1)) = slots(i)
                row("p" & (i \ 2 + 1) & "g") = slots(i + 1)
            Next
            THitter.Rows.Add(row)
        Next
        findstart(3, 2, ds)
        findstart(3, 3, ds)
        findstart(3, 4, ds)
        Assert.Equal({"2", "3", "4"}, THitter.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("start"))))
    End Sub
End Class
