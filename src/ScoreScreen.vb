''' <summary>
''' Shows this run's scores on MainForm: the step reached and the cards uncovered in the memory
''' game. Nothing is stored.
''' </summary>
Module ScoreScreen

    Public Sub ShowScores()
        MainForm.Controls.Add(New Label With {
            .Name = "Scores",
            .Text = "Step " & MemoryGame._gameState & vbCrLf & "Cards uncovered " & MemoryGame._hideCount,
            .Location = New Point(350, 250),
            .AutoSize = True,
            .Font = New Font("Lucida Handwriting", 20)
        })
    End Sub

    '清空窗体，回到欢迎画面
    Public Sub ReturnToMenu()
        MainForm.Controls.Clear()
        SplashOverlay.Show()
    End Sub
End Module
