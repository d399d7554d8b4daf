' Runs a lottery shop inside the game, where the player buys tickets at a nearby machine prop and
' later collects winnings. On every tick, OnTick processes the menus, shows a prompt when the
' player stands by a machine, and checks the game clock to settle tickets or reroll the winning
' numbers. Purchases go through MainMenuItemSelectHandler, which parses the typed numbers into a
' Ticket, adds it to the shared tickets list and takes the stake from the player's money. The Draw
' methods then compare each owned ticket against the current winning numbers held in fields, pay
' the prize and remove the ticket. Winning numbers are rolled once in the constructor and again at
' 3:59 and 15:59, so each draw uses the most recent roll.
Imports System.Drawing
Imports INMNativeUI

Public Class Main
    Inherits GTA.Script

    ''' <summary>
    ''' A nearby prop counts as a ticket machine only if its model is in this list, which holds one
    ''' model hash given as a raw integer.
    ''' </summary>
    Private lottoModels As List(Of GTA.Model) = New List(Of GTA.Model) From {
        &HFDB000EC
    }

    ''' <summary>
    ''' Every bought, unsettled ticket, kept in memory only. MainMenuItemSelectHandler adds to it,
    ''' RefreshRecordMenu lists it, and the Draw methods remove each ticket they settle.
    ''' </summary>
    Private tickets As List(Of Ticket) = New List(Of Ticket)

    ''' <summary>
    ''' Set at the start of every OnTick. The Draw methods read its Model to choose which tickets to
    ''' settle, so they rely on OnTick having assigned it before it calls them.
    ''' </summary>
    Private playerPed As GTA.Ped
    ''' <summary>
    ''' WithEvents is required for the Handles clauses on the OnListChange, OnItemSelect and
    ''' OnMenuClose handlers below.
    ''' </summary>
    Private WithEvents mainMenu As UIMenu
    Private WithEvents recordMenu As UIMenu
    ''' <summary>
    ''' SubInteger1 on each list item holds the chosen stake in whole dollars.
    ''' MainMenuListChangeHandler keeps it up to date, and the purchase code both charges it and
    ''' stores it as the ticket's Multiplier.
    ''' </summary>
    Private iDaily3, iDaily4, iFantasy5, iPowerball, iMegaMillions, iFigure8 As UIMenuListItem
    Private iScratchers, iRecord As UIMenuItem
    Private _menuPool As MenuPool
    ''' <summary>
    ''' A value of -1 means the main menu is closed, and only then does OnTick show the machine
    ''' prompt. Opening the menu sets it to 0, and MainMenuCloseHandler sets it back to -1.
    ''' </summary>
    Private taskScriptStatus As Integer = -1
    ''' <summary>
    ''' Refreshed from the game clock at the start of every tick. The draw schedule in OnTick
    ''' compares these values against fixed times.
    ''' </summary>
    Private day, hour, minute As Integer

    ''' <summary>
    ''' One shared generator serves every roll, so the successive Next calls in the constructor and
    ''' the reroll block come from a single sequence.
    ''' </summary>
    Dim r As Random = New Random()

    ''' <summary>
    ''' Daisy 3 has three prize tiers, each made of three digits from 0 to 9. The d31 fields are the
    ''' 1st-prize set, d32 the 2nd and d33 the 3rd, as the results notice labels them and as their
    ''' falling payouts in DrawDailyTickets show.
    ''' </summary>
    Dim d31no1 As Integer
    Dim d31no2 As Integer
    Dim d31no3 As Integer

    Dim d32no1 As Integer
    Dim d32no2 As Integer
    Dim d32no3 As Integer

    Dim d33no1 As Integer
    Dim d33no2 As Integer
    Dim d33no3 As Integer

    ''' <summary>
    ''' Daisy 4 uses the same three-tier layout as Daisy 3, with four digits from 0 to 9 per tier.
    ''' </summary>
    Dim d41no1 As Integer
    Dim d41no2 As Integer
    Dim d41no3 As Integer
    Dim d41no4 As Integer

    Dim d42no1 As Integer
    Dim d42no2 As Integer
    Dim d42no3 As Integer
    Dim d42no4 As Integer

    Dim d43no1 As Integer
    Dim d43no2 As Integer
    Dim d43no3 As Integer
    Dim d43no4 As Integer

    ''' <summary>
    ''' These are the Fantastic 5 winning numbers: five distinct values from 1 to 39.
    ''' </summary>
    Dim f5no1 As Integer
    Dim f5no2 As Integer
    Dim f5no3 As Integer
    Dim f5no4 As Integer
    Dim f5no5 As Integer

    ''' <summary>
    ''' These are the POWERBOMB winning numbers: five distinct values from 1 to 69, plus pball,
    ''' which is rolled separately from 1 to 26.
    ''' </summary>
    Dim pbno1 As Integer
    Dim pbno2 As Integer
    Dim pbno3 As Integer
    Dim pbno4 As Integer
    Dim pbno5 As Integer
    Dim pball As Integer

    ''' <summary>
    ''' These are the MULTI Millions winning numbers: five distinct values from 1 to 70, plus mmega,
    ''' which is rolled separately from 1 to 25.
    ''' </summary>
    Dim mmno1 As Integer
    Dim mmno2 As Integer
    Dim mmno3 As Integer
    Dim mmno4 As Integer
    Dim mmno5 As Integer
    Dim mmega As Integer

    ''' <summary>
    ''' These are the Figureight winning numbers: eight values from 0 to 99. No distinctness loop is
    ''' run, so repeated values are possible.
    ''' </summary>
    Dim f8no1 As Integer
    Dim f8no2 As Integer
    Dim f8no3 As Integer
    Dim f8no4 As Integer
    Dim f8no5 As Integer
    Dim f8no6 As Integer
    Dim f8no7 As Integer
    Dim f8no8 As Integer

    ''' <summary>
    ''' The Fantastic 5 jackpot in dollars. OnTick adds 1 every tick, and DrawFantasticTickets puts
    ''' it back to 70000. For example, 30,000 ticks after a reset it reads 100,000.
    ''' </summary>
    Dim jackpot As Integer = 70000

    Sub New()
        _menuPool = New MenuPool()

        ' CreateMainMenu must run first, because CreateRecordMenu binds the record menu to
        ' mainMenu through iRecord, and both are built here.
        CreateMainMenu()
        CreateRecordMenu()

        ' Results
        ' Initial results are drawn here so that a draw reached before the first reroll minute
        ' still has numbers to compare.
        d31no1 = r.Next(0, 10)
        ' Next(0, 10) excludes its upper bound, so each digit falls between 0 and 9 and digits may
        ' repeat within a set.
        d31no2 = r.Next(0, 10)
        d31no3 = r.Next(0, 10)

        d32no1 = r.Next(0, 10)
        d32no2 = r.Next(0, 10)
        d32no3 = r.Next(0, 10)

        d33no1 = r.Next(0, 10)
        d33no2 = r.Next(0, 10)
        d33no3 = r.Next(0, 10)

        d41no1 = r.Next(0, 10)
        d41no2 = r.Next(0, 10)
        d41no3 = r.Next(0, 10)
        d41no4 = r.Next(0, 10)

        d42no1 = r.Next(0, 10)
        d42no2 = r.Next(0, 10)
        d42no3 = r.Next(0, 10)
        d42no4 = r.Next(0, 10)

        d43no1 = r.Next(0, 10)
        d43no2 = r.Next(0, 10)
        d43no3 = r.Next(0, 10)
        d43no4 = r.Next(0, 10)

        ' All five numbers are redrawn together until the HashSet holds five entries, which means
        ' they are all distinct. Next(1, 40) gives values from 1 to 39.
        Do
            f5no1 = r.Next(1, 40)
            f5no2 = r.Next(1, 40)
            f5no3 = r.Next(1, 40)
            f5no4 = r.Next(1, 40)
            f5no5 = r.Next(1, 40)
        Loop Until New HashSet(Of Integer)({f5no1, f5no2, f5no3, f5no4, f5no5}).Count = 5

        Do
            pbno1 = r.Next(1, 70)
            pbno2 = r.Next(1, 70)
            pbno3 = r.Next(1, 70)
            pbno4 = r.Next(1, 70)
            pbno5 = r.Next(1, 70)
        Loop Until New HashSet(Of Integer)({pbno1, pbno2, pbno3, pbno4, pbno5}).Count = 5
        ' The ball is rolled outside the distinctness loop, so it may equal one of the five main
        ' numbers.
        pball = r.Next(1, 27)

        Do
            mmno1 = r.Next(1, 71)
            mmno2 = r.Next(1, 71)
            mmno3 = r.Next(1, 71)
            mmno4 = r.Next(1, 71)
            mmno5 = r.Next(1, 71)
        Loop Until New HashSet(Of Integer)({mmno1, mmno2, mmno3, mmno4, mmno5}).Count = 5
        mmega = r.Next(1, 26)

        ' Next(0, 100) gives values from 0 to 99.
        f8no1 = r.Next(0, 100)
        f8no2 = r.Next(0, 100)
        f8no3 = r.Next(0, 100)
        f8no4 = r.Next(0, 100)
        f8no5 = r.Next(0, 100)
        f8no6 = r.Next(0, 100)
        f8no7 = r.Next(0, 100)
        f8no8 = r.Next(0, 100)

        Call Helper.Loading()
    End Sub

    ''' <summary>
    ''' Called once per game tick. The work runs in order: menus, player and clock refresh, jackpot
    ''' growth, the machine prompt, the draws, the reroll and the cheat printout.
    ''' </summary>
    Public Sub OnTick(o As Object, e As EventArgs) Handles MyBase.Tick
        ' Must run every tick so that both pooled menus are drawn and take input.
        _menuPool.ProcessMenus()
        playerPed = GTA.Game.Player.Character
        ' The tests below use the day values 2, 3, 5 and 6, which the menu texts describe as
        ' Tuesday, Wednesday, Friday and Saturday.
        day = GTA.Native.Function.Call(Of Integer)(GTA.Native.Hash.GET_CLOCK_DAY_OF_WEEK)
        hour = GTA.World.CurrentDayTime.Hours
        minute = GTA.World.CurrentDayTime.Minutes

        ' The jackpot grows once per tick, so its rate follows how often ticks run, not the game
        ' clock.
        jackpot += 1

        ' Menu
        Dim nearbyProps As GTA.Prop() = GTA.World.GetNearbyProps(playerPed.Position, 3.0F)
        ' GetNearbyProps collects props within 3.0 units, but the prompt needs a listed machine
        ' model within 1.5 units, the menu closed and the player on foot.
        For i As Integer = 0 To nearbyProps.Length - 1
            If taskScriptStatus = -1 AndAlso Not playerPed.IsInVehicle AndAlso lottoModels.Contains(nearbyProps(i).Model) AndAlso playerPed.Position.DistanceTo(nearbyProps(i).Position) <= 1.5F Then
                Call Helper.DisplayHelpTextThisFrame("Press ~INPUT_DETONATE~ to buy lotto tickets.", -1)
                ' Opening the menu sets the status to 0, which keeps the prompt hidden until
                ' MainMenuCloseHandler resets it.
                If GTA.Game.IsControlJustPressed(0, GTA.Control.Detonate) Then
                    taskScriptStatus = 0
                    mainMenu.Visible = True
                End If
            End If
        Next

        ' Results
        If hour = 13 AndAlso minute = 29 Then
            ' The time test holds on every tick of that game minute, so the draw runs many times.
            ' Because each settled ticket is removed on the first pass, a ticket is paid only
            ' once. This draw uses the numbers rolled at 3:59, or the constructor's roll if no
            ' reroll has happened yet.
            Call DrawDailyTickets()
        End If

        ' The daily games are settled first and Fantastic 5 second, in the same tick. Both use the
        ' numbers rolled at 15:59.
        If hour = 18 AndAlso minute = 59 Then
            Call DrawDailyTickets()
            Call DrawFantasticTickets()
        End If

        ' On days 3 and 6, POWERBOMB is settled at 19:59 against the pbno and pball values rolled
        ' at 15:59 that day.
        If day = 3 Or day = 6 Then
            If hour = 19 AndAlso minute = 59 Then
                Call DrawPowerballTickets()
            End If
        End If

        ' On days 2 and 5, MULTI Millions is settled at 19:45 against the 15:59 roll.
        If day = 2 Or day = 5 Then
            If hour = 19 AndAlso minute = 45 Then
                Call DrawMegaMillionsTickets()
            End If
        End If

        ' Change Results
        If (hour = 3 AndAlso minute = 59) Or (hour = 15 AndAlso minute = 59) Then
            ' This block also runs on every tick of the 3:59 and 15:59 minutes, so the sets are
            ' redrawn repeatedly and the values from the last tick of that minute stand for the
            ' next draws. Every game is rerolled here, including the Fantastic 5, POWERBOMB and
            ' MULTI Millions sets on days when they have no draw.
            d31no1 = r.Next(0, 10)
            d31no2 = r.Next(0, 10)
            d31no3 = r.Next(0, 10)

            d32no1 = r.Next(0, 10)
            d32no2 = r.Next(0, 10)
            d32no3 = r.Next(0, 10)

            d33no1 = r.Next(0, 10)
            d33no2 = r.Next(0, 10)
            d33no3 = r.Next(0, 10)

            d41no1 = r.Next(0, 10)
            d41no2 = r.Next(0, 10)
            d41no3 = r.Next(0, 10)
            d41no4 = r.Next(0, 10)

            d42no1 = r.Next(0, 10)
            d42no2 = r.Next(0, 10)
            d42no3 = r.Next(0, 10)
            d42no4 = r.Next(0, 10)

            d43no1 = r.Next(0, 10)
            d43no2 = r.Next(0, 10)
            d43no3 = r.Next(0, 10)
            d43no4 = r.Next(0, 10)

            Do
                f5no1 = r.Next(1, 40)
                f5no2 = r.Next(1, 40)
                f5no3 = r.Next(1, 40)
                f5no4 = r.Next(1, 40)
                f5no5 = r.Next(1, 40)
            Loop Until New HashSet(Of Integer)({f5no1, f5no2, f5no3, f5no4, f5no5}).Count = 5

            Do
                pbno1 = r.Next(1, 70)
                pbno2 = r.Next(1, 70)
                pbno3 = r.Next(1, 70)
                pbno4 = r.Next(1, 70)
                pbno5 = r.Next(1, 70)
            Loop Until New HashSet(Of Integer)({pbno1, pbno2, pbno3, pbno4, pbno5}).Count = 5
            pball = r.Next(1, 27)

            Do
                mmno1 = r.Next(1, 71)
                mmno2 = r.Next(1, 71)
                mmno3 = r.Next(1, 71)
                mmno4 = r.Next(1, 71)
                mmno5 = r.Next(1, 71)
            Loop Until New HashSet(Of Integer)({mmno1, mmno2, mmno3, mmno4, mmno5}).Count = 5
            mmega = r.Next(1, 26)

            f8no1 = r.Next(0, 100)
            f8no2 = r.Next(0, 100)
            f8no3 = r.Next(0, 100)
            f8no4 = r.Next(0, 100)
            f8no5 = r.Next(0, 100)
            f8no6 = r.Next(0, 100)
            f8no7 = r.Next(0, 100)
            f8no8 = r.Next(0, 100)
        End If

        ' Typing the cheat string shows every current winning set and the jackpot as
        ' notifications, using the game names shown in the menu.
        If Helper.Cheating("PRINTLOTTORESULTS") Then
            Call GTA.UI.Notify("Daisy 3 Results: ~n~ 1st Prize: " & d31no1 & " " & d31no2 & " " & d31no3 & " ~n~ 2nd Prize: " & d32no1 & " " & d32no2 & " " & d32no3 & " ~n~ 3rd Prize: " & d33no1 & " " & d33no2 & " " & d33no3)
            Call GTA.UI.Notify("Daisy 4 Results: ~n~ 1st Prize: " & d41no1 & " " & d41no2 & " " & d41no3 & " " & d41no4 & " ~n~ 2nd Prize: " & d42no1 & " " & d42no2 & " " & d42no3 & " " & d42no4 & " ~n~ 3rd Prize: " & d43no1 & " " & d43no2 & " " & d43no3 & " " & d43no4)
            Call GTA.UI.Notify("Figureight Results: " & f8no1 & " " & f8no2 & " " & f8no3 & " " & f8no4 & " " & f8no5 & " " & f8no6 & " " & f8no7 & " " & f8no8)
            Call GTA.UI.Notify("Fantastic 5 Results: " & f5no1 & " " & f5no2 & " " & f5no3 & " " & f5no4 & " " & f5no5 & " ~n~ Jackpot: $" & jackpot.ToString("N0"))
            Call GTA.UI.Notify("POWERBOMB Results: " & pbno1 & " " & pbno2 & " " & pbno3 & " " & pbno4 & " " & pbno5 & " ~r~" & pball)
            Call GTA.UI.Notify("MULTI Millions Results: " & mmno1 & " " & mmno2 & " " & mmno3 & " " & mmno4 & " " & mmno5 & " ~r~" & mmega)
        End If
    End Sub

    Private Sub CreateMainMenu()
        Try
            ' The banner title is empty, and the subtitle comes from the upper-cased string.
            mainMenu = New UIMenu("", "SALotto".ToUpper())
            mainMenu.SetBannerType(New Sprite("shopui_title_conveniencestore", "shopui_title_conveniencestore", New Point(0, 0), New Size(0, 0)))
            mainMenu.MouseEdgeEnabled = False

            ' The menu joins the pool before its items are added, so ProcessMenus in OnTick draws
            ' it once it is visible.
            _menuPool.Add(mainMenu)

            ' SubInteger1 starts at 1 to match "$1" at index 0, because OnListChange only fires
            ' after the player moves the list. Every entry has the form "$digits" with optional
            ' commas, so the list-change handler can parse it.
            iDaily3 = New UIMenuListItem("Daisy 3", New List(Of Object) From {"$1", "$2", "$3", "$4", "$5", "$10", "$20", "$30", "$40", "$50", "$100", "$200", "$300", "$400", "$500", "$1,000", "$2,000", "$3,000", "$4,000", "$5,000", "$10,000"}, 0, "Playing Daisy 3 involves picking three digits 0 through 9. There are two draws everyday at 1:29PM and 6:59PM.") With {.SubInteger1 = 1}
            mainMenu.AddItem(iDaily3)

            iDaily4 = New UIMenuListItem("Daisy 4", New List(Of Object) From {"$1", "$2", "$3", "$4", "$5", "$10", "$20", "$30", "$40", "$50", "$100", "$200", "$300", "$400", "$500", "$1,000", "$2,000", "$3,000", "$4,000", "$5,000", "$10,000"}, 0, "Playing Daisy 4 involves picking four digits 0 through 9. There are two draws everyday at 1:29PM and 6:59PM.") With {.SubInteger1 = 1}
            mainMenu.AddItem(iDaily4)

            iFigure8 = New UIMenuListItem("Figureight", New List(Of Object) From {"$1", "$2", "$3", "$4", "$5", "$10", "$20", "$30", "$40", "$50", "$100", "$200", "$300", "$400", "$500", "$1,000", "$1,500"}, 0, "Playing Figureight involves picking eight digits 0 through 99. There are two draws everyday at 1:29PM and 6:59PM.") With {.SubInteger1 = 1}
            mainMenu.AddItem(iFigure8)

            iFantasy5 = New UIMenuListItem("Fantastic 5", New List(Of Object) From {"$1", "$2", "$3", "$4", "$5", "$10", "$20", "$30", "$40", "$50", "$100", "$200", "$300", "$400", "$500", "$1,000", "$2,000", "$3,000", "$4,000"}, 0, "Fantastic 5 players pick five numbers from 1 to 39. A ticket includes up to five sets of numbers, Fantasy 5 is drawn evenings at 6:59PM. Jackpots begin at $70,000.") With {.SubInteger1 = 1}
            mainMenu.AddItem(iFantasy5)

            iMegaMillions = New UIMenuListItem("MULTI Millions", New List(Of Object) From {"$1", "$2", "$3", "$4", "$5", "$7"}, 0, "MULTI Millions players pick five lucky numbers from 1 to 70 and one MULTI number from 1 to 25. Win a prize by just matching the MULTI number or hit it big by matching all 5 numbers plus the MULTI number. With two draws every week and multiple ways to win, MULTI Millions is anyone’s game. MULTI Millions draws occur every Tuesday and Friday at 7:45PM.") With {.SubInteger1 = 1}
            mainMenu.AddItem(iMegaMillions)

            iPowerball = New UIMenuListItem("POWERBOMB", New List(Of Object) From {"$1", "$2", "$3", "$4", "$5", "$8"}, 0, "POWERBOMB players pick five lucky numbers from 1 to 69 and one POWERBOMB number from 1 to 26. Win a prize by just matching the POWERBOMB number or hit it big by matching all 5 numbers plus the POWERBOMB number. With two draws every week and multiple ways to win, POWERBOMB is anyone’s game. POWERBOMB draws occur every Wednesday and Saturday at 7:59PM.") With {.SubInteger1 = 1}
            mainMenu.AddItem(iPowerball)

            ' The "$1" label matches the fixed 1 dollar charged on selection. The payout itself
            ' comes from Helper.ScratcherSpin.
            iScratchers = New UIMenuItem("Scratch card", "3x Cash $50,000, 3x Heroin $5,000, 3x Meth $500, 3x Weed $50 and 3x Coke $1.")
            With iScratchers
                .SetRightLabel("$1")
            End With
            mainMenu.AddItem(iScratchers)

            ' Selecting this item rebuilds the record menu in the item-select handler, and the
            ' binding made in CreateRecordMenu then opens it.
            iRecord = New UIMenuItem("History", "Shows all your Purchase History.")
            mainMenu.AddItem(iRecord)

            mainMenu.RefreshIndex()

        Catch ex As Exception
            ' If an exception occurs, items after the failing one are never created, and later
            ' code that reads them would see Nothing.
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    Private Sub CreateRecordMenu()
        Try

            recordMenu = New UIMenu("", "Record".ToUpper())
            recordMenu.SetBannerType(New Sprite("shopui_title_conveniencestore", "shopui_title_conveniencestore", New Point(0, 0), New Size(0, 0)))
            recordMenu.MouseEdgeEnabled = False

            _menuPool.Add(recordMenu)

            ' A disabled placeholder shows until the first refresh, which clears it.
            recordMenu.AddItem(New UIMenuItem("No Record") With {.Enabled = False})

            recordMenu.RefreshIndex()

            ' This binding makes iRecord open recordMenu. It depends on CreateMainMenu having
            ' already set mainMenu and iRecord.
            mainMenu.BindMenuToItem(recordMenu, iRecord)

        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the record menu from the tickets list each time History is selected. Only unsettled
    ''' tickets appear, because the Draw methods remove tickets as they pay them.
    ''' </summary>
    Private Sub RefreshRecordMenu()
        Try
            ' Clearing first stops old entries from piling up. If tickets is empty, the menu is
            ' left with no items, not even the placeholder.
            recordMenu.MenuItems.Clear()

            ' Tickets are listed in purchase order, whatever character bought them. The Draw
            ' methods, by contrast, settle only the current character's tickets.
            For Each t As Ticket In tickets
                Select Case t.TicketType
                    Case Ticket.TicketTypes.Daily3
                        Dim item As New UIMenuItem("Daisy 3", "Playing Daisy 3 involves picking three digits 0 through 9. There are two draws everyday at 1:29PM and 6:59PM.")
                        With item
                            ' For example, a Daisy 3 ticket 4, 0, 7 with a stake of 20 shows
                            ' "4-0-7 ($20)". No4 through No8 are not shown because they hold 0 for
                            ' this type.
                            .SetRightLabel(t.No1 & "-" & t.No2 & "-" & t.No3 & " ($" & t.Multiplier.ToString("N0") & ")")
                        End With
                        recordMenu.AddItem(item)

                    Case Ticket.TicketTypes.Daily4
                        Dim item As New UIMenuItem("Daisy 4", "Playing Daisy 4 involves picking four digits 0 through 9. There are two draws everyday at 1:29PM and 6:59PM.")
                        With item
                            .SetRightLabel(t.No1 & "-" & t.No2 & "-" & t.No3 & "-" & t.No4 & " ($" & t.Multiplier.ToString("N0") & ")")
                        End With
                        recordMenu.AddItem(item)

                    Case Ticket.TicketTypes.Fantasy5
                        Dim item As New UIMenuItem("Fantastic 5", "Fantastic 5 players choose five numbers from 1 through 39. A ticket includes up to five sets of numbers, Fantasy 5 is drawn evenings at 6:59PM. Jackpots begin at $70,000.")
                        With item
                            .SetRightLabel(t.No1 & "-" & t.No2 & "-" & t.No3 & "-" & t.No4 & "-" & t.No5 & " ($" & t.Multiplier.ToString("N0") & ")")
                        End With
                        recordMenu.AddItem(item)

                    Case Ticket.TicketTypes.Powerball
                        Dim item As New UIMenuItem("POWERBOMB", "POWERBOMB players pick five lucky numbers from 1 to 69 and one POWERBOMB number from 1 to 26. Win a prize by just matching the POWERBOMB number or hit it big by matching all 5 numbers plus the POWERBOMB number. With two draws every week and multiple ways to win, POWERBOMB is anyone’s game. POWERBOMB draws occur every Wednesday and Saturday at 7:59PM.")
                        With item
                            ' No6 is the POWERBOMB ball here, and it is printed as the sixth
                            ' number.
                            .SetRightLabel(t.No1 & "-" & t.No2 & "-" & t.No3 & "-" & t.No4 & "-" & t.No5 & "-" & t.No6 & " ($" & t.Multiplier.ToString("N0") & ")")
                        End With
                        recordMenu.AddItem(item)

                    Case Ticket.TicketTypes.MegaMillions
                        Dim item As New UIMenuItem("MULTI Millions", "MULTI Millions players pick five lucky numbers from 1 to 70 and one MULTI number from 1 to 25. Win a prize by just matching the MULTI number or hit it big by matching all 5 numbers plus the MULTI number. With two draws every week and multiple ways to win, MULTI Millions is anyone’s game. MULTI Millions draws occur every Tuesday and Friday at 7:45PM.")
                        With item
                            .SetRightLabel(t.No1 & "-" & t.No2 & "-" & t.No3 & "-" & t.No4 & "-" & t.No5 & "-" & t.No6 & " ($" & t.Multiplier.ToString("N0") & ")")
                        End With
                        recordMenu.AddItem(item)

                    Case Ticket.TicketTypes.Figure8
                        Dim item As New UIMenuItem("Figureight", "Playing Figureight involves picking eight digits 0 through 99. There are two draws everyday at 1:29PM and 6:59PM.")
                        With item
                            ' All eight slots are printed, because Figureight is the only type
                            ' that uses No7 and No8.
                            .SetRightLabel(t.No1 & "-" & t.No2 & "-" & t.No3 & "-" & t.No4 & "-" & t.No5 & "-" & t.No6 & "-" & t.No7 & "-" & t.No8 & " ($" & t.Multiplier.ToString("N0") & ")")
                        End With
                        recordMenu.AddItem(item)

                End Select
            Next

            recordMenu.RefreshIndex()

        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The current entry is turned into whole dollars by removing "$" and ",". For example,
    ''' "$1,000" becomes "1000", which becomes 1000. Any entry that did not parse this way would
    ''' throw at CInt.
    ''' </summary>
    Private Sub MainMenuListChangeHandler(sender As UIMenu, selectedItem As UIMenuListItem, index As Integer) Handles mainMenu.OnListChange
        selectedItem.SubInteger1 = CInt(selectedItem.CurrentItem().ToString().Replace("$", "").Replace(",", ""))
    End Sub

    ''' <summary>
    ''' The selected item is matched by its Text against each field's Text, so every item in the
    ''' main menu needs a distinct text. Each lottery branch reads the numbers, checks their upper
    ''' bound, adds a Ticket and only then charges the stake.
    ''' </summary>
    Private Sub MainMenuItemSelectHandler(sender As UIMenu, selectedItem As UIMenuItem, index As Integer) Handles mainMenu.OnItemSelect
        Try
            Select Case selectedItem.Text
                Case iDaily3.Text
                    Dim input As String = GTA.Game.GetUserInput(9)
                    ' Input without any "-" is refused with a message, so a single number such as
                    ' "123" cannot be used.
                    If input.Contains("-") Then
                        Dim nos = input.Split("-")
                        ' Each part is a String compared with a number. Late binding converts it,
                        ' so a non-numeric part throws, the Catch at the end logs it, and no
                        ' ticket is made and nothing is charged. Only the upper bound is checked
                        ' here.
                        For Each i In nos
                            If i >= 10 Then
                                Call Helper.DisplayNotificationThisFrame("SALotto", "Daisy 3", "Numbers can not greater than 9.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                                Return
                            End If
                        Next

                        ' The unused number slots are passed as 0. If the input has fewer than
                        ' three parts, nos(2) throws before the ticket exists, so nothing is added
                        ' or charged. Parts beyond the third are checked but not stored. The owner
                        ' is stamped as the current character model.
                        Dim ticket As New Ticket(playerPed.Model, Ticket.TicketTypes.Daily3, selectedItem.SubInteger1, CInt(nos(0)), CInt(nos(1)), CInt(nos(2)), 0, 0, 0, 0, 0)
                        tickets.Add(ticket)
                        ' Money is taken after the ticket is added, so a failure anywhere earlier
                        ' in the branch leaves the balance untouched.
                        GTA.Game.Player.Money -= selectedItem.SubInteger1
                    Else
                        Call Helper.DisplayNotificationThisFrame("SALotto", "Daisy 3", "Seperate numbers with '-'.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                        Return
                    End If

                Case iDaily4.Text
                    Dim input As String = GTA.Game.GetUserInput(9)
                    If input.Contains("-") Then
                        Dim nos = input.Split("-")
                        For Each i In nos
                            If i >= 10 Then
                                Call Helper.DisplayNotificationThisFrame("SALotto", "Daisy 4", "Numbers can not greater than 9.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                                Return
                            End If
                        Next

                        ' Daisy 4 follows the same path as Daisy 3, with four stored digits. Input
                        ' with fewer than four parts throws at nos(3) and is logged.
                        Dim ticket As New Ticket(playerPed.Model, Ticket.TicketTypes.Daily4, selectedItem.SubInteger1, CInt(nos(0)), CInt(nos(1)), CInt(nos(2)), CInt(nos(3)), 0, 0, 0, 0)
                        tickets.Add(ticket)
                        GTA.Game.Player.Money -= selectedItem.SubInteger1
                    Else
                        Call Helper.DisplayNotificationThisFrame("SALotto", "Daisy 4", "Seperate numbers with '-'.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                        Return
                    End If

                Case iFantasy5.Text
                    Dim input As String = GTA.Game.GetUserInput(19)
                    If input.Contains("-") Then
                        Dim nos = input.Split("-")
                        For Each i In nos
                            ' Fantastic 5 allows parts up to 39. The first five parts are stored,
                            ' and the rest are unused.
                            If i >= 40 Then
                                Call Helper.DisplayNotificationThisFrame("SALotto", "Fantastic 5", "Numbers can not greater than 39.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                                Return
                            End If
                        Next

                        Dim ticket As New Ticket(playerPed.Model, Ticket.TicketTypes.Fantasy5, selectedItem.SubInteger1, CInt(nos(0)), CInt(nos(1)), CInt(nos(2)), CInt(nos(3)), CInt(nos(4)), 0, 0, 0)
                        tickets.Add(ticket)
                        GTA.Game.Player.Money -= selectedItem.SubInteger1
                    Else
                        Call Helper.DisplayNotificationThisFrame("SALotto", "Fantastic 5", "Seperate numbers with '-'.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                        Return
                    End If

                Case iPowerball.Text
                    ' The sixth number (the POWERBOMB ball) is checked against the same 69 limit
                    ' as the first five, then against the 26 that the ball is drawn from.
                    Dim input As String = GTA.Game.GetUserInput(19)
                    If input.Contains("-") Then
                        Dim nos = input.Split("-")
                        For Each i In nos
                            If i >= 70 Then
                                Call Helper.DisplayNotificationThisFrame("SALotto", "POWERBOMB", "Numbers can not greater than 69.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                                Return
                            End If
                        Next
                        ' Input with only five parts throws here when reading nos(5). The
                        ' exception is logged, and no ticket or charge results.
                        If nos(5) > 26 Then
                            Call Helper.DisplayNotificationThisFrame("SALotto", "POWERBOMB", "The POWERBOMB number can not greater than 26.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                            Return
                        End If

                        Dim ticket As New Ticket(playerPed.Model, Ticket.TicketTypes.Powerball, selectedItem.SubInteger1, CInt(nos(0)), CInt(nos(1)), CInt(nos(2)), CInt(nos(3)), CInt(nos(4)), CInt(nos(5)), 0, 0)
                        tickets.Add(ticket)
                        GTA.Game.Player.Money -= selectedItem.SubInteger1
                    Else
                        Call Helper.DisplayNotificationThisFrame("SALotto", "POWERBOMB", "Seperate numbers with '-'.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                        Return
                    End If

                Case iMegaMillions.Text
                    Dim input As String = GTA.Game.GetUserInput(19)
                    If input.Contains("-") Then
                        Dim nos = input.Split("-")
                        For Each i In nos
                            ' Every part, including the MULTI number, must be below 71 before the
                            ' separate check of the sixth part against 25.
                            If i >= 71 Then
                                Call Helper.DisplayNotificationThisFrame("SALotto", "MULTI Millions", "Numbers can not greater than 70.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                                Return
                            End If
                        Next
                        If nos(5) > 25 Then
                            Call Helper.DisplayNotificationThisFrame("SALotto", "MULTI Millions", "The MULTI number can not greater than 25.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                            Return
                        End If

                        Dim ticket As New Ticket(playerPed.Model, Ticket.TicketTypes.MegaMillions, selectedItem.SubInteger1, CInt(nos(0)), CInt(nos(1)), CInt(nos(2)), CInt(nos(3)), CInt(nos(4)), CInt(nos(5)), 0, 0)
                        tickets.Add(ticket)
                        GTA.Game.Player.Money -= selectedItem.SubInteger1
                    Else
                        Call Helper.DisplayNotificationThisFrame("SALotto", "MULTI Millions", "Seperate numbers with '-'.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                        Return
                    End If

                Case iFigure8.Text
                    Dim input As String = GTA.Game.GetUserInput(29)
                    If input.Contains("-") Then
                        Dim nos = input.Split("-")
                        For Each i In nos
                            ' Figureight needs eight parts, each below 100. Fewer than eight parts
                            ' throw at the constructor call before any charge is made.
                            If i >= 100 Then
                                Call Helper.DisplayNotificationThisFrame("SALotto", "Figureight", "Numbers can not greater than 99.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                                Return
                            End If
                        Next

                        Dim ticket As New Ticket(playerPed.Model, Ticket.TicketTypes.Figure8, selectedItem.SubInteger1, CInt(nos(0)), CInt(nos(1)), CInt(nos(2)), CInt(nos(3)), CInt(nos(4)), CInt(nos(5)), CInt(nos(6)), CInt(nos(7)))
                        tickets.Add(ticket)
                        GTA.Game.Player.Money -= selectedItem.SubInteger1
                    Else
                        Call Helper.DisplayNotificationThisFrame("SALotto", "Figureight", "Seperate numbers with '-'.", "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)
                        Return
                    End If

                Case iScratchers.Text
                    ' The scratch card is settled at once: the player is charged 1 and then
                    ' credited with whatever ScratcherSpin returns. No ticket is stored.
                    GTA.Game.Player.Money -= 1
                    GTA.Game.Player.Money += Helper.ScratcherSpin()

                Case iRecord.Text
                    ' The list is rebuilt before the bound record menu opens, so it shows the
                    ' tickets as they stand now.
                    RefreshRecordMenu()
            End Select
        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    Private Sub MainMenuCloseHandler(sender As UIMenu) Handles mainMenu.OnMenuClose
        ' Resetting to -1 lets OnTick show the machine prompt again.
        taskScriptStatus = -1
    End Sub

    ''' <summary>
    ''' Settles the current character's Daisy 3, Daisy 4 and Figureight tickets against the winning
    ''' sets in the fields. OnTick calls it at 13:29 and 18:59.
    ''' </summary>
    Private Sub DrawDailyTickets()
        Try
            ' ToList iterates over a snapshot, so tickets.Remove inside the loop does not break
            ' the enumeration.
            For Each t As Ticket In tickets.ToList()
                ' Tickets stamped with another model stay in the list until that character is
                ' active at a draw time.
                If t.Player = playerPed.Model Then
                    Select Case t.TicketType
                        Case Ticket.TicketTypes.Daily3
                            Dim straight As Integer = 0
                            Dim box As Integer = 0
                            ' A straight win needs every digit in order. Each tier matched adds
                            ' its own amount, at 1000, 500 or 250 times the stake, so a ticket
                            ' matching the 1st set with a stake of 2 earns 2,000. If the 1st and
                            ' 3rd sets are identical and both match, the ticket earns 1250 times
                            ' the stake.
                            If d31no1 = t.No1 AndAlso d31no2 = t.No2 AndAlso d31no3 = t.No3 Then
                                straight += 1000 * t.Multiplier
                            End If
                            If d32no1 = t.No1 AndAlso d32no2 = t.No2 AndAlso d32no3 = t.No3 Then
                                straight += 500 * t.Multiplier
                            End If
                            If d33no1 = t.No1 AndAlso d33no2 = t.No2 AndAlso d33no3 = t.No3 Then
                                straight += 250 * t.Multiplier
                            End If
                            ' Box winnings come from Helper.Daily3BoxCalc for each tier, with
                            ' weights of 1.0, 0.5 and 0.25 that mirror the straight tiers. Each
                            ' result is multiplied here by the stake.
                            box += Helper.Daily3BoxCalc(d31no1, d31no2, d31no3, t.No1, t.No2, t.No3, 1.0F) * t.Multiplier
                            box += Helper.Daily3BoxCalc(d32no1, d32no2, d32no3, t.No1, t.No2, t.No3, 0.5F) * t.Multiplier
                            box += Helper.Daily3BoxCalc(d33no1, d33no2, d33no3, t.No1, t.No2, t.No3, 0.25F) * t.Multiplier
                            Call Helper.DisplayNotificationThisFrame("SALotto", "Daisy 3", "Results: 1st: " & d31no1 & " " & d31no2 & " " & d31no3 & " / 2nd: " & d32no1 & " " & d32no2 & " " & d32no3 & " / 3rd: " & d33no1 & " " & d33no2 & " " & d33no3 & " ~n~ Ticket No.: " & t.No1 & " " & t.No2 & " " & t.No3 & " ~n~ Straight Win: $" & straight.ToString("N0") & " ~n~ Box Win: $" & box.ToString("N0"), "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)

                            ' The straight and box amounts are paid together. Speech plays only
                            ' for a nonzero prize when the character is one of the three named
                            ' models, but the money is added in every case.
                            Dim prize As Integer = straight + box
                            If Not prize = 0 Then
                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Michael) Then
                                    Call Helper.PlaySpeechMichael("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Franklin) Then
                                    Call Helper.PlaySpeechFranklin("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Trevor) Then
                                    Call Helper.PlaySpeechTrevor("BASEJUMP_SUCCESS")
                                End If
                            End If
                            GTA.Game.Player.Money += prize
                            ' The ticket is removed after it is paid, whether it won or not, so
                            ' each ticket is settled once.
                            tickets.Remove(t)

                        Case Ticket.TicketTypes.Daily4
                            Dim straight As Integer = 0
                            Dim box As Integer = 0
                            If d41no1 = t.No1 AndAlso d41no2 = t.No2 AndAlso d41no3 = t.No3 AndAlso d41no4 = t.No4 Then
                                ' The Daisy 4 straight tiers pay 5000, 2500 and 1250 times the
                                ' stake, half the previous tier each time, like Daisy 3.
                                straight += 5000 * t.Multiplier
                            End If
                            If d42no1 = t.No1 AndAlso d42no2 = t.No2 AndAlso d42no3 = t.No3 AndAlso d42no4 = t.No4 Then
                                straight += 2500 * t.Multiplier
                            End If
                            If d43no1 = t.No1 AndAlso d43no2 = t.No2 AndAlso d43no3 = t.No3 AndAlso d43no4 = t.No4 Then
                                straight += 1250 * t.Multiplier
                            End If
                            ' Helper.Daily4BoxCalc uses the same weights as the Daisy 3 box and
                            ' takes four digits from both the draw and the ticket.
                            box += Helper.Daily4BoxCalc(d41no1, d41no2, d41no3, d41no4, t.No1, t.No2, t.No3, t.No4, 1.0F) * t.Multiplier
                            box += Helper.Daily4BoxCalc(d42no1, d42no2, d42no3, d42no4, t.No1, t.No2, t.No3, t.No4, 0.5F) * t.Multiplier
                            box += Helper.Daily4BoxCalc(d43no1, d43no2, d43no3, d43no4, t.No1, t.No2, t.No3, t.No4, 0.25F) * t.Multiplier
                            Call Helper.DisplayNotificationThisFrame("SALotto", "Daisy 4", "Results: 1st: " & d41no1 & " " & d41no2 & " " & d41no3 & " " & d41no4 & " / 2nd: " & d42no1 & " " & d42no2 & " " & d42no3 & " " & d42no4 & " / 3rd: " & d43no1 & " " & d43no2 & " " & d43no3 & " " & d43no4 & " ~n~ Ticket No.: " & t.No1 & " " & t.No2 & " " & t.No3 & " " & t.No4 & " ~n~ Straight Win: $" & straight.ToString("N0") & " ~n~ Box Win: $" & box.ToString("N0"), "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)

                            Dim prize As Integer = straight + box
                            If Not prize = 0 Then
                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Michael) Then
                                    Call Helper.PlaySpeechMichael("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Franklin) Then
                                    Call Helper.PlaySpeechFranklin("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Trevor) Then
                                    Call Helper.PlaySpeechTrevor("BASEJUMP_SUCCESS")
                                End If
                            End If
                            GTA.Game.Player.Money += prize
                            tickets.Remove(t)

                        Case Ticket.TicketTypes.Figure8
                            ' Unlike the daily digit games, the stake is passed into
                            ' Helper.Figure8BoxCalc and not multiplied here.
                            Dim win As Integer = Helper.Figure8BoxCalc(f8no1, f8no2, f8no3, f8no4, f8no5, f8no6, f8no7, f8no8, t.No1, t.No2, t.No3, t.No4, t.No5, t.No6, t.No7, t.No8, t.Multiplier)
                            Call Helper.DisplayNotificationThisFrame("SALotto", "Figureight", "Results: " & f8no1 & " " & f8no2 & " " & f8no3 & " " & f8no4 & " " & f8no5 & " " & f8no6 & " " & f8no7 & " " & f8no8 & " ~n~ Ticket No.: " & t.No1 & " " & t.No2 & " " & t.No3 & " " & t.No4 & " " & t.No5 & " " & t.No6 & " " & t.No7 & " " & t.No8 & " ~n~ Win: $" & win.ToString("N0"), "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)

                            ' "Case Is <> 0" acts as the nonzero prize test used in the other
                            ' branches.
                            Select Case win
                                Case Is <> 0
                                    If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Michael) Then
                                        Call Helper.PlaySpeechMichael("BASEJUMP_SUCCESS")
                                    End If

                                    If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Franklin) Then
                                        Call Helper.PlaySpeechFranklin("BASEJUMP_SUCCESS")
                                    End If

                                    If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Trevor) Then
                                        Call Helper.PlaySpeechTrevor("BASEJUMP_SUCCESS")
                                    End If
                            End Select
                            GTA.Game.Player.Money += win
                            tickets.Remove(t)
                    End Select
                End If
            Next
        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Settles the current character's Fantastic 5 tickets. OnTick calls it at 18:59, right after
    ''' DrawDailyTickets.
    ''' </summary>
    Private Sub DrawFantasticTickets()
        Try
            Dim drawJackpot As Integer = jackpot
            For Each t As Ticket In tickets.ToList()
                If t.Player = playerPed.Model Then
                    Select Case t.TicketType
                        Case Ticket.TicketTypes.Fantasy5
                            ' The jackpot as the draw began is passed in, so the payout depends on
                            ' how many ticks have passed since it was last reset, and every ticket
                            ' of the draw is paid against the same jackpot.
                            Dim win As Integer = Helper.Fantasy5PrizeCalc(f5no1, f5no2, f5no3, f5no4, f5no5, t.No1, t.No2, t.No3, t.No4, t.No5, drawJackpot, t.Multiplier)
                            Call Helper.DisplayNotificationThisFrame("SALotto", "Fantastic 5", "Result: " & f5no1 & " " & f5no2 & " " & f5no3 & " " & f5no4 & " " & f5no5 & " ~n~ Ticket No.: " & t.No1 & " " & t.No2 & " " & t.No3 & " " & t.No4 & " " & t.No5 & " ~n~ Win: $" & win.ToString("N0"), "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)

                            If Not win = 0 Then
                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Michael) Then
                                    Call Helper.PlaySpeechMichael("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Franklin) Then
                                    Call Helper.PlaySpeechFranklin("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Trevor) Then
                                    Call Helper.PlaySpeechTrevor("BASEJUMP_SUCCESS")
                                End If
                            End If
                            GTA.Game.Player.Money += win
                            tickets.Remove(t)
                            ' The reset runs once for each settled ticket, but the prize has
                            ' already been computed from drawJackpot. If the current character
                            ' holds no Fantastic 5 ticket, the reset never runs and the jackpot
                            ' keeps growing into the next draw.
                            jackpot = 70000
                    End Select
                End If
            Next
        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Settles the current character's POWERBOMB tickets. No6 is compared as the ball through
    ''' Helper.PowerballPrizeCalc, which also receives the stake.
    ''' </summary>
    Private Sub DrawPowerballTickets()
        Try
            For Each t As Ticket In tickets.ToList()
                If t.Player = playerPed.Model Then
                    Select Case t.TicketType
                        Case Ticket.TicketTypes.Powerball
                            Dim win As Integer = Helper.PowerballPrizeCalc(pbno1, pbno2, pbno3, pbno4, pbno5, pball, t.No1, t.No2, t.No3, t.No4, t.No5, t.No6, t.Multiplier)
                            ' In the notification, ~r~ shows the ball in red and ~w~ switches back
                            ' to white.
                            Call Helper.DisplayNotificationThisFrame("SALotto", "POWERBOMB", "Result: " & pbno1 & " " & pbno2 & " " & pbno3 & " " & pbno4 & " " & pbno5 & " ~r~" & pball & " ~w~~n~ Ticket No.: " & t.No1 & " " & t.No2 & " " & t.No3 & " " & t.No4 & " " & t.No5 & " ~r~" & t.No6 & " ~n~ Win: $" & win.ToString("N0"), "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)

                            If Not win = 0 Then
                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Michael) Then
                                    Call Helper.PlaySpeechMichael("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Franklin) Then
                                    Call Helper.PlaySpeechFranklin("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Trevor) Then
                                    Call Helper.PlaySpeechTrevor("BASEJUMP_SUCCESS")
                                End If
                            End If
                            GTA.Game.Player.Money += win
                            tickets.Remove(t)
                    End Select
                End If
            Next
        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Settles the current character's MULTI Millions tickets in the same way as POWERBOMB. No6 is
    ''' the MULTI number, and the stake is passed into Helper.MegaMillionsPrizeCalc.
    ''' </summary>
    Private Sub DrawMegaMillionsTickets()
        Try
            For Each t As Ticket In tickets.ToList()
                If t.Player = playerPed.Model Then
                    Select Case t.TicketType
                        Case Ticket.TicketTypes.MegaMillions
                            Dim win As Integer = Helper.MegaMillionsPrizeCalc(mmno1, mmno2, mmno3, mmno4, mmno5, mmega, t.No1, t.No2, t.No3, t.No4, t.No5, t.No6, t.Multiplier)
                            Call Helper.DisplayNotificationThisFrame("SALotto", "MULTI Millions", "Result: " & mmno1 & " " & mmno2 & " " & mmno3 & " " & mmno4 & " " & mmno5 & " ~r~" & mmega & " ~w~~n~ Ticket No.: " & t.No1 & " " & t.No2 & " " & t.No3 & " " & t.No4 & " " & t.No5 & " ~r~" & t.No6 & " ~n~ Win: $" & win.ToString("N0"), "CHAR_DETONATEBOMB", True, Helper.IconType.DollarSignIcon)

                            If Not win = 0 Then
                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Michael) Then
                                    Call Helper.PlaySpeechMichael("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Franklin) Then
                                    Call Helper.PlaySpeechFranklin("BASEJUMP_SUCCESS")
                                End If

                                If GTA.Game.Player.Character.Model = New GTA.Model(GTA.Native.PedHash.Trevor) Then
                                    Call Helper.PlaySpeechTrevor("BASEJUMP_SUCCESS")
                                End If
                            End If
                            GTA.Game.Player.Money += win
                            ' The ticket is removed after it is paid, whether it won or not, so a
                            ' ticket can never win a second time at a later 19:45 draw.
                            tickets.Remove(t)
                    End Select
                End If
            Next
        Catch ex As Exception
            Call logger.Log(ex.Message & " " & ex.StackTrace)
        End Try

    End Sub
End Class
