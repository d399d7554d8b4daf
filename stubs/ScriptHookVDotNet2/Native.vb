' Stand-in for the natives of ScriptHookVDotNet2.dll (see Script.vb): each hash that SALotto
' calls does what the game does with it, from the game's state held in this stand-in.

Namespace Native
    ''' <summary>
    ''' The members here count up from 0 instead of carrying the natives' real hashes as in
    ''' ScriptHookVDotNet, so this stub tells them apart by name only.
    ''' </summary>
    Public Enum Hash As ULong
        _SET_TEXT_COMPONENT_FORMAT
        _ADD_TEXT_COMPONENT_STRING
        _DISPLAY_HELP_TEXT_FROM_STRING_LABEL
        _SET_NOTIFICATION_TEXT_ENTRY
        _SET_NOTIFICATION_MESSAGE
        _DRAW_NOTIFICATION
        GET_CLOCK_DAY_OF_WEEK
        _0x557E43C447E700A8
        _PLAY_AMBIENT_SPEECH_WITH_VOICE
    End Enum

    ''' <summary>
    ''' Michael is 1 here, while ScriptHookVDotNet gives each ped its model hash.
    ''' </summary>
    Public Enum PedHash
        Michael = 1
        Franklin
        Trevor
    End Enum

    Public Class InputArgument
        Public Sub New(value As Object)
            Me.Value = value
        End Sub

        Public ReadOnly Property Value As Object

        Public Shared Widening Operator CType(value As String) As InputArgument
            Return New InputArgument(value)
        End Operator

        Public Shared Widening Operator CType(value As Integer) As InputArgument
            Return New InputArgument(value)
        End Operator

        Public Shared Widening Operator CType(value As Boolean) As InputArgument
            Return New InputArgument(value)
        End Operator

        Public Shared Widening Operator CType(value As Ped) As InputArgument
            Return New InputArgument(value)
        End Operator
    End Class

    Public NotInheritable Class [Function]
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The text components pushed since the last text or notification entry.
        ''' </summary>
        Private Shared ReadOnly components As New List(Of String)
        Private Shared notificationSender, notificationSubject As String

        Public Shared Sub [Call](nativeHash As Hash, ParamArray arguments As InputArgument())
            [Call](Of Object)(nativeHash, arguments)
        End Sub

        Public Shared Function [Call](Of T)(nativeHash As Hash, ParamArray arguments As InputArgument()) As T
            Dim result As Object = Nothing
            ' A hash not listed below does nothing here and returns Nothing converted to T, where
            ' the real host runs that native in the game.
            Select Case nativeHash
                Case Hash._SET_TEXT_COMPONENT_FORMAT, Hash._SET_NOTIFICATION_TEXT_ENTRY
                    components.Clear()
                Case Hash._ADD_TEXT_COMPONENT_STRING
                    ' The game keeps no more than 99 characters of one component.
                    Dim text As String = arguments(0).Value
                    components.Add(If(text.Length > 99, text.Substring(0, 99), text))
                Case Hash._DISPLAY_HELP_TEXT_FROM_STRING_LABEL
                    Game.HelpText = String.Concat(components)
                Case Hash._SET_NOTIFICATION_MESSAGE
                    notificationSender = arguments(4).Value
                    notificationSubject = arguments(5).Value
                Case Hash._DRAW_NOTIFICATION
                    Console.WriteLine("[Notification] " & notificationSender & ": " & notificationSubject & Environment.NewLine & UI.Readable(String.Concat(components)))
                Case Hash.GET_CLOCK_DAY_OF_WEEK
                    result = World.DayOfWeek
                Case Hash._0x557E43C447E700A8
                    result = Game.TypedCheat IsNot Nothing AndAlso Game.GenerateHash(Game.TypedCheat) = arguments(0).Value
                Case Hash._PLAY_AMBIENT_SPEECH_WITH_VOICE
                    Console.WriteLine("[Speech] " & arguments(2).Value & ": " & arguments(1).Value)
            End Select
            Return CType(result, T)
        End Function
    End Class
End Namespace
