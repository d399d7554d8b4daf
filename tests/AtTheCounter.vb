Imports System.IO
Imports System.Text.RegularExpressions
Imports GTA
Imports GTA.Math
Imports Xunit

' The tests share the stand-ins' static state, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Franklin on foot 1 m from a lotto counter with $100,000, on Monday at noon, and SALotto's Main
''' created as the host creates it. Frames run through the stand-ins; what they show is kept.
''' </summary>
Public MustInherit Class AtTheCounter
    Implements IDisposable

    Protected ReadOnly Shown As New StringWriter()
    Protected ReadOnly Lotto As Main

    Protected Sub New()
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Console.SetOut(Shown)
        World.Props.Clear()
        World.Props.Add(New Prop(&HFDB000EC, New Vector3(0, 0, 0)))
        Game.Player.Character.Model = New Model(Native.PedHash.Franklin)
        Game.Player.Character.Position = New Vector3(1, 0, 0)
        Game.Player.Character.IsInVehicle = False
        Game.Player.Money = 100000
        SetClock(1, "12:00")
        Lotto = New Main()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Lotto.Abort()
    End Sub

    Protected Shared Sub SetClock(day As Integer, time As String)
        World.DayOfWeek = day
        World.CurrentDayTime = TimeSpan.Parse(time)
    End Sub

    ''' <summary>
    ''' Runs one frame with the control pressed, the cheat typed and the lines ready for the
    ''' keyboard, and returns what it showed.
    ''' </summary>
    Protected Function Frame(Optional press As Control? = Nothing, Optional typed As String = "", Optional cheat As String = Nothing) As String
        Dim start As Integer = Shown.GetStringBuilder().Length
        If press.HasValue Then
            Game.PressedControls.Add(press.Value)
        End If
        Game.TypedCheat = cheat
        Console.SetIn(New StringReader(typed))
        Script.RunFrame()
        Return Shown.ToString().Substring(start)
    End Function

    ''' <summary>
    ''' Opens the menu at the counter, accepts the item at that position with the numbers typed,
    ''' moves back to the first item, closes the menu and returns what the accept showed.
    ''' </summary>
    Protected Function Buy(item As Integer, numbers As String) As String
        Frame(Control.Detonate)
        For i As Integer = 1 To item
            Frame(Control.FrontendDown)
        Next
        Buy = Frame(Control.FrontendAccept, numbers)
        For i As Integer = 1 To item
            Frame(Control.FrontendUp)
        Next
        Frame(Control.FrontendCancel)
    End Function

    ''' <summary>
    ''' The first numbers of a game that the PRINTLOTTORESULTS cheat shows, as typed at the counter.
    ''' </summary>
    Protected Function Results(title As String) As String
        Dim numbers As String = Regex.Match(Frame(cheat:="PRINTLOTTORESULTS"), title & " Results: (?:\s+1st Prize: )?([\d ]+)").Groups(1).Value
        Return numbers.Trim().Replace(" ", "-")
    End Function
End Class
