Imports System.IO
Imports System.Text.RegularExpressions
Imports GTA
Imports GTA.Math
Imports Xunit

''' <summary>
''' What the player does at the counter: the prompt, the menu, buying tickets and scratch cards,
''' and the History.
''' </summary>
Public Class CounterTests
    Inherits AtTheCounter

    <Fact>
    Sub StartPreloadsTheArtAndDrawsTheFirstResults()
        ' 31 is scratch.jpg plus the 30 images named by a value digit 1 to 5 and a slot digit 1 to
        ' 6; Main's constructor draws them, and Shown catches that because the base constructor
        ' redirects the console before creating Main.
        Assert.Equal(31, Regex.Matches(Shown.ToString(), "\[Texture\] .*\\scripts\\SALotto\\(scratch\.jpg|[1-5][1-6]\.png) .* for 1 ms").Count)
        Assert.Matches("^\d-\d-\d$", Results("Daisy 3"))
        Assert.Matches("^(\d+-){5}\d+$", Results("POWERBOMB"))
    End Sub

    <Fact>
    Sub ThePromptShowsOnFootNearTheCounterAndDetonateOpensTheMenu()
        Frame()
        Assert.Equal("Press ~INPUT_DETONATE~ to buy lotto tickets.", Game.HelpText)

        Game.Player.Character.IsInVehicle = True
        Frame()
        Assert.Null(Game.HelpText)

        Game.Player.Character.IsInVehicle = False
        ' The prompt shows at 1 m from the prop at the origin but not at 2 m, so the counter's
        ' reach is at least 1 m and under 2 m.
        Game.Player.Character.Position = New Vector3(2, 0, 0)
        Frame()
        Assert.Null(Game.HelpText)

        Game.Player.Character.Position = New Vector3(1, 0, 0)
        Frame(Control.Detonate)
        Assert.Contains("== SALOTTO ==", Frame())
        ' RunFrame clears HelpText every frame, so Nothing means Main showed no prompt while its
        ' menu was open.
        Assert.Null(Game.HelpText)
    End Sub

    <Fact>
    Sub TheListedStakeIsTheStakeTaken()
        Frame(Control.Detonate)
        ' Left on the first list item wraps its index from 0 to the last entry, (0 - 1 + count)
        ' Mod count, so the largest stake is listed and accepting "1-2-3" takes $10,000, leaving
        ' $90,000.
        Assert.Contains("> Daisy 3  < $10,000 >", Frame(Control.FrontendLeft))
        Frame(Control.FrontendAccept, "1-2-3")
        Assert.Equal(90000, Game.Player.Money)
    End Sub

    <Theory>
    <InlineData(0, "Daisy 3", "1-2-3", 9)>
    <InlineData(1, "Daisy 4", "1-2-3-4", 9)>
    <InlineData(2, "Figureight", "1-2-3-4-5-6-7-8", 99)>
    <InlineData(3, "Fantastic 5", "1-2-3-4-5", 39)>
    <InlineData(4, "MULTI Millions", "1-2-3-4-5-6", 70)>
    <InlineData(5, "POWERBOMB", "1-2-3-4-5-6", 69)>
    Sub BuyingKeepsTheTicketOnlyForCheckedNumbers(item As Integer, title As String, numbers As String, limit As Integer)
        ' The log is deleted so the count below sees only these four rejected buys.
        File.Delete("Lottery.log")
        Assert.Contains("Seperate numbers with '-'.", Buy(item, numbers.Replace("-", "")))
        ' The first number becomes limit + 1, so "1-2-3" turns into "10-2-3" for Daisy 3.
        Assert.Contains("Numbers can not greater than " & limit & ".", Buy(item, (limit + 1) & numbers.Substring(1)))
        Buy(item, "x" & numbers.Substring(1))
        Buy(item, numbers.Substring(0, 3))
        ' Of the four rejected inputs, two leave a line starting with "[" in the log, and none
        ' takes money.
        Assert.Equal(2, File.ReadAllLines("Lottery.log").Count(Function(l) l.StartsWith("[")))
        Assert.Equal(100000, Game.Player.Money)

        Buy(item, numbers)
        Assert.Equal(99999, Game.Player.Money)
        Frame(Control.Detonate)
        ' Up from the first item wraps to the last, the History.
        Frame(Control.FrontendUp)
        Dim history As String = Frame(Control.FrontendAccept)
        Assert.Contains("> " & title & "  " & numbers & " ($1)", history)
    End Sub

    <Fact>
    Sub TheScratchCardPaysThreeOfAKind()
        Frame(Control.Detonate)
        ' Two presses of Up wrap to the second-to-last item, the scratch card.
        Frame(Control.FrontendUp)
        Frame(Control.FrontendUp)
        Dim scratched As String = Frame(Control.FrontendAccept)

        Dim slots As MatchCollection = Regex.Matches(scratched, "\\([1-5])([1-6])\.png")
        Assert.Equal("123456", String.Concat(slots.Cast(Of Match)().Select(Function(m) m.Groups(2).Value)))
        Dim values As String = String.Concat(slots.Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        Dim prizes As Integer() = {50000, 5000, 500, 50, 1}
        ' Each value from 1 to 5 that appears at least three times pays its prize; for values
        ' "112135" the 1 pays $50,000, leaving 100,000 - 1 + 50,000 = $149,999.
        Dim prize As Integer = Enumerable.Range(1, 5).Where(Function(v) values.Count(Function(c) c = CStr(v)) >= 3).Sum(Function(v) prizes(v - 1))
        Assert.Equal(100000 - 1 + prize, Game.Player.Money)
        Assert.Contains("[Speech] FRANKLIN_NORMAL: ", scratched)
    End Sub

    <Fact>
    Sub HistoryListsThePendingTicketsAndClosingBringsThePromptBack()
        Buy(0, "4-5-6")
        Buy(3, "10-20-30-31-32")
        Frame(Control.Detonate)
        Frame(Control.FrontendUp)
        Dim history As String = Frame(Control.FrontendAccept)
        ' Tickets are listed in the order bought, the first one selected, each at the default $1
        ' stake.
        Assert.Contains("== RECORD ==" & Environment.NewLine & "> Daisy 3  4-5-6 ($1)" & Environment.NewLine & "  Fantastic 5  10-20-30-31-32 ($1)", history)

        ' Cancel in the History goes back to its parent menu; cancel there closes the menu, and
        ' the prompt returns on the next frame.
        Assert.Contains("== SALOTTO ==", Frame(Control.FrontendCancel))
        Assert.Null(Game.HelpText)
        Frame(Control.FrontendCancel)
        Frame()
        Assert.Equal("Press ~INPUT_DETONATE~ to buy lotto tickets.", Game.HelpText)
    End Sub
End Class
