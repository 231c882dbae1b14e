''' <summary>
''' Each screen button clears MainForm first, so the new screen is not drawn over the old
''' controls.
''' </summary>
Public NotInheritable Class MenuForm

    Private Sub MenuForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' ResumeButton starts disabled in the designer, so this runs only once something enables it.
    ''' </summary>
    Private Sub ResumeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumeButton.Click
        MainForm.Controls.Clear()
        IntroScreen.ShowIntro(MainForm)
    End Sub

    Private Sub OptionsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsButton.Click
        MainForm.Controls.Clear()
        SplashOverlay.Show()
    End Sub

    Private Sub StartGameButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartGameButton.Click
        MainForm.Controls.Clear()
        MemoryGame.StartGame()
    End Sub

    Private Sub ContinueButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinueButton.Click
        MainForm.Controls.Clear()
        MemoryGame.StartGame()
        ' Unlike Start, this also runs SlidingPuzzle.Initialize after MemoryGame.StartGame on the
        ' same cleared form.
        SlidingPuzzle.Initialize()
    End Sub

    Private Sub ScoresButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScoresButton.Click
        MainForm.Controls.Clear()
        ScoreScreen.ShowScores()
    End Sub

    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        ' Unlike the other buttons, Back does not clear MainForm here.
        ScoreScreen.ReturnToMenu()
    End Sub
End Class
