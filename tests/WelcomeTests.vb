''' <summary>Jobs 1 and 2: the start with its intro, and the welcome screen.</summary>
Public Class WelcomeTests

    <Fact>
    Public Sub IntroLeadsToTheWelcomeScreen()
        Ui.Start()
        ' This branch runs when the recorded start did not show the intro labels. Closing the main
        ' window ends the application, and Start then runs it again while recording the names
        ' shown.
        If Not Ui.Seen.Contains("itl") Then
            Dim window = Ui.Get(Function() Main)
            Ui.Post(Sub() Main.Close())
            ' Start returns at once while the old window lives, so the test waits up to 10 s for
            ' it to be disposed first.
            SpinWait.SpinUntil(Function() window.IsDisposed, 10000)
            Ui.Start()
        End If
        Assert.Contains("itl", Ui.Seen)
        Assert.Contains("tmNm", Ui.Seen)
        Ui.Run(Sub()
                   Assert.True(Main.Visible)
                   ' Once the intro is over, the flag is off. The welcome screen holds exactly
                   ' these three controls, on AliceBlue with a background image.
                   Assert.False(CBool(IntroScreen._introEnabled))
                   Assert.Equal({"Title", "Enter", "Start"}, Main.Controls.Cast(Of Control).Select(Function(c) c.Name))
                   Assert.Equal(Color.AliceBlue, Main.BackColor)
                   Assert.NotNull(Main.BackgroundImage)
               End Sub)
    End Sub

    <Fact>
    Public Sub HoveringALabelChangesItsColourAndPlaysTheSound()
        ShowWelcome()
        Ui.Run(Sub()
                   Dim enter = Main.Controls("Enter")
                   ' Hovering makes the label's background fully opaque. Leaving drops the alpha
                   ' to 180 and keeps the text white.
                   Ui.Raise(enter, "MouseEnter", EventArgs.Empty)
                   Assert.Equal(255, enter.BackColor.A)
                   Ui.Raise(enter, "MouseLeave", EventArgs.Empty)
                   Assert.Equal(180, enter.BackColor.A)
                   Assert.Equal(Color.White, enter.ForeColor)
               End Sub)
        ' The sound plays on a thread-pool thread; a missing file would end the run here.
        Thread.Sleep(500)
    End Sub

    <Fact>
    Public Sub EnterStartsTheMemoryGame()
        ShowWelcome()
        Ui.Run(Sub()
                   ' Clicking Enter replaces the welcome screen with the memory game at step 1.
                   Ui.Raise(Main.Controls("Enter"), "Click", EventArgs.Empty)
                   Assert.False(Main.Controls.ContainsKey("Title"))
                   Assert.Equal(16, Main.Controls.OfType(Of Button).Count())
                   Assert.Equal(1, MemoryGame._gameState)
               End Sub)
    End Sub

    <Fact>
    Public Sub StartClosesTheMainWindow()
        ShowWelcome()
        Dim window = Ui.Get(Function() Main)
        ' The click is posted because it closes the window that Run invokes through. The test then
        ' spins until that window is disposed.
        Ui.Post(Sub() Ui.Raise(Main.Controls("Start"), "Click", EventArgs.Empty))
        Assert.True(SpinWait.SpinUntil(Function() window.IsDisposed, 10000))
    End Sub
End Class
