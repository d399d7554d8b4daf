Imports System.Text.RegularExpressions
Imports GTA
Imports Xunit

''' <summary>
''' The draws on the game clock, the new results and the jackpot.
''' </summary>
Public Class DrawTests
    Inherits AtTheCounter

    ''' <summary>
    ''' Each row gives the item, the draw's day and minute, a day and minute when no draw may pay,
    ''' and the least prize for a $1 ticket matching every drawn number.
    ''' </summary>
    <Theory>
    <InlineData(0, "Daisy 3", 1, "13:29", 1, "13:28", 2002)>
    <InlineData(1, "Daisy 4", 1, "18:59", 1, "18:58", 5000)>
    <InlineData(2, "Figureight", 1, "13:29", 1, "13:30", 43219140)>
    <InlineData(3, "Fantastic 5", 1, "18:59", 1, "13:29", 579257)>
    <InlineData(4, "MULTI Millions", 5, "19:45", 3, "19:45", 316168421)>
    <InlineData(5, "POWERBOMB", 3, "19:59", 2, "19:59", 304033136)>
    Sub TheDrawPaysTheShownResultsToTheCharacterPlayed(item As Integer, title As String, day As Integer, time As String, quietDay As Integer, quietTime As String, leastPrize As Integer)
        Dim numbers As String = Results(title)
        Buy(item, numbers)
        Game.Player.Character.Model = New Model(Native.PedHash.Michael)
        ' The same numbers bought as Michael test that each ticket pays only while its buyer's
        ' model is played.
        Buy(item, numbers)
        Game.Player.Character.Model = New Model(Native.PedHash.Franklin)
        Dim money As Integer = Game.Player.Money

        SetClock(quietDay, quietTime)
        Frame()
        Assert.Equal(money, Game.Player.Money)

        SetClock(day, time)
        Dim drawn As String = Frame()
        ' Two winning tickets still give one notification for the draw.
        Assert.Single(Regex.Matches(drawn, "\[Notification\] SALotto: " & title))
        Assert.Contains("[Speech] FRANKLIN_NORMAL: BASEJUMP_SUCCESS", drawn)
        Assert.InRange(Game.Player.Money - money, leastPrize, Integer.MaxValue)

        money = Game.Player.Money
        Game.Player.Character.Model = New Model(Native.PedHash.Michael)
        Assert.Contains("[Speech] MICHAEL_NORMAL: BASEJUMP_SUCCESS", Frame())
        Assert.InRange(Game.Player.Money - money, leastPrize, Integer.MaxValue)
        ' A second frame in the draw's minute neither notifies nor draws again.
        Assert.DoesNotContain("[Notification]", Frame())
    End Sub

    <Theory>
    <InlineData("03:59")>
    <InlineData("15:59")>
    Sub NewResultsComeAtTheirTime(time As String)
        Dim before As String = Results("Daisy 4") & Results("Figureight") & Results("POWERBOMB")
        ' Each Results call runs a frame, so results stay put from frame to frame at Monday noon.
        Assert.Equal(before, Results("Daisy 4") & Results("Figureight") & Results("POWERBOMB"))
        SetClock(1, time)
        Assert.NotEqual(before, Results("Daisy 4") & Results("Figureight") & Results("POWERBOMB"))
    End Sub

    <Fact>
    Sub TheJackpotGrowsEachFrameAndStartsAgainAfterTheFantastic5Draw()
        Dim jackpot As Integer = ShownJackpot()
        ' ShownJackpot runs one frame per call, so two calls in a row read values one apart.
        Assert.Equal(jackpot + 1, ShownJackpot())
        Buy(3, "1-2-3-4-5")
        SetClock(1, "18:59")
        Frame()
        SetClock(1, "19:00")
        ' After the Fantastic 5 draw and one more frame the jackpot reads 70,001.
        Assert.Equal(70001, ShownJackpot())
    End Sub

    Private Function ShownJackpot() As Integer
        ' The jackpot is shown with thousands separators, which are stripped before parsing.
        Return CInt(Regex.Match(Frame(cheat:="PRINTLOTTORESULTS"), "Jackpot: \$([\d,]+)").Groups(1).Value.Replace(",", ""))
    End Function
End Class
