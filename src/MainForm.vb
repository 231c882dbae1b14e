''' <summary>
''' The main window. The intro, the welcome screen, the games and the scores are all drawn on it.
''' </summary>
Public NotInheritable Class MainForm

    '窗体加载时播放介绍画面
    Private Sub MainForm_Load() Handles MyBase.Load
        IntroScreen.ShowIntro(Me)
    End Sub

    '选错图片：清空窗体，用新的随机图片重新开始
    Public Sub otherPicture()
        Controls.Clear()
        MemoryGame.StartGame()
    End Sub

    '密码游戏超时：回到欢迎画面
    Public Sub GyneopsWizFail()
        ScoreScreen.ReturnToMenu()
    End Sub

    '密码正确：显示第4步的信息，然后回到欢迎画面
    Public Sub Gyneopssuccess()
        ResultForm.ShowDialog()
        ResultForm.Dispose()
        ScoreScreen.ReturnToMenu()
    End Sub

End Class
