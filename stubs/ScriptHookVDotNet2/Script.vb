' Stand-in for ScriptHookVDotNet2.dll, the game's .NET script host (v2 API, namespace GTA), and for
' the game behind it; neither can be had here. It holds the members that SALotto calls, under the
' real names, and the game's state, which the host example and the tests set through the members
' marked "Host side". What the game would show the player is written to the console.

''' <summary>
''' Base class of a script. The host creates each script and raises its Tick every frame.
''' </summary>
Public Class Script
    Private Shared ReadOnly running As New List(Of Script)

    Public Event Tick As EventHandler

    Public Sub New()
        running.Add(Me)
    End Sub

    ''' <summary>
    ''' Pauses the calling script for ms milliseconds.
    ''' </summary>
    Public Shared Sub Wait(ms As Integer)
        Threading.Thread.Sleep(ms)
    End Sub

    ''' <summary>
    ''' Stops the script: the host ticks it no more.
    ''' </summary>
    Public Sub Abort()
        running.Remove(Me)
    End Sub

    ''' <summary>
    ''' Host side: runs one frame. Tick is raised on every running script, the help text is shown
    ''' when it appeared or changed, then this frame's pressed controls and typed cheat are gone.
    ''' </summary>
    Public Shared Sub RunFrame()
        Dim lastHelpText As String = Game.HelpText
        Game.HelpText = Nothing
        For Each s As Script In running.ToList()
            s.RaiseTick()
        Next
        If Game.HelpText IsNot Nothing AndAlso Game.HelpText <> lastHelpText Then
            Console.WriteLine("[Help] " & Game.HelpText)
        End If
        Game.PressedControls.Clear()
        Game.TypedCheat = Nothing
    End Sub

    Private Sub RaiseTick()
        RaiseEvent Tick(Me, EventArgs.Empty)
    End Sub
End Class
