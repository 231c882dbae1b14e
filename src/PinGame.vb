''' <summary>
''' Builds the code screen on MainForm: four one-digit boxes, a hint label under each, a check
''' button and a countdown that ticks once a second.
''' </summary>
Module PinGame
    Private GyneopsWizButton As Button
    ''' <summary>
    ''' Entry boxes and the hint label under each; index i of both arrays is column i, and each
    ''' box's TabIndex equals its index, which the focus handlers use to find the neighbouring box.
    ''' </summary>
    Private GyneopsWizBox(3) As TextBox
    Private GyneopsWizLabel(3) As Label
    ''' <summary>
    ''' The secret code, always 1000 to 9999, so Mid can read exactly four digits from it.
    ''' </summary>
    Private GynRndSec As Short
    Private GyneopsWizTimer As Timer
    Private TimerLabel As Label
    Private SecondsCount As Short = 30

    Public Sub StartGame()
        ' Shared state value; ResultForm branches on it, and 4 marks this screen.
        MemoryGame._gameState = 4
        SecondsCount = 30
        ' Int(Rnd() * 9000) gives 0 to 8999, and adding 1000 shifts that range; for example, Rnd
        ' 0.5 gives 5500.
        GynRndSec = Int(Rnd() * 9000) + 1000
        For ObjectCount = 0 To 3
            GyneopsWizBox(ObjectCount) = New TextBox With {.Name = "GyneopsWizBox" & ObjectCount, .Location = New Point(200 + (100 * ObjectCount), 200), .Size = New Drawing.Size(100, 100), .Font = New Drawing.Font("Arial", 60, FontStyle.Bold), .Multiline = True, .MaxLength = 1, .TextAlign = HorizontalAlignment.Center, .TabIndex = ObjectCount}
            GyneopsWizLabel(ObjectCount) = New Windows.Forms.Label With {.Name = "GyneopsWizLabel" & ObjectCount, .Location = New Point(200 + (100 * ObjectCount), 300), .Size = New Size(100, 100)}
            ' Both events use the same handler name, and VB binds each to the overload whose
            ' argument type matches: EventArgs for TextChanged and KeyEventArgs for KeyDown.
            AddHandler GyneopsWizBox(ObjectCount).TextChanged, AddressOf GyneopsChangeFocus
            AddHandler GyneopsWizBox(ObjectCount).KeyDown, AddressOf GyneopsChangeFocus
            AddHandler GyneopsWizBox(ObjectCount).MouseClick, AddressOf GyneopsSelect
        Next
        TimerLabel = New Label With {.Name = "TimerLabel", .Location = New Point(600, 600)}
        ' A countdown left running by an earlier round would tick on this one's counter.
        If GyneopsWizTimer IsNot Nothing Then GyneopsWizTimer.Dispose()
        GyneopsWizTimer = New Timer With {.Enabled = True, .Interval = 1000}
        GyneopsWizButton = New Button With {.Name = "GyneopsWizButton", .Text = ChrW(10004), .Location = New Point(500, 500)}
        MainForm.Controls.AddRange(GyneopsWizBox)
        MainForm.Controls.AddRange(GyneopsWizLabel)
        MainForm.Controls.Add(GyneopsWizButton)
        MainForm.Controls.Add(TimerLabel)
        AddHandler GyneopsWizButton.Click, AddressOf GyneopsAnswerCheck
        AddHandler GyneopsWizTimer.Tick, AddressOf OnCountdownTick
        GyneopsWizBox(0).Focus()
    End Sub
    Public Sub OnCountdownTick()
        ' The menu clears the code screen without stopping the countdown; it ends here instead.
        If TimerLabel.Parent Is Nothing Then GyneopsWizTimer.Dispose() : Exit Sub
        ' Starting from 30, the label first shows 29 and reaches 0 on the thirtieth tick; the
        ' timer is disabled there so failure is reported once.
        SecondsCount -= 1
        TimerLabel.Text = SecondsCount
        If SecondsCount = 0 Then
            GyneopsWizTimer.Enabled = False
            MainForm.GyneopsWizFail()
        End If
    End Sub
    Private Sub GyneopsChangeFocus(sender As Object, e As KeyEventArgs)
        ' Key codes 48-57 are the top-row digits and 96-105 the keypad digits; a filled box is
        ' emptied first, so the new digit replaces the old one rather than being blocked by
        ' MaxLength 1.
        If Len(sender.Text) = 1 And (e.KeyCode >= 48 And e.KeyCode <= 57 Or e.KeyCode >= 96 And e.KeyCode <= 105) Then sender.Text = String.Empty
        If e.KeyCode = Keys.Left Then
            If sender.TabIndex <> 0 Then GyneopsWizBox(sender.TabIndex - 1).Focus()
        ElseIf e.KeyCode = Keys.Right Then
            If sender.TabIndex <> 3 Then GyneopsWizBox(sender.TabIndex + 1).Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            GyneopsAnswerCheck()
        End If
    End Sub
    Private Sub GyneopsChangeFocus(sender As Object, e As EventArgs)
        If Not IsNumeric(sender.Text) Then sender.Text = String.Empty
        ' A single digit moves focus right, and the last box passes focus to the check button.
        If Len(sender.Text) = 1 Then If sender.TabIndex <> 3 Then GyneopsWizBox(sender.TabIndex + 1).Focus() Else GyneopsWizButton.Focus()

    End Sub
    Private Sub GyneopsAnswerCheck()
        Dim InputValue As Short
        For ObjectCount = 0 To 3
            ' Appending to a Short builds the number digit by digit: boxes 5, 5, 0, 0 give 5, 55,
            ' 550, 5500.
            InputValue = InputValue & GyneopsWizBox(ObjectCount).Text
            ' One-character strings compare like digits, so each label shows a marker for higher,
            ' lower or equal.
            If GyneopsWizBox(ObjectCount).Text > Mid(GynRndSec, ObjectCount + 1, 1) Then
                GyneopsWizLabel(ObjectCount).Text = ChrW(8593)
            ElseIf GyneopsWizBox(ObjectCount).Text < Mid(GynRndSec, ObjectCount + 1, 1) Then
                GyneopsWizLabel(ObjectCount).Text = ChrW(8595)
            Else
                GyneopsWizLabel(ObjectCount).Text = ChrW(8721)
            End If
        Next
        ' The countdown stops before success is reported, so no later tick can also report
        ' failure.
        If InputValue = GynRndSec Then
            GyneopsWizTimer.Enabled = False
            MainForm.Gyneopssuccess()
        Else
            MsgBox("You have entered the wrong code!", Title:=String.Empty)
            GyneopsWizBox(0).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Clicking a box empties it, so the next digit typed fills it.
    ''' </summary>
    Private Sub GyneopsSelect(sender As Object, e As MouseEventArgs)
        sender.Text = String.Empty
    End Sub
End Module
Public NotInheritable Class Support
    Public Shared Function GetTitle() As String
        Return ("Writer " & ChrW(174) & " Jordan Example")
    End Function
    Public Shared Function GetSubtitle() As String
        Return ("Publisher " & ChrW(174) & " Casey Sample")
    End Function
    ''' <summary>
    ''' Returns a new three-element array, indices 0 to 2, with every element Nothing.
    ''' </summary>
    Public Shared Function CreateBuffer() As Object
        Return New Object(2) {}
    End Function
End Class
