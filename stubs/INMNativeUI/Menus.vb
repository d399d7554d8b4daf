' Replacement for INMNativeUI, the game's menu library, which NuGet does not serve here. It holds
' the members that SALotto calls, under the same names. The visible menu acts on this frame's
' frontend controls, read through GTA.Game, and is drawn to the console when it opens or changes.
Imports System.Drawing
Imports GTA

Public Class MenuPool
    Private ReadOnly menus As New List(Of UIMenu)
    Private shown As String

    Public Sub Add(menu As UIMenu)
        menus.Add(menu)
    End Sub

    ''' <summary>
    ''' The visible menu acts on this frame's controls, then the menu visible after that is drawn.
    ''' </summary>
    Public Sub ProcessMenus()
        Dim menu As UIMenu = menus.FirstOrDefault(Function(m) m.Visible)
        If menu IsNot Nothing Then
            menu.ProcessControls()
        End If
        menu = menus.FirstOrDefault(Function(m) m.Visible)
        Dim drawn As String = menu?.Draw()
        If drawn IsNot Nothing AndAlso drawn <> shown Then
            Console.Write(drawn)
        End If
        shown = drawn
    End Sub
End Class

Public Class UIMenu
    Private ReadOnly children As New Dictionary(Of UIMenuItem, UIMenu)
    Private parentMenu As UIMenu
    Private selection As Integer

    Public Event OnListChange(sender As UIMenu, listItem As UIMenuListItem, newIndex As Integer)
    Public Event OnItemSelect(sender As UIMenu, selectedItem As UIMenuItem, index As Integer)
    Public Event OnMenuClose(sender As UIMenu)

    Public Sub New(title As String, subtitle As String)
        Me.Subtitle = subtitle
    End Sub

    Public ReadOnly Property Subtitle As String
    Public ReadOnly Property MenuItems As New List(Of UIMenuItem)
    Public Property MouseEdgeEnabled As Boolean
    Public Property Visible As Boolean

    Public Sub SetBannerType(spriteBanner As Sprite)
    End Sub

    Public Sub AddItem(item As UIMenuItem)
        MenuItems.Add(item)
    End Sub

    ''' <summary>
    ''' Selects the first item.
    ''' </summary>
    Public Sub RefreshIndex()
        selection = 0
    End Sub

    ''' <summary>
    ''' Selecting the item opens the child menu; cancel in the child comes back here.
    ''' </summary>
    Public Sub BindMenuToItem(menuToBind As UIMenu, itemToBindTo As UIMenuItem)
        children(itemToBindTo) = menuToBind
        menuToBind.parentMenu = Me
    End Sub

    Friend Sub ProcessControls()
        Dim count As Integer = MenuItems.Count
        If Game.IsControlJustPressed(0, Control.FrontendCancel) Then
            Visible = False
            If parentMenu Is Nothing Then
                RaiseEvent OnMenuClose(Me)
            Else
                parentMenu.Visible = True
            End If
        ElseIf count = 0 Then
            Return
        ElseIf Game.IsControlJustPressed(0, Control.FrontendUp) Then
            selection = (selection + count - 1) Mod count
        ElseIf Game.IsControlJustPressed(0, Control.FrontendDown) Then
            selection = (selection + 1) Mod count
        ElseIf TypeOf MenuItems(selection) Is UIMenuListItem AndAlso
            (Game.IsControlJustPressed(0, Control.FrontendLeft) OrElse Game.IsControlJustPressed(0, Control.FrontendRight)) Then
            Dim listItem As UIMenuListItem = MenuItems(selection)
            Dim stepBy As Integer = If(Game.IsControlJustPressed(0, Control.FrontendLeft), -1, 1)
            listItem.Index = (listItem.Index + stepBy + listItem.Items.Count) Mod listItem.Items.Count
            RaiseEvent OnListChange(Me, listItem, listItem.Index)
        ElseIf Game.IsControlJustPressed(0, Control.FrontendAccept) AndAlso MenuItems(selection).Enabled Then
            Dim item As UIMenuItem = MenuItems(selection)
            RaiseEvent OnItemSelect(Me, item, selection)
            If children.ContainsKey(item) Then
                Visible = False
                children(item).Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The menu as shown: its subtitle, each item with the selected one marked, and the selected
    ''' item's description.
    ''' </summary>
    Friend Function Draw() As String
        Dim page As New System.Text.StringBuilder()
        page.AppendLine("== " & Subtitle & " ==")
        For i As Integer = 0 To MenuItems.Count - 1
            page.AppendLine(If(i = selection, "> ", "  ") & MenuItems(i).Label())
        Next
        If selection < MenuItems.Count Then
            page.AppendLine(MenuItems(selection).Description)
        End If
        Return page.ToString()
    End Function
End Class

Public Class UIMenuItem
    Private rightLabel As String

    Public Sub New(text As String)
        Me.New(text, "")
    End Sub

    Public Sub New(text As String, description As String)
        Me.Text = text
        Me.Description = description
    End Sub

    Public Property Text As String
    Public Property Description As String
    Public Property Enabled As Boolean = True

    ''' <summary>
    ''' A number that the caller keeps on the item.
    ''' </summary>
    Public Property SubInteger1 As Integer

    Public Sub SetRightLabel(label As String)
        rightLabel = label
    End Sub

    Friend Overridable Function Label() As String
        Return Text & If(rightLabel Is Nothing, "", "  " & rightLabel)
    End Function
End Class

Public Class UIMenuListItem
    Inherits UIMenuItem

    Public Sub New(text As String, items As List(Of Object), index As Integer, description As String)
        MyBase.New(text, description)
        Me.Items = items
        Me.Index = index
    End Sub

    Public Property Items As List(Of Object)
    Public Property Index As Integer

    Public Function CurrentItem() As Object
        Return Items(Index)
    End Function

    Friend Overrides Function Label() As String
        Return Text & "  < " & CurrentItem().ToString() & " >"
    End Function
End Class

Public Class Sprite
    Public Sub New(textureDictionary As String, textureName As String, position As Point, size As Size)
    End Sub
End Class
