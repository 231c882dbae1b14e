''' <summary>Jobs 8 and 9: the menu window and the score screen.</summary>
Public Class MenuTests

    ''' <summary>
    ''' Starting a round brings up the menu, so the menu can be waited for right after.
    ''' </summary>
    Private Function OpenMenu() As MenuForm
        NewRound()
        Return Ui.Dialog(Of MenuForm)()
    End Function

    <Fact>
    Public Sub MenuButtonsDriveTheMainWindow()
        Dim menu = OpenMenu()
        Ui.Run(Sub()
                   Assert.False(menu.ResumeButton.Enabled)
                   ' Options restores the welcome screen with exactly these three controls, in
                   ' this order.
                   menu.OptionsButton.PerformClick()
                   Assert.Equal({"Title", "Enter", "Start"}, Main.Controls.Cast(Of Control).Select(Function(c) c.Name))
                   menu.StartGameButton.PerformClick()
                   Assert.Equal(16, Main.Controls.OfType(Of Button).Count())
                   ' Continue adds the puzzle picture while the 16 card buttons stay.
                   menu.ContinueButton.PerformClick()
                   Assert.True(Main.Controls.ContainsKey("游戏图片"))
                   Assert.Equal(16, Main.Controls.OfType(Of Button).Count())
                   menu.ScoresButton.PerformClick()
                   Assert.True(Main.Controls.ContainsKey("Scores"))
                   ' Back clears the main window and shows the same welcome screen again.
                   menu.BackButton.PerformClick()
                   Assert.Equal({"Title", "Enter", "Start"}, Main.Controls.Cast(Of Control).Select(Function(c) c.Name))
               End Sub)
    End Sub

    <Fact>
    Public Sub ScoresShowThisRunsStepAndUncoveredCards()
        Dim menu = OpenMenu()
        Ui.Run(Sub()
                   ' Three uncovered cards show in the scores. Start then begins a new round,
                   ' which resets the count to 0 while the step stays 1.
                   For i = 0 To 2
                       ClickCard(i)
                   Next
                   menu.ScoresButton.PerformClick()
                   Assert.Equal("Step 1" & vbCrLf & "Cards uncovered 3", Main.Controls("Scores").Text)
                   menu.StartGameButton.PerformClick()
                   menu.ScoresButton.PerformClick()
                   Assert.Equal("Step 1" & vbCrLf & "Cards uncovered 0", Main.Controls("Scores").Text)
               End Sub)
    End Sub
End Class
