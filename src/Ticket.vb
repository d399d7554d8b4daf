''' <summary>
''' A ticket bought at the counter: the character model that bought it, the game, the stake (which
''' is also the prize multiplier at the draw) and up to eight numbers, unused ones 0.
''' </summary>
Public Class Ticket
    Public Enum TicketTypes
        Daily3
        Daily4
        Fantasy5
        Powerball
        MegaMillions
        Figure8
    End Enum

    Public ReadOnly Property Player As GTA.Model
    Public ReadOnly Property TicketType As TicketTypes
    Public ReadOnly Property Multiplier As Integer
    Public ReadOnly Property No1 As Integer
    Public ReadOnly Property No2 As Integer
    Public ReadOnly Property No3 As Integer
    Public ReadOnly Property No4 As Integer
    Public ReadOnly Property No5 As Integer
    Public ReadOnly Property No6 As Integer
    Public ReadOnly Property No7 As Integer
    Public ReadOnly Property No8 As Integer

    Sub New(player As GTA.Model, ticketType As TicketTypes, multiplier As Integer,
            no1 As Integer, no2 As Integer, no3 As Integer, no4 As Integer,
            no5 As Integer, no6 As Integer, no7 As Integer, no8 As Integer)
        Me.Player = player
        Me.TicketType = ticketType
        Me.Multiplier = multiplier
        Me.No1 = no1
        Me.No2 = no2
        Me.No3 = no3
        Me.No4 = no4
        Me.No5 = no5
        Me.No6 = no6
        Me.No7 = no7
        Me.No8 = no8
    End Sub
End Class
