' The host example: does the part of the game's script host for SALotto and no more. It puts the
' player on foot 1 m from a lotto counter, creates SALotto's Main as the host does, then runs one
' frame per line read from the console (the commands are listed in the README).
Imports System.IO
Imports GTA
Imports GTA.Math

Module Program
    Sub Main()
        ' The game's folder holds scripts\, as this program's folder does.
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        World.Props.Add(New Prop(&HFDB000EC, New Vector3(0, 0, 0)))
        Game.Player.Character.Model = New Model(Native.PedHash.Franklin)
        Game.Player.Character.Position = New Vector3(1, 0, 0)
        Game.Player.Money = 100000
        World.DayOfWeek = 1
        World.CurrentDayTime = New TimeSpan(12, 0, 0)
        Dim lotto As New SALotto.Main()

        Dim line As String = Console.ReadLine()
        While line IsNot Nothing
            Dim words As String() = line.Trim().Split(" "c)
            Dim control As Control
            Dim metres As Single
            Dim pedHash As Native.PedHash
            Dim clock As TimeSpan
            If words.Length = 1 AndAlso [Enum].TryParse(words(0), control) Then
                Game.PressedControls.Add(control)
            ElseIf words(0) = "DAY" AndAlso words.Length = 3 AndAlso TimeSpan.TryParse(words(2), clock) Then
                World.DayOfWeek = CInt(words(1))
                World.CurrentDayTime = clock
            ElseIf words(0) = "cheat" AndAlso words.Length = 2 Then
                Game.TypedCheat = words(1)
            ElseIf words(0) = "walk" AndAlso words.Length = 2 AndAlso Single.TryParse(words(1), metres) Then
                Game.Player.Character.Position = New Vector3(metres, 0, 0)
            ElseIf words(0) = "car" OrElse words(0) = "foot" Then
                Game.Player.Character.IsInVehicle = words(0) = "car"
            ElseIf words(0) = "model" AndAlso words.Length = 2 AndAlso [Enum].TryParse(words(1), pedHash) Then
                Game.Player.Character.Model = New Model(pedHash)
            ElseIf words(0) <> "" Then
                Console.WriteLine("Unknown frame command: " & line)
            End If
            Script.RunFrame()
            line = Console.ReadLine()
        End While
    End Sub
End Module
