' Stand-in for the game's world, player and screen in ScriptHookVDotNet2.dll (see Script.vb).
Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions

Public NotInheritable Class Game
    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Player As New Player()

    ''' <summary>
    ''' Host side: the controls pressed in this frame.
    ''' </summary>
    Public Shared ReadOnly Property PressedControls As New HashSet(Of Control)

    ''' <summary>
    ''' Host side: the cheat typed in this frame, or Nothing.
    ''' </summary>
    Public Shared Property TypedCheat As String

    ''' <summary>
    ''' The help text shown in the last frame, or Nothing.
    ''' </summary>
    Public Shared Property HelpText As String

    Public Shared Function IsControlJustPressed(index As Integer, control As Control) As Boolean
        Return PressedControls.Contains(control)
    End Function

    ''' <summary>
    ''' The on-screen keyboard: the next line typed at the console, cut to maxLength characters.
    ''' </summary>
    Public Shared Function GetUserInput(maxLength As Integer) As String
        Console.WriteLine("[Keyboard] Type up to " & maxLength & " characters:")
        Dim line As String = If(Console.ReadLine(), "")
        Return If(line.Length > maxLength, line.Substring(0, maxLength), line)
    End Function

    ''' <summary>
    ''' The game's hash of a name: Jenkins one-at-a-time over the lower-cased text.
    ''' </summary>
    Public Shared Function GenerateHash(text As String) As Integer
        Dim h As ULong = 0
        For Each c As Char In text.ToLowerInvariant()
            h = (h + CULng(AscW(c))) And &HFFFFFFFFUL
            h = (h + (h << 10)) And &HFFFFFFFFUL
            h = h Xor (h >> 6)
        Next
        h = (h + (h << 3)) And &HFFFFFFFFUL
        h = h Xor (h >> 11)
        h = (h + (h << 15)) And &HFFFFFFFFUL
        Return BitConverter.ToInt32(BitConverter.GetBytes(h), 0)
    End Function
End Class

Public Class Player
    Private _money As Integer

    Public ReadOnly Property Character As New Ped()

    Public Property Money As Integer
        Get
            Return _money
        End Get
        Set(value As Integer)
            If value <> _money Then
                Console.WriteLine("[Money] $" & _money.ToString("N0") & " -> $" & value.ToString("N0"))
            End If
            _money = value
        End Set
    End Property
End Class

Public Class Ped
    Public Property Position As Math.Vector3
    Public Property Model As Model
    Public Property IsInVehicle As Boolean
End Class

Public Class Prop
    ''' <summary>
    ''' Host side: a prop placed in the world (add it to World.Props).
    ''' </summary>
    Public Sub New(model As Model, position As Math.Vector3)
        Me.Model = model
        Me.Position = position
    End Sub

    Public ReadOnly Property Model As Model
    Public ReadOnly Property Position As Math.Vector3
End Class

Public Structure Model
    Public Sub New(hash As Integer)
        Me.Hash = hash
    End Sub

    Public Sub New(hash As Native.PedHash)
        Me.Hash = hash
    End Sub

    Public ReadOnly Property Hash As Integer

    Public Shared Widening Operator CType(hash As Integer) As Model
        Return New Model(hash)
    End Operator

    Public Shared Widening Operator CType(hash As Native.PedHash) As Model
        Return New Model(hash)
    End Operator

    Public Shared Operator =(left As Model, right As Model) As Boolean
        Return left.Hash = right.Hash
    End Operator

    Public Shared Operator <>(left As Model, right As Model) As Boolean
        Return left.Hash <> right.Hash
    End Operator

    Public Overrides Function Equals(obj As Object) As Boolean
        Return TypeOf obj Is Model AndAlso CType(obj, Model).Hash = Hash
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return Hash
    End Function
End Structure

Public NotInheritable Class World
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Host side: the props placed in the world.
    ''' </summary>
    Public Shared ReadOnly Property Props As New List(Of Prop)

    Public Shared Property CurrentDayTime As TimeSpan

    ''' <summary>
    ''' Host side: the clock's day of the week, 0 = Sunday.
    ''' </summary>
    Public Shared Property DayOfWeek As Integer

    Public Shared Function GetNearbyProps(position As Math.Vector3, radius As Single) As Prop()
        Return Props.Where(Function(p) p.Position.DistanceTo(position) <= radius).ToArray()
    End Function
End Class

Public Enum Control
    Detonate
    FrontendUp
    FrontendDown
    FrontendLeft
    FrontendRight
    FrontendAccept
    FrontendCancel
End Enum

Public NotInheritable Class UI
    Private Sub New()
    End Sub

    Public Const WIDTH As Integer = 1280
    Public Const HEIGHT As Integer = 720

    ''' <summary>
    ''' A message in the feed above the minimap.
    ''' </summary>
    Public Shared Sub Notify(message As String)
        Console.WriteLine("[Feed] " & Readable(message))
    End Sub

    ''' <summary>
    ''' Loads the image file and shows it for time ms; a file that fails to load throws.
    ''' </summary>
    Public Shared Sub DrawTexture(filename As String, index As Integer, level As Integer, time As Integer, pos As Point, size As Size, rotation As Single, color As Color)
        File.ReadAllBytes(filename)
        Console.WriteLine("[Texture] " & filename & " at " & pos.X & "," & pos.Y & " for " & time & " ms")
    End Sub

    ''' <summary>
    ''' Text as the game shows it: ~n~ breaks the line, colour codes such as ~r~ are not shown.
    ''' </summary>
    Friend Shared Function Readable(text As String) As String
        Return Regex.Replace(text.Replace("~n~", Environment.NewLine), "~[a-z]~", "")
    End Function
End Class

Namespace Math
    Public Structure Vector3
        Public X, Y, Z As Single

        Public Sub New(x As Single, y As Single, z As Single)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Function DistanceTo(position As Vector3) As Single
            Return CSng(System.Math.Sqrt((position.X - X) ^ 2 + (position.Y - Y) ^ 2 + (position.Z - Z) ^ 2))
        End Function
    End Structure
End Namespace
