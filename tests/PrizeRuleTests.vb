Imports GTA
Imports Xunit

''' <summary>
''' The prize rules that the draws rest on, and long text going out to the game in pieces.
''' </summary>
Public Class PrizeRuleTests
    <Fact>
    Sub Daily3BoxCountsEveryEqualOrderingAndRoundsEachStep()
        ' Arguments are three ticket numbers, three drawn numbers and the stake.
        Assert.Equal(1002, Helper.Daily3BoxCalc(3, 1, 2, 1, 2, 3, 1.0F))
        Assert.Equal(2004, Helper.Daily3BoxCalc(1, 1, 2, 1, 2, 1, 1.0F))
        Assert.Equal(6012, Helper.Daily3BoxCalc(7, 7, 7, 7, 7, 7, 1.0F))
        ' The values fit 167 per matching pair of orderings: distinct numbers match 6 times
        ' (1002), 1-1-2 twice as often (2004), 7-7-7 in all 36 (6012); at stake 0.5 each 167
        ' becomes 83.5, rounded to 84, and 6 × 84 = 504, not 501.
        Assert.Equal(504, Helper.Daily3BoxCalc(1, 2, 3, 3, 2, 1, 0.5F))
        Assert.Equal(0, Helper.Daily3BoxCalc(1, 2, 3, 1, 2, 4, 1.0F))
    End Sub

    <Fact>
    Sub Daily4BoxPaysTheSameWhateverTheTicketsOrder()
        Assert.Equal(5004, Helper.Daily4BoxCalc(1, 2, 3, 4, 1, 2, 3, 4, 1.0F))
        Assert.Equal(5004, Helper.Daily4BoxCalc(1, 2, 3, 4, 1, 2, 4, 3, 1.0F))
        Assert.Equal(0, Helper.Daily4BoxCalc(1, 2, 3, 4, 1, 2, 3, 5, 1.0F))
    End Sub

    <Fact>
    Sub Figure8PaysRunsOfDrawnPositionsWrappingAround()
        ' Arguments are eight ticket numbers, eight drawn numbers and the stake.
        Assert.Equal(43219140, Helper.Figure8BoxCalc(1, 2, 3, 4, 5, 6, 7, 8, 8, 7, 6, 5, 4, 3, 2, 1, 1))
        ' 1 and 3 are both drawn but sit apart on the ticket, so they form no run and pay nothing.
        Assert.Equal(0, Helper.Figure8BoxCalc(1, 2, 3, 4, 5, 6, 7, 8, 1, 3, 90, 91, 92, 93, 94, 95, 1))
        ' 8 then 1 count as a run of two because ticket position 8 wraps to position 1.
        Assert.Equal(49 * 2, Helper.Figure8BoxCalc(1, 2, 3, 4, 5, 6, 7, 8, 8, 1, 90, 91, 92, 93, 94, 95, 2))
        ' The run 7-8-1-2-3 wraps past the ticket's end and pays four stacked amounts, each scaled
        ' by the stake of 3.
        Assert.Equal((7585 + 4810 + 185 + 49) * 3, Helper.Figure8BoxCalc(1, 2, 3, 4, 5, 6, 7, 8, 7, 8, 1, 2, 3, 93, 94, 95, 3))
    End Sub

    <Fact>
    Sub Fantasy5TiersStackOverRunsOfPositions()
        ' Arguments are five ticket numbers, five drawn numbers, a 0 and the stake.
        Assert.Equal(579257, Helper.Fantasy5PrizeCalc(1, 2, 3, 4, 5, 5, 4, 3, 2, 1, 0, 1))
        ' Drawn 4-5-1 forms a wrapping run on the ticket, paying two stacked amounts doubled by
        ' the stake.
        Assert.Equal((103 + 10) * 2, Helper.Fantasy5PrizeCalc(1, 2, 3, 4, 5, 4, 5, 1, 30, 31, 0, 2))
        Assert.Equal(0, Helper.Fantasy5PrizeCalc(1, 2, 3, 4, 5, 1, 3, 30, 31, 32, 0, 1))
    End Sub

    <Fact>
    Sub PowerballAndMegaMillionsPayTheExtraNumberOnItsOwn()
        ' Arguments are five ticket numbers and the extra, five drawn numbers and the extra, then
        ' the stake.
        Assert.Equal(304033136, Helper.PowerballPrizeCalc(1, 2, 3, 4, 5, 6, 5, 4, 3, 2, 1, 6, 1))
        ' All five match in order but the extra differs, so four stacked amounts are paid without
        ' the extra's own.
        Assert.Equal(11688054 + 36526 + 580 + 92, Helper.PowerballPrizeCalc(1, 2, 3, 4, 5, 6, 1, 2, 3, 4, 5, 7, 1))
        Assert.Equal((702 + 92 + 39) * 2, Helper.PowerballPrizeCalc(1, 2, 3, 4, 5, 6, 5, 1, 30, 31, 32, 6, 2))
        ' The extra number alone pays 39 for Powerball and, below, 37 for MegaMillions.
        Assert.Equal(39, Helper.PowerballPrizeCalc(1, 2, 3, 4, 5, 6, 30, 31, 32, 33, 34, 6, 1))
        Assert.Equal(316168421, Helper.MegaMillionsPrizeCalc(1, 2, 3, 4, 5, 6, 1, 2, 3, 4, 5, 6, 1))
        Assert.Equal((693 + 89 + 37) * 2, Helper.MegaMillionsPrizeCalc(1, 2, 3, 4, 5, 6, 5, 1, 30, 31, 32, 6, 2))
        Assert.Equal(37, Helper.MegaMillionsPrizeCalc(1, 2, 3, 4, 5, 6, 30, 31, 32, 33, 34, 6, 1))
    End Sub

    <Fact>
    Sub LongTextGoesOutWhole()
        ' 250 letters cycling A to Z exceed the stub's 99-character limit per component, so whole
        ' text proves the helpers push it in pieces.
        Dim text As String = String.Concat(Enumerable.Range(0, 250).Select(Function(i) Chr(65 + i Mod 26)))
        Dim shown As New IO.StringWriter()
        ' This class does not derive from AtTheCounter, so it redirects the console itself; the
        ' assembly attribute keeps it from running alongside other tests.
        Console.SetOut(shown)
        Helper.DisplayNotificationThisFrame("SALotto", "Daisy 3", text, "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
        Assert.Contains("SALotto: Daisy 3" & Environment.NewLine & text & Environment.NewLine, shown.ToString())
        Helper.DisplayHelpTextThisFrame(text)
        Assert.Equal(text, Game.HelpText)
    End Sub
End Class
