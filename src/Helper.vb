Imports GTA
Imports GTA.Native
Imports GTA.UI

''' <summary>
''' Shows help text and notifications through the game's text-component natives, scores several
''' number games, runs a timed scratch-card reveal, preloads that reveal's images, checks a cheat
''' string and plays character speech. The prize functions are plain calculations over picked
''' numbers, ticket numbers and a percent or multiplier, and Fantasy5PrizeCalc also rolls a random
''' jackpot. ScratcherSpin draws layered images over several seconds and counts the shown values
''' with CountCharacter. It then calls the speech sub that fits the player's model before returning
''' the prize. Loading draws the same image files that ScratcherSpin asks for, so the two share one
''' fixed set of file names and have to change together. No member keeps state between calls, so
''' each call depends only on its arguments, the game and, for the random parts, a fresh Random.
''' </summary>
Module Helper
    ''' <summary>
    ''' Long help text is cut into components of at most 99 characters, and Shape goes to the
    ''' display call as its last argument, or -1 when the caller leaves it out. A Nothing helpText
    ''' throws at the loop bound, after the format call has already been made.
    ''' </summary>
    Public Sub DisplayHelpTextThisFrame(helpText As String, Optional Shape As Integer = -1)
        ' The help text is sent as one label whose body comes from the components pushed between
        ' this call and the display call, so the order format, components, display has to stay.
        Native.Function.Call(Hash._SET_TEXT_COMPONENT_FORMAT, "CELL_EMAIL_BCON")
        ' For example, 250 characters go out as 99, 99 and 52. An empty string adds no component.
        For n As Integer = 0 To helpText.Length - 1 Step 99 'Avoid text length limit (99)
            ' Min keeps the last Substring inside the string. For 250 characters the third pass
            ' starts at 198 and takes 52, while a fixed length of 99 would run past the end and
            ' throw.
            Native.Function.Call(Hash._ADD_TEXT_COMPONENT_STRING, helpText.Substring(n, System.Math.Min(99, helpText.Length - n)))
        Next
        ' The display call has to follow the loop because it closes the sequence of components.
        ' Its 0, 0 and 1 arguments are the same for every caller, and only Shape varies.
        Native.Function.Call(Hash._DISPLAY_HELP_TEXT_FROM_STRING_LABEL, 0, 0, 1, Shape)
    End Sub

    ''' <summary>
    ''' The values reach the notification native as plain integers, so the numbers matter and the
    ''' member names do not. Renumbering a member changes what every caller that picks it gets.
    ''' </summary>
    Public Enum IconType As Integer
        ChatBox = 1
        Email = 2
        AddFriendRequest = 3
        Nothing4 = 4
        Nothing5 = 5
        Nothing6 = 6
        RightJumpingArrow = 7
        RPIcon = 8
        DollarSignIcon = 9
    End Enum

    ''' <summary>
    ''' Message is split into 99-character pieces, while Sender, Subject, Icon, Flash and Type go
    ''' together in a single header call. A Nothing Message throws inside SplitStringEveryNth after
    ''' the text entry has already been set.
    ''' </summary>
    Public Sub DisplayNotificationThisFrame(Sender As String, Subject As String, Message As String, Icon As String, Flash As Boolean, Type As IconType)
        ' The notification is built in a fixed order: text entry, message components, header, then
        ' draw. Moving a step breaks the link between the text and the message.
        Native.Function.Call(Hash._SET_NOTIFICATION_TEXT_ENTRY, "CELL_EMAIL_BCON")
        ' Message is cut at the same 99-character size as help text, so a body of any length
        ' reaches the native in order, piece by piece. An empty Message pushes no component at
        ' all.
        PushBigString(Message)
        ' Icon is passed as both the texture dictionary and the texture name. Type goes to the
        ' native as its integer value.
        Native.Function.Call(Hash._SET_NOTIFICATION_MESSAGE, Icon, Icon, Flash, Type, Sender, Subject)
        ' Drawing is the last step and uses what the three earlier calls set up. Its two Boolean
        ' arguments are the same on every call.
        Native.Function.Call(Hash._DRAW_NOTIFICATION, False, True)
    End Sub

    ''' <summary>
    ''' Each piece becomes one text component in the order it holds in Text, so together the
    ''' components rejoin to the full string. Text of 99 characters or fewer goes out as one
    ''' component.
    ''' </summary>
    Private Sub PushBigString(Text As String)
        ' The split size here and the k * 99 offset below must stay equal, because each piece's
        ' text is re-cut from Text by index and only its length is taken from the piece.
        Dim pieces = SplitStringEveryNth(Text, 99)
        ' For 200 characters the pieces are 99, 99 and 2 long, which gives Substring(0, 99),
        ' Substring(99, 99) and Substring(198, 2). The last one ends exactly at Text.Length, so no
        ' call runs past the end.
        For k As Integer = 0 To pieces.Length - 1
            Native.Function.Call(Hash._ADD_TEXT_COMPONENT_STRING, Text.Substring(k * 99, pieces(k).Length))
        Next
    End Sub

    ''' <summary>
    ''' This returns consecutive pieces of Nth characters, with a shorter last piece. For example,
    ''' 200 characters with Nth 99 give 99, 99 and 2, and empty text returns an empty array. For Nth
    ''' of 2 or more, the k &lt;&gt; 0 test never changes the result.
    ''' </summary>
    Private Function SplitStringEveryNth(text As String, Nth As Integer) As String()
        ' The split builds each piece one character at a time in temp. count tracks the length of
        ' temp, so a piece closes as soon as it reaches Nth characters.
        Dim pieces As New List(Of String)
        Dim temp As String = ""
        Dim count As Integer = 0
        ' After each reset count only climbs from 1. For Nth of 0 or less it never equals Nth, so
        ' non-empty text comes back as a single piece holding the whole string.
        For k As Integer = 0 To text.Length - 1
            temp += text(k).ToString
            count += 1
            If k <> 0 AndAlso count = Nth Then
                pieces.Add(temp)
                ' temp and count are reset together, so count keeps matching the length of temp
                ' for the next piece.
                temp = ""
                count = 0
            End If
        Next
        ' The leftover is added only when it is not empty, so text whose length is an exact
        ' multiple of Nth gets no empty last piece. For example, 198 characters with Nth 99 give
        ' just 99 and 99.
        If temp <> "" Then
            pieces.Add(temp)
        End If
        Return pieces.ToArray
    End Function

    ''' <summary>
    ''' Both argument groups expand into all six orderings, so swapping the drawn values with the
    ''' ticket values gives the same result. A negative value after the first position leaves a
    ''' minus sign inside the joined text and makes the conversion throw. Joined text beyond
    ''' Integer's range, such as three 9-digit values, throws too.
    ''' </summary>
    Public Function Daily3BoxCalc(no1 As Integer, no2 As Integer, no3 As Integer,
                                  tno1 As Integer, tno2 As Integer, tno3 As Integer,
                                  percent As Single) As Integer
        ' Each line joins the three values as decimal text and parses the result, so Set1 to Set6
        ' are the six orderings of the drawn digits. Digit order only stays distinct for values
        ' 0 to 9. For example, 12, 3, 4 and 1, 2, 34 both become 1234.
        Dim Set1 = CType(no1 & no2 & no3, Integer)
        Dim Set2 = CType(no1 & no3 & no2, Integer)
        Dim Set3 = CType(no2 & no1 & no3, Integer)
        Dim Set4 = CType(no2 & no3 & no1, Integer)
        Dim Set5 = CType(no3 & no2 & no1, Integer)
        Dim Set6 = CType(no3 & no1 & no2, Integer)

        ' Set7 to Set12 use the same six patterns as Set1 to Set6, in the same order, so comparing
        ' Set1 to Set6 against Set7 to Set12 is a full 6 by 6 cross check.
        Dim Set7 = CType(tno1 & tno2 & tno3, Integer)
        Dim Set8 = CType(tno1 & tno3 & tno2, Integer)
        Dim Set9 = CType(tno2 & tno1 & tno3, Integer)
        Dim Set10 = CType(tno2 & tno3 & tno1, Integer)
        Dim Set11 = CType(tno3 & tno2 & tno1, Integer)
        Dim Set12 = CType(tno3 & tno1 & tno2, Integer)

        ' price starts at 0 and is returned unchanged when no pair is equal. Drawn 1, 2, 3 against
        ' ticket 1, 2, 4 share no ordering and pay 0. The same holds at percent 0, where every hit
        ' adds 0.
        Dim price As Integer = 0

        ' All 36 pairings are tested, and each equal pair adds 167 × percent, so the payout grows
        ' with the number of equal pairs. With distinct digits in any order, each drawn ordering
        ' equals exactly one ticket ordering, giving 6 hits, or 1002 at percent 1.0. Repeated
        ' digits score more: 1,1,2 against 1,1,2 gives 12 hits (2004), and 7,7,7 against 7,7,7
        ' gives all 36 (6012).
        If Set1 = Set7 Then
            ' CInt rounds the Single sum half to even after every hit, so rounding happens per
            ' step rather than once. With percent 0.5 each step adds 83.5: 0 becomes 84, then 168,
            ' then 252. Six hits give 504, although 6 × 83.5 is 501.
            price = CInt(price + 167 * percent)
        End If
        If Set1 = Set8 Then
            price = CInt(price + 167 * percent)
        End If
        If Set1 = Set9 Then
            price = CInt(price + 167 * percent)
        End If
        If Set1 = Set10 Then
            price = CInt(price + 167 * percent)
        End If
        If Set1 = Set11 Then
            price = CInt(price + 167 * percent)
        End If
        If Set1 = Set12 Then
            price = CInt(price + 167 * percent)
        End If

        ' Each group of six compares one drawn ordering with all six ticket orderings. When the
        ' ticket digits are distinct those six are different numbers, so at most one test in a
        ' group can pass.
        If Set2 = Set7 Then
            price = CInt(price + 167 * percent)
        End If
        If Set2 = Set8 Then
            price = CInt(price + 167 * percent)
        End If
        If Set2 = Set9 Then
            price = CInt(price + 167 * percent)
        End If
        If Set2 = Set10 Then
            price = CInt(price + 167 * percent)
        End If
        If Set2 = Set11 Then
            price = CInt(price + 167 * percent)
        End If
        If Set2 = Set12 Then
            price = CInt(price + 167 * percent)
        End If

        If Set3 = Set7 Then
            price = CInt(price + 167 * percent)
        End If
        If Set3 = Set8 Then
            price = CInt(price + 167 * percent)
        End If
        If Set3 = Set9 Then
            price = CInt(price + 167 * percent)
        End If
        If Set3 = Set10 Then
            price = CInt(price + 167 * percent)
        End If
        If Set3 = Set11 Then
            price = CInt(price + 167 * percent)
        End If
        If Set3 = Set12 Then
            price = CInt(price + 167 * percent)
        End If

        If Set4 = Set7 Then
            price = CInt(price + 167 * percent)
        End If
        If Set4 = Set8 Then
            price = CInt(price + 167 * percent)
        End If
        If Set4 = Set9 Then
            price = CInt(price + 167 * percent)
        End If
        If Set4 = Set10 Then
            price = CInt(price + 167 * percent)
        End If
        If Set4 = Set11 Then
            price = CInt(price + 167 * percent)
        End If
        If Set4 = Set12 Then
            price = CInt(price + 167 * percent)
        End If

        If Set5 = Set7 Then
            price = CInt(price + 167 * percent)
        End If
        If Set5 = Set8 Then
            price = CInt(price + 167 * percent)
        End If
        If Set5 = Set9 Then
            price = CInt(price + 167 * percent)
        End If
        If Set5 = Set10 Then
            price = CInt(price + 167 * percent)
        End If
        If Set5 = Set11 Then
            price = CInt(price + 167 * percent)
        End If
        If Set5 = Set12 Then
            price = CInt(price + 167 * percent)
        End If

        If Set6 = Set7 Then
            price = CInt(price + 167 * percent)
        End If
        If Set6 = Set8 Then
            price = CInt(price + 167 * percent)
        End If
        If Set6 = Set9 Then
            price = CInt(price + 167 * percent)
        End If
        If Set6 = Set10 Then
            price = CInt(price + 167 * percent)
        End If
        If Set6 = Set11 Then
            price = CInt(price + 167 * percent)
        End If
        If Set6 = Set12 Then
            price = CInt(price + 167 * percent)
        End If
        ' The returned value is the total after rounding at every step. A negative percent makes
        ' each hit lower the price instead of raising it.
        Return price
    End Function
    ''' <summary>
    ''' With four distinct digits the result is 12 hits in any order, but repeated digits raise it.
    ''' 7, 7, 7, 7 against 7, 7, 7, 7 passes all 288 tests, which is 120096 at percent 1.0. The code
    ''' treats the two argument groups differently, with 12 orderings built on the drawn side and 24
    ''' on the ticket side.
    ''' </summary>
    Public Function Daily4BoxCalc(no1 As Integer, no2 As Integer, no3 As Integer, no4 As Integer,
                                  tno1 As Integer, tno2 As Integer, tno3 As Integer, tno4 As Integer,
                                  percent As Single) As Integer
        ' This uses the same join-and-parse scheme as Daily3BoxCalc and assumes single digits the
        ' same way. Twelve of the 24 orderings of the drawn digits are built here, and all 24
        ' orderings of the ticket digits below.
        Dim sno1 = CType(no1 & no2 & no3 & no4, Integer)
        ' sno1 to sno12 open with each drawn digit exactly three times: no1 in sno1 to sno3, no2
        ' in sno4 to sno6, no3 in sno7 to sno9 and no4 in sno10 to sno12.
        Dim sno2 = CType(no1 & no3 & no4 & no2, Integer)
        Dim sno3 = CType(no1 & no4 & no2 & no3, Integer)
        Dim sno4 = CType(no2 & no3 & no4 & no1, Integer)
        Dim sno5 = CType(no2 & no4 & no1 & no3, Integer)
        Dim sno6 = CType(no2 & no1 & no3 & no4, Integer)
        Dim sno7 = CType(no3 & no4 & no1 & no2, Integer)
        Dim sno8 = CType(no3 & no1 & no2 & no4, Integer)
        Dim sno9 = CType(no3 & no2 & no4 & no1, Integer)
        Dim sno10 = CType(no4 & no1 & no2 & no3, Integer)
        Dim sno11 = CType(no4 & no2 & no3 & no1, Integer)
        Dim sno12 = CType(no4 & no3 & no1 & no2, Integer)

        ' tsno1 to tsno12 follow the same twelve patterns as sno1 to sno12, with matching numbers.
        Dim tsno1 = CType(tno1 & tno2 & tno3 & tno4, Integer)
        Dim tsno2 = CType(tno1 & tno3 & tno4 & tno2, Integer)
        Dim tsno3 = CType(tno1 & tno4 & tno2 & tno3, Integer)
        Dim tsno4 = CType(tno2 & tno3 & tno4 & tno1, Integer)
        Dim tsno5 = CType(tno2 & tno4 & tno1 & tno3, Integer)
        Dim tsno6 = CType(tno2 & tno1 & tno3 & tno4, Integer)
        Dim tsno7 = CType(tno3 & tno4 & tno1 & tno2, Integer)
        Dim tsno8 = CType(tno3 & tno1 & tno2 & tno4, Integer)
        Dim tsno9 = CType(tno3 & tno2 & tno4 & tno1, Integer)
        Dim tsno10 = CType(tno4 & tno1 & tno2 & tno3, Integer)
        Dim tsno11 = CType(tno4 & tno2 & tno3 & tno1, Integer)
        Dim tsno12 = CType(tno4 & tno3 & tno1 & tno2, Integer)
        ' tsno13 to tsno24 hold the twelve orderings that tsno1 to tsno12 leave out, so the ticket
        ' side covers all 24 arrangements once each.
        Dim tsno13 = CType(tno1 & tno2 & tno4 & tno3, Integer)
        Dim tsno14 = CType(tno1 & tno3 & tno2 & tno4, Integer)
        Dim tsno15 = CType(tno1 & tno4 & tno3 & tno2, Integer)
        Dim tsno16 = CType(tno2 & tno1 & tno4 & tno3, Integer)
        Dim tsno17 = CType(tno2 & tno3 & tno1 & tno4, Integer)
        Dim tsno18 = CType(tno2 & tno4 & tno3 & tno1, Integer)
        Dim tsno19 = CType(tno3 & tno1 & tno4 & tno2, Integer)
        Dim tsno20 = CType(tno3 & tno2 & tno1 & tno4, Integer)
        Dim tsno21 = CType(tno3 & tno4 & tno2 & tno1, Integer)
        Dim tsno22 = CType(tno4 & tno1 & tno3 & tno2, Integer)
        Dim tsno23 = CType(tno4 & tno2 & tno1 & tno3, Integer)
        Dim tsno24 = CType(tno4 & tno3 & tno2 & tno1, Integer)

        ' As in Daily3BoxCalc, price starts at 0 and each passing test adds a rounded 417 ×
        ' percent, so a ticket that shares no ordering with the draw returns 0.
        Dim price As Integer = 0

        ' There are 288 comparisons, and each hit adds 417 × percent with per-step rounding. With
        ' distinct digits each drawn ordering equals exactly one ticket ordering, so at percent
        ' 1.0, 1,2,3,4 against 1,2,3,4, 1,2,4,3 or any other order gives 12 hits (5004).
        If sno1 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        ' These tests finish comparing sno1 with the first half of the ticket orderings. Its
        ' comparison with tsno13 to tsno24 happens in the loop before the return.
        If sno1 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno1 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If

        ' When the ticket holds the same distinct digits in the same order, each sno equals the
        ' tsno with the same number. All twelve hits then land in these written-out tests, one per
        ' sno.
        If sno2 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno2 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno2 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If

        If sno3 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno3 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno3 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno4 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno4 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno4 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If

        If sno5 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno5 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno5 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno6 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno6 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno6 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno7 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno7 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno7 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno8 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno8 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno8 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno9 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno9 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno9 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno10 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno10 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno10 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno11 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno11 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno11 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If
        '------------------------------------------------
        If sno12 = tsno1 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno2 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno3 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno4 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno5 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno6 Then
            price = CInt(price + 417 * percent)
        End If

        If sno12 = tsno7 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno8 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno9 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno10 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno11 Then
            price = CInt(price + 417 * percent)
        End If
        If sno12 = tsno12 Then
            price = CInt(price + 417 * percent)
        End If

        ' This loop compares all twelve drawn orderings with tsno13 to tsno24 and adds 417 ×
        ' percent per equal pair, rounded at each step as above. It does count hits when the
        ' ticket is in another order: for drawn 1, 2, 3, 4 against ticket 1, 2, 4, 3, sno1 = 1234
        ' equals tsno13. For 7, 7, 7, 7 against itself it supplies 144 of the 288 hits.
        For Each drawnOrdering As Integer In {sno1, sno2, sno3, sno4, sno5, sno6, sno7, sno8, sno9, sno10, sno11, sno12}
            For Each ticketOrdering As Integer In {tsno13, tsno14, tsno15, tsno16, tsno17, tsno18, tsno19, tsno20, tsno21, tsno22, tsno23, tsno24}
                If drawnOrdering = ticketOrdering Then
                    price = CInt(price + 417 * percent)
                End If
            Next
        Next
        ' The total counts every equal pair across both halves of the ticket orderings, with each
        ' pair adding its own rounded share.
        Return price
    End Function
    ''' <summary>
    ''' Only the picks no1 to no8 have positions, and the ticket numbers tno1 to tno8 are just a
    ''' pool to search. mult scales every tier, so mult 0 returns 0 and a negative mult gives a
    ''' negative result.
    ''' </summary>
    Public Function Figure8BoxCalc(no1 As Integer, no2 As Integer, no3 As Integer, no4 As Integer, no5 As Integer, no6 As Integer, no7 As Integer, no8 As Integer,
                                  tno1 As Integer, tno2 As Integer, tno3 As Integer, tno4 As Integer, tno5 As Integer, tno6 As Integer, tno7 As Integer, tno8 As Integer,
                                  mult As Integer) As Integer
        ' PrizeCount only grows by tier amounts, so a set of picks with no two ring-adjacent hits
        ' returns 0.
        Dim PrizeCount As Integer = 0
        ' Only membership is tested. A picked number counts wherever it sits on the ticket, and a
        ' number picked twice counts twice.
        Dim NumberList As New List(Of Integer) From {tno1, tno2, tno3, tno4, tno5, tno6, tno7, tno8}
        ' The tiers stack, because a full match also passes every lower test. At mult 1 a full
        ' match pays 41416353 + 1592937 + 197221 + 7585 + 4810 + 185 + 49 = 43219140. That total
        ' passes Integer.MaxValue once mult reaches 50.
        If NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso
            NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) Then
            PrizeCount += 41416353 * mult
        End If
        ' The lower tiers look only at runs of consecutive pick positions, wrapping from no8 back
        ' to no1. Each tier pays at most once, even when several runs qualify.
        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso
            NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7)) Or
            (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso
             NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8)) Or
            (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso
             NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1)) Or
            (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso
             NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
            (NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso
             NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
            (NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso
             NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
            (NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso
             NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
            (NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
             NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6)) Then
            ' With the eight positions arranged in a ring, missing any one pick still leaves a run
            ' of seven. So any seven hits out of eight pay this tier and every lower one: 1592937
            ' + 197221 + 7585 + 4810 + 185 + 49 = 1802787 per unit of mult.
            PrizeCount += 1592937 * mult
        End If
        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso
            NumberList.Contains(no5) AndAlso NumberList.Contains(no6)) Or
            (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso
             NumberList.Contains(no6) AndAlso NumberList.Contains(no7)) Or
            (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso
             NumberList.Contains(no7) AndAlso NumberList.Contains(no8)) Or
            (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso
             NumberList.Contains(no8) AndAlso NumberList.Contains(no1)) Or
            (NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso
             NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
            (NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso
             NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
            (NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso
             NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
            (NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
             NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Then
            ' With two misses, a run of six remains only when the two misses are ring neighbours.
            ' Missing no4 and no5 leaves no6 to no3 and pays here. Missing no1 and no5 splits the
            ' hits into two runs of three and pays only 185 + 49 = 234 × mult.
            PrizeCount += 197221 * mult
        End If
        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso
            NumberList.Contains(no5)) Or
            (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso
             NumberList.Contains(no6)) Or
            (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso
             NumberList.Contains(no7)) Or
            (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso
             NumberList.Contains(no8)) Or
            (NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso
             NumberList.Contains(no1)) Or
            (NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso
             NumberList.Contains(no2)) Or
            (NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso
             NumberList.Contains(no3)) Or
            (NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
             NumberList.Contains(no4)) Then
            ' Each of the eight alternatives is a window of five positions that starts at a
            ' different pick, and the later ones wrap past no8. For example, the fifth window is
            ' no5, no6, no7, no8 and no1.
            PrizeCount += 7585 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
            (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
            (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6)) Or
            (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7)) Or
            (NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8)) Or
            (NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1)) Or
            (NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
            (NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Then
            ' Hits on no1 to no4 alone reach this four-position window and the two smaller ones,
            ' which pays 4810 + 185 + 49 = 5044 × mult.
            PrizeCount += 4810 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
            (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
            (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
            (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no6)) Or
            (NumberList.Contains(no5) AndAlso NumberList.Contains(no6) AndAlso NumberList.Contains(no7)) Or
            (NumberList.Contains(no6) AndAlso NumberList.Contains(no7) AndAlso NumberList.Contains(no8)) Or
            (NumberList.Contains(no7) AndAlso NumberList.Contains(no8) AndAlso NumberList.Contains(no1)) Or
            (NumberList.Contains(no8) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Then
            ' Hits on no1, no2, no4 and no5 match four picks but form no run of three. They skip
            ' this tier and earn only the 49 × mult of the pair tier.
            PrizeCount += 185 * mult
        End If

        ' Hits on no1 and no3 alone form no adjacent pair and pay nothing here. Hits on no8 and
        ' no1 do pay 49 × mult, because the window wraps.
        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
            (NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
            (NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
            (NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
            (NumberList.Contains(no5) AndAlso NumberList.Contains(no6)) Or
            (NumberList.Contains(no6) AndAlso NumberList.Contains(no7)) Or
            (NumberList.Contains(no7) AndAlso NumberList.Contains(no8)) Or
            (NumberList.Contains(no8) AndAlso NumberList.Contains(no1)) Then
            PrizeCount += 49 * mult
        End If
        Return PrizeCount
    End Function
    ''' <summary>
    ''' Five picks, no1 to no5, are looked up in a pool of the five ticket numbers. The tiers pay
    ''' for runs of adjacent hit positions around a ring of five, and a chance-based jackpot needs
    ''' no match at all.
    ''' </summary>
    Public Function Fantasy5PrizeCalc(no1 As Integer, no2 As Integer, no3 As Integer, no4 As Integer, no5 As Integer,
                                tno1 As Integer, tno2 As Integer, tno3 As Integer, tno4 As Integer, tno5 As Integer,
                                jackpot As Integer, mult As Integer) As Integer
        Dim PrizeCount As Integer = 0
        ' A repeated ticket number only makes Contains succeed for that value, and two picks with
        ' the same value both count as hits.
        Dim NumberList As New List(Of Integer) From {tno1, tno2, tno3, tno4, tno5}
        ' A new Random per call is seeded from the system tick count, so calls made within the
        ' same tick get the same jackpot outcome.
        Dim Random As New Random
        ' Next(0, 10) returns 0 to 9, so the jackpot is added on about one call in ten, whether or
        ' not any number matched.
        Dim JackpotChance = Random.Next(0, 10)
        If JackpotChance = 8 Then
            ' The jackpot is added as given, without being multiplied by mult, and before any tier
            ' is checked.
            PrizeCount += jackpot
        End If
        ' The tiers stack. All five matched pays 575757 + 3387 + 103 + 10 = 579257 per unit of
        ' mult. The lower tiers test runs of consecutive positions that wrap from no5 to no1, so
        ' hits on no1 and no3 alone pay nothing.
        If NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
           NumberList.Contains(no4) AndAlso NumberList.Contains(no5) Then
            PrizeCount += 575757 * mult
        End If
        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Then
            ' On a ring of five, any four hits form a run of four. So exactly four matches always
            ' pay this tier and the two below it: 3387 + 103 + 10 = 3500 × mult.
            PrizeCount += 3387 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Then
            ' Three hits form a run of three only when the two misses are ring neighbours. Hits on
            ' no1, no2 and no3 pay 113 × mult, but hits on no2, no4 and no5 pay only the pair
            ' tier, 10 × mult.
            PrizeCount += 103 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Then
            PrizeCount += 10 * mult
        End If
        Return PrizeCount
    End Function
    ''' <summary>
    ''' Five main picks, no1 to no5, are searched among tno1 to tno5, and the extra pick no6 is
    ''' matched against tno6. The tiers come in pairs, one needing the extra number and one not, for
    ''' runs of five, four, three and two adjacent main hits on a ring of five.
    ''' </summary>
    Public Function PowerballPrizeCalc(no1 As Integer, no2 As Integer, no3 As Integer, no4 As Integer, no5 As Integer,
                                       no6 As Integer, tno1 As Integer, tno2 As Integer, tno3 As Integer, tno4 As Integer,
                                       tno5 As Integer, tno6 As Integer, mult As Integer) As Integer
        Dim PrizeCount As Integer = 0
        ' The list holds tno1 to tno5 only. tno6 is compared with no6 alone and never with the
        ' main picks.
        Dim NumberList As New List(Of Integer) From {tno1, tno2, tno3, tno4, tno5}
        ' The tiers stack. Five main numbers plus the extra number collect all nine awards,
        ' 304033136 × mult. The first product alone passes Integer.MaxValue at mult 8.
        If NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
            NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6 Then
            ' The top tier needs every main pick found and the extra number equal. It never pays
            ' without the next tier, which needs the same main hits.
            PrizeCount += 292201338 * mult
        End If

        If NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
            NumberList.Contains(no4) AndAlso NumberList.Contains(no5) Then
            ' Five main hits without the extra number collect this tier plus the four-, three- and
            ' two-run tiers that skip the extra: 11688054 + 36526 + 580 + 92 = 11725252 × mult.
            PrizeCount += 11688054 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso tno6 = no6) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso tno6 = no6) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso tno6 = no6) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso tno6 = no6) Then
            ' Any four of the five main picks form a ring run of four. So four main hits with the
            ' extra number pay this tier and every tier below it, 143744 × mult in total.
            PrizeCount += 91310 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Then
            PrizeCount += 36526 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso tno6 = no6) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso tno6 = no6) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso tno6 = no6) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso tno6 = no6) Then
            PrizeCount += 14495 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Then
            PrizeCount += 580 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso tno6 = no6) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso tno6 = no6) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso tno6 = no6) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso tno6 = no6) Then
            ' Two adjacent main hits with the extra number pay 702 + 92 + 39 = 833 × mult. That is
            ' more than three adjacent hits without it, which pay 580 + 92 = 672 × mult.
            PrizeCount += 702 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Then
            PrizeCount += 92 * mult
        End If
        ' Matching only the extra number still pays 39 × mult, with no main-number hit needed.
        If tno6 = no6 Then
            PrizeCount += 39 * mult
        End If
        Return PrizeCount
    End Function
    ''' <summary>
    ''' The parameters mean the same as in PowerballPrizeCalc and only the amounts differ. As there,
    ''' tno6 is checked against no6 alone.
    ''' </summary>
    Public Function MegaMillionsPrizeCalc(no1 As Integer, no2 As Integer, no3 As Integer, no4 As Integer, no5 As Integer,
                                     no6 As Integer, tno1 As Integer, tno2 As Integer, tno3 As Integer, tno4 As Integer,
                                     tno5 As Integer, tno6 As Integer, mult As Integer) As Integer
        Dim PrizeCount As Integer = 0
        Dim NumberList As New List(Of Integer) From {tno1, tno2, tno3, tno4, tno5}
        ' This uses the same tier layout as PowerballPrizeCalc with its own amounts. A full match
        ' collects 316168421 × mult, and the running sum passes Integer.MaxValue at mult 7.
        If NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
            NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6 Then
            PrizeCount += 302575350 * mult
        End If

        If NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso
            NumberList.Contains(no4) AndAlso NumberList.Contains(no5) Then
            ' Five main hits without the extra number pay 12607306 + 38792 + 606 + 89 = 12646793 ×
            ' mult.
            PrizeCount += 12607306 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso tno6 = no6) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso tno6 = no6) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso tno6 = no6) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso tno6 = no6) Then
            PrizeCount += 931001 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Then
            PrizeCount += 38792 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso tno6 = no6) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso tno6 = no6) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso tno6 = no6) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso tno6 = no6) Then
            PrizeCount += 14547 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Then
            PrizeCount += 606 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2) AndAlso tno6 = no6) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3) AndAlso tno6 = no6) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4) AndAlso tno6 = no6) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5) AndAlso tno6 = no6) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1) AndAlso tno6 = no6) Then
            ' As in PowerballPrizeCalc, a pair with the extra number pays more than a run of three
            ' without it: 693 + 89 + 37 = 819 against 606 + 89 = 695 per unit of mult.
            PrizeCount += 693 * mult
        End If

        If (NumberList.Contains(no1) AndAlso NumberList.Contains(no2)) Or
           (NumberList.Contains(no2) AndAlso NumberList.Contains(no3)) Or
           (NumberList.Contains(no3) AndAlso NumberList.Contains(no4)) Or
           (NumberList.Contains(no4) AndAlso NumberList.Contains(no5)) Or
           (NumberList.Contains(no5) AndAlso NumberList.Contains(no1)) Then
            PrizeCount += 89 * mult
        End If
        If tno6 = no6 Then
            ' Matching the extra number alone pays 37 × mult, with no main hit needed.
            PrizeCount += 37 * mult
        End If
        Return PrizeCount
    End Function
    Public Function GetTicketName(tic As Ticket.TicketTypes) As String
        ' Name starts as Nothing. At most one branch assigns it, because each test checks a
        ' different enum member.
        Dim Name As String = Nothing
        ' This returns Nothing for any ticket type not listed here. The display names differ from
        ' the enum member names.
        If tic = Ticket.TicketTypes.Daily3 Then
            Name = "Daily 3"
        ElseIf tic = Ticket.TicketTypes.Daily4 Then
            Name = "Daily 4"
        ElseIf tic = Ticket.TicketTypes.Fantasy5 Then
            Name = "Fantastic 5"
        ElseIf tic = Ticket.TicketTypes.Powerball Then
            Name = "POWERBOMB"
        ElseIf tic = Ticket.TicketTypes.MegaMillions Then
            Name = "MULTI Millions"
        ElseIf tic = Ticket.TicketTypes.Figure8 Then
            Name = "Figureight"
        End If
        Return Name
    End Function

    ''' <summary>
    ''' Six slots each get a value from 1 to 5, each image is drawn one second after the one before,
    ''' and the prize depends only on how often each value appears, not on where. Six slots allow at
    ''' most two values with three copies each, so the largest prize is 55000.
    ''' </summary>
    Public Function ScratcherSpin() As Integer
        Dim Prize As Integer = 0
        ' SlotDigits stays Nothing until every image has been drawn. It is then set once, from the
        ' six folded values.
        Dim SlotDigits As String = Nothing
        ' The background lasts 9000 ms. Each slot below starts one second later and lasts 1000 ms
        ' less, so every layer expires at the same 9-second mark. Levels -999 to -993 keep the
        ' seven images at separate levels.
        DrawTexture(".\scripts\SALotto\scratch.jpg", 0, -999, 9000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)

        ' One Random instance serves all six slots, so the six draws come from a single sequence.
        Dim rndIndex As New Random
        ' Next(1, 10) returns 1 to 9. The upper bound is exclusive.
        Dim num1 As Integer = rndIndex.Next(1, 10)
        Dim num2 As Integer = rndIndex.Next(1, 10)
        Dim num3 As Integer = rndIndex.Next(1, 10)
        Dim num4 As Integer = rndIndex.Next(1, 10)
        Dim num5 As Integer = rndIndex.Next(1, 10)
        Dim num6 As Integer = rndIndex.Next(1, 10)

        ' Values 5 to 9 are folded into 5, so each slot shows 5 with chance 5/9 and each of 1 to 4
        ' with chance 1/9. Loading preloads only values 1 to 5.
        If num1 < 5 Then
        Else
            ' The empty Then branch keeps 1 to 4 as drawn, and only values of 5 and above are
            ' changed.
            num1 = 5
        End If
        If num2 < 5 Then
        Else
            num2 = 5
        End If
        If num3 < 5 Then
        Else
            num3 = 5
        End If
        If num4 < 5 Then
        Else
            num4 = 5
        End If
        If num5 < 5 Then
        Else
            num5 = 5
        End If
        If num6 < 5 Then
        Else
            num6 = 5
        End If
        ' Script.Wait blocks this script for the whole reveal, seven seconds in all, before the
        ' prize is returned.
        Script.Wait(1000)
        ' The file name is the value followed by the slot number, so value 3 in slot 1 loads
        ' 31.png. Loading must draw the same set of names.
        DrawTexture(String.Format(".\scripts\SALotto\{0}1.png", num1), 0, -998, 8000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        Script.Wait(1000)
        DrawTexture(String.Format(".\scripts\SALotto\{0}2.png", num2), 0, -997, 7000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        Script.Wait(1000)
        DrawTexture(String.Format(".\scripts\SALotto\{0}3.png", num3), 0, -996, 6000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        Script.Wait(1000)
        DrawTexture(String.Format(".\scripts\SALotto\{0}4.png", num4), 0, -995, 5000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        Script.Wait(1000)
        DrawTexture(String.Format(".\scripts\SALotto\{0}5.png", num5), 0, -994, 4000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        Script.Wait(1000)
        DrawTexture(String.Format(".\scripts\SALotto\{0}6.png", num6), 0, -993, 3000, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        ' The last wait runs after the sixth image, so the prize is counted and returned about 7
        ' seconds after the call. The images stay up about two more seconds, until their 9-second
        ' mark.
        Script.Wait(1000)
        ' This joins six single digits, for example "153525".
        SlotDigits = num1 & num2 & num3 & num4 & num5 & num6
        ' The string "1" fills a Char parameter here, and Visual Basic converts it to its first
        ' character. No value above 5 survives the folding, so these five counts always add up to
        ' 6.
        Dim num1count As Integer = CountCharacter(SlotDigits, "1")
        Dim num2count As Integer = CountCharacter(SlotDigits, "2")
        Dim num3count As Integer = CountCharacter(SlotDigits, "3")
        Dim num4count As Integer = CountCharacter(SlotDigits, "4")
        Dim num5count As Integer = CountCharacter(SlotDigits, "5")

        ' A value needs to appear in three of the six slots. Tiers add up, so 1,1,1,2,2,2 pays
        ' 55000, and "153525" has three 5s and pays 1.
        If num1count >= 3 Then
            ' Values 1 to 4 each show with chance 1/9 per slot and value 5 with 5/9. The payout
            ' falls from 50000 for three 1s to 1 for three 5s.
            Prize += 50000
        End If
        If num2count >= 3 Then
            Prize += 5000
        End If
        If num3count >= 3 Then
            Prize += 500
        End If
        If num4count >= 3 Then
            Prize += 50
        End If
        If num5count >= 3 Then
            Prize += 1
        End If

        ' Select Case takes the first branch that matches, so 55000 gets the top reaction, and 51
        ' (three 4s and three 5s) gets the >= 50 one. A player on any model other than the three
        ' checked gets no speech.
        Select Case Prize
            Case Is >= 50000
                ' The three model checks are separate Ifs, but a character has only one model, so
                ' at most one line plays.
                If Game.Player.Character.Model = PedHash.Michael Then
                    PlaySpeechMichael("ROLLERCOASTER_CHAT_EXCITED")
                End If
                If Game.Player.Character.Model = PedHash.Franklin Then
                    PlaySpeechFranklin("ROLLERCOASTER_CHAT_EXCITED")
                End If
                If Game.Player.Character.Model = PedHash.Trevor Then
                    PlaySpeechTrevor("ROLLERCOASTER_CHAT_EXCITED")
                End If
            ' The >= 5000 and >= 500 branches play the same line, so every prize from 500 up to
            ' 49999 gets the same reaction.
            Case Is >= 5000
                If Game.Player.Character.Model = PedHash.Michael Then
                    PlaySpeechMichael("BASEJUMP_SUCCESS")
                End If
                If Game.Player.Character.Model = PedHash.Franklin Then
                    PlaySpeechFranklin("BASEJUMP_SUCCESS")
                End If
                If Game.Player.Character.Model = PedHash.Trevor Then
                    PlaySpeechTrevor("BASEJUMP_SUCCESS")
                End If
            Case Is >= 500
                If Game.Player.Character.Model = PedHash.Michael Then
                    PlaySpeechMichael("BASEJUMP_SUCCESS")
                End If
                If Game.Player.Character.Model = PedHash.Franklin Then
                    PlaySpeechFranklin("BASEJUMP_SUCCESS")
                End If
                If Game.Player.Character.Model = PedHash.Trevor Then
                    PlaySpeechTrevor("BASEJUMP_SUCCESS")
                End If
            Case Is >= 50
                If Game.Player.Character.Model = PedHash.Michael Then
                    PlaySpeechMichael("BASEJUMP_FAIL")
                End If
                If Game.Player.Character.Model = PedHash.Franklin Then
                    PlaySpeechFranklin("BASEJUMP_FAIL")
                End If
                If Game.Player.Character.Model = PedHash.Trevor Then
                    PlaySpeechTrevor("BASEJUMP_FAIL")
                End If
            Case Is >= 1
                If Game.Player.Character.Model = PedHash.Michael Then
                    PlaySpeechMichael("GENERIC_CURSE_MED")
                End If
                If Game.Player.Character.Model = PedHash.Franklin Then
                    PlaySpeechFranklin("GENERIC_CURSE_MED")
                End If
                If Game.Player.Character.Model = PedHash.Trevor Then
                    PlaySpeechTrevor("GENERIC_CURSE_MED")
                End If
            ' Prize only ever gains positive amounts, so Case 0 covers every spin that makes no
            ' triple.
            Case 0
                If Game.Player.Character.Model = PedHash.Michael Then
                    PlaySpeechMichael("GENERIC_CURSE_HIGH")
                End If
                If Game.Player.Character.Model = PedHash.Franklin Then
                    PlaySpeechFranklin("GENERIC_CURSE_HIGH")
                End If
                If Game.Player.Character.Model = PedHash.Trevor Then
                    PlaySpeechTrevor("GENERIC_CURSE_HIGH")
                End If
        End Select
        ' The prize is returned only after the full reveal and the speech call. Nothing in this
        ' method adds it to the player's money.
        Return Prize
    End Function

    ''' <summary>
    ''' This counts exact character matches and returns 0 for an empty string.
    ''' </summary>
    Function CountCharacter(ByVal value As String, ByVal ch As Char) As Integer
        Dim cnt As Integer = 0
        ' For Each walks the characters of the string. A Nothing value throws here instead of
        ' returning 0.
        For Each c As Char In value
            If c = ch Then cnt += 1
        Next
        Return cnt
    End Function
    ''' <summary>
    ''' This draws the background and every value/slot image from 11.png to 56.png for 1 ms each, at
    ''' distinct levels, so each file has been loaded before ScratcherSpin asks for it. If
    ''' ScratcherSpin's value range or slot count changes, this list has to change with it.
    ''' </summary>
    Public Sub Loading()
        ' Thirty-one textures are drawn: the background plus five values for each of six slots.
        ' Their levels run from -999 down the list to -969.
        DrawTexture(".\scripts\SALotto\scratch.jpg", 0, -999, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)

        ' Each group of six holds one value in slots 1 to 6. The files are named value then slot,
        ' the same pattern that ScratcherSpin formats.
        DrawTexture(".\scripts\SALotto\11.png", 0, -998, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\12.png", 0, -997, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\13.png", 0, -996, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\14.png", 0, -995, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\15.png", 0, -994, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\16.png", 0, -993, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)

        DrawTexture(".\scripts\SALotto\21.png", 0, -992, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\22.png", 0, -991, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\23.png", 0, -990, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\24.png", 0, -989, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\25.png", 0, -988, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\26.png", 0, -987, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)

        DrawTexture(".\scripts\SALotto\31.png", 0, -986, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\32.png", 0, -985, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\33.png", 0, -984, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\34.png", 0, -983, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\35.png", 0, -982, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\36.png", 0, -981, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)

        DrawTexture(".\scripts\SALotto\41.png", 0, -980, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\42.png", 0, -979, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\43.png", 0, -978, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\44.png", 0, -977, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\45.png", 0, -976, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\46.png", 0, -975, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)

        ' Value 5 gets images as well, because the folding in ScratcherSpin makes it the face
        ' shown most often.
        DrawTexture(".\scripts\SALotto\51.png", 0, -974, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\52.png", 0, -973, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\53.png", 0, -972, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\54.png", 0, -971, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\55.png", 0, -970, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
        DrawTexture(".\scripts\SALotto\56.png", 0, -969, 1, New System.Drawing.Point(WIDTH * 0.3, HEIGHT * 0.3), New System.Drawing.Size(567, 283), 0, Drawing.Color.White)
    End Sub

    Public Function Cheating(Cheat As String) As Boolean
        ' The string is hashed with Game.GenerateHash, and the native's Boolean result is returned
        ' unchanged.
        Return Native.Function.Call(Of Boolean)(Hash._0x557E43C447E700A8, Game.GenerateHash(Cheat))
    End Function


    ''' <summary>
    ''' This speaks on the player character with this voice, whatever its model. ScratcherSpin
    ''' checks the model before calling.
    ''' </summary>
    Sub PlaySpeechMichael(Optional speechName As String = "GAME_LOSE_SELF")
        ' Leaving out speechName plays GAME_LOSE_SELF, but every caller in ScratcherSpin passes a
        ' name. The line is always sent with the forced-shouted speech parameters.
        Native.Function.Call(Hash._PLAY_AMBIENT_SPEECH_WITH_VOICE, Game.Player.Character, speechName, "MICHAEL_NORMAL", "SPEECH_PARAMS_FORCE_SHOUTED", 0)
    End Sub

    ''' <summary>
    ''' This differs from PlaySpeechMichael only in the voice name, and it also plays GAME_LOSE_SELF
    ''' when no name is passed.
    ''' </summary>
    Sub PlaySpeechFranklin(Optional speechName As String = "GAME_LOSE_SELF")
        Native.Function.Call(Hash._PLAY_AMBIENT_SPEECH_WITH_VOICE, Game.Player.Character, speechName, "FRANKLIN_NORMAL", "SPEECH_PARAMS_FORCE_SHOUTED", 0)
    End Sub

    ''' <summary>
    ''' This differs from PlaySpeechMichael only in the voice name, and it also plays GAME_LOSE_SELF
    ''' when no name is passed.
    ''' </summary>
    Sub PlaySpeechTrevor(Optional speechName As String = "GAME_LOSE_SELF")
        Native.Function.Call(Hash._PLAY_AMBIENT_SPEECH_WITH_VOICE, Game.Player.Character, speechName, "TREVOR_NORMAL", "SPEECH_PARAMS_FORCE_SHOUTED", 0)
    End Sub

End Module
