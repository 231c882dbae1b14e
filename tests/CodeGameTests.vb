''' <summary>Job 7: the code game.</summary>
Public Class CodeGameTests

    ''' <summary>Checks the code in the boxes; a wrong code's message is confirmed. Hands back the hints.</summary>
    Private Function Check(boxes As TextBox(), code As String) As String
        ' Each box gets one character of code, so code must have at least four characters.
        ' Characters past the fourth are ignored.
        Ui.Run(Sub()
                   For i = 0 To 3
                       boxes(i).Text = code(i)
                   Next
               End Sub)
        ' The click is posted rather than run because it opens a modal message box or the result
        ' dialog. That would block Invoke until the dialog closed.
        Ui.Post(Sub() DirectCast(Main.Controls("GyneopsWizButton"), Button).PerformClick())
        ' A wrong code shows a message box, matched by its type name. The right code shows a
        ' ResultForm. Whichever appears first ends the wait.
        Ui.Until(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso (f.GetType().Name = "MessageBoxForm" OrElse TypeOf f Is ResultForm)))
        ' The four label texts are joined in order. Callers index the result per digit, so each
        ' label is expected to hold one character.
        Return Ui.Get(Function() String.Concat(Enumerable.Range(0, 4).Select(Function(i) Main.Controls("GyneopsWizLabel" & i).Text)))
    End Function

    <Fact>
    Public Sub HintsLeadToTheRightCode()
        Dim boxes = StartCodeGame()
        Dim low = {0, 0, 0, 0}
        Dim high = {9, 9, 9, 9}
        Dim wrongCodes = 0
        Do
            ' Each digit is guessed as the midpoint of its range with integer division. From 0..9
            ' the first guess is 4444, since (0 + 9) \ 2 = 4.
            Dim guess = String.Concat(Enumerable.Range(0, 4).Select(Function(i) (low(i) + high(i)) \ 2))
            Dim hints = Check(boxes, guess)
            ' Four ChrW(8721) hints mean every digit matched. The result dialog is then open
            ' instead of a message box.
            If hints = New String(ChrW(8721), 4) Then Exit Do
            For i = 0 To 3
                ' A ChrW(8593) hint moves that digit's upper bound below the guess, and a
                ' ChrW(8595) hint moves its lower bound above it. For example, a first guess of 4
                ' with ChrW(8593) narrows 0..9 to 0..3.
                If hints(i) = ChrW(8593) Then high(i) = Val(guess(i)) - 1
                If hints(i) = ChrW(8595) Then low(i) = Val(guess(i)) + 1
            Next
            ' The message box has to be closed here. Otherwise the next Check would find it still
            ' visible and return before the new code is judged.
            ConfirmMessageBox()
            wrongCodes += 1
        Loop
        ' All digits narrow in parallel, so the slowest digit sets the count. A 9 takes guesses 4,
        ' 7, 8, then 9, which is three wrong codes.
        Assert.InRange(wrongCodes, 0, 4)
        Dim message = Ui.Dialog(Of ResultForm)()
        Ui.Run(Sub()
                   Assert.Equal(4, MemoryGame._gameState)
                   Assert.Equal("", message.MessageLabel.Text)
                   message.OkButton.PerformClick()
               End Sub)
        ' Confirming the result leads back to the welcome screen, recognised by its Enter label.
        Ui.Until(Function() Main.Controls.ContainsKey("Enter"))
    End Sub

    <Fact>
    Public Sub KeysMoveFocusAndAnEmptyBoxIsAWrongCode()
        Dim boxes = StartCodeGame()
        Ui.Run(Sub()
                   ' The box rejects a non-digit, so its text stays empty.
                   boxes(0).Text = "x"
                   Assert.Equal("", boxes(0).Text)
                   boxes(1).Focus()
                   ' Raise calls OnKeyDown directly. Right moves focus one box on, and Left moves
                   ' it one box back.
                   Ui.Raise(boxes(1), "KeyDown", New KeyEventArgs(Keys.Right))
                   Assert.Same(boxes(2), Main.ActiveControl)
                   Ui.Raise(boxes(2), "KeyDown", New KeyEventArgs(Keys.Left))
                   Assert.Same(boxes(1), Main.ActiveControl)
                   ' Typing a digit passes focus to the next box, and the last box passes it to
                   ' the check button.
                   boxes(1).Text = "7"
                   Assert.Same(boxes(2), Main.ActiveControl)
                   boxes(3).Text = "7"
                   Assert.Same(Main.Controls("GyneopsWizButton"), Main.ActiveControl)
               End Sub)
        ' Enter in any box submits the code. It is posted because a message box follows. Boxes 0
        ' and 2 are still empty.
        Ui.Post(Sub() Ui.Raise(boxes(1), "KeyDown", New KeyEventArgs(Keys.Enter)))
        ConfirmMessageBox()
        ' The empty box 2 gets ChrW(8595), the same hint that raises the lower bound in the search
        ' test.
        Ui.Run(Sub() Assert.Equal(ChrW(8595), Main.Controls("GyneopsWizLabel2").Text))
        ' Running the countdown out returns to the welcome screen, so later tests find no code
        ' game running.
        EndCodeGame()
    End Sub

    <Fact>
    Public Sub CountdownEndsOnTheWelcomeScreenAndStartsAgainAt30()
        StartCodeGame()
        Ui.Run(Sub()
                   ' Thirty ticks take the countdown to zero, which ends the game on the welcome
                   ' screen.
                   For i = 1 To 30
                       PinGame.OnCountdownTick()
                   Next
                   Assert.True(Main.Controls.ContainsKey("Enter"))
               End Sub)
        ' A second start resets the count, so one tick shows 29 rather than continuing from
        ' before.
        StartCodeGame()
        Ui.Run(Sub()
                   PinGame.OnCountdownTick()
                   Assert.Equal("29", Main.Controls("TimerLabel").Text)
               End Sub)
        EndCodeGame()
    End Sub

    <Fact>
    Public Sub RestartingOrLeavingThroughTheMenuStopsTheCountdown()
        NewRound()
        ' Starting a memory round brings up the menu window, which stays open while the main
        ' window changes.
        Dim menu = Ui.Dialog(Of MenuForm)()
        StartCodeGame()
        ' The countdown timer is a private shared field of PinGame. Reflection reads it so the
        ' first start's timer can be checked after the restart.
        Dim countdown As Windows.Forms.Timer = Ui.Get(Function() GetType(PinGame).GetField("GyneopsWizTimer", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        StartCodeGame()
        Ui.Run(Sub()
                   ' Restarting the code game leaves the first start's timer stopped.
                   Assert.False(countdown.Enabled)
                   ' After the menu's Start switches to the memory game, thirty hand-called ticks
                   ' must not end it, so all 16 card buttons remain.
                   menu.StartGameButton.PerformClick()
                   For i = 1 To 30
                       PinGame.OnCountdownTick()
                   Next
                   Assert.Equal(16, Main.Controls.OfType(Of Button).Count())
               End Sub)
    End Sub
End Class
