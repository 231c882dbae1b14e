''' <summary>
''' Builds the welcome overlay directly on MainForm.
''' </summary>
Module SplashOverlay
    '定义控件
    Dim cpTitle, cpEnter, cpExit As Label
    ''' <summary>
    ''' lTitle drives the title fade. lEnter is created and enabled alongside it, and both are
    ''' switched off when the game starts.
    ''' </summary>
    Dim lTitle, lEnter As Timer

    '显示欢迎信息
    Public Sub Show()

        '关闭介绍画面
        IntroScreen._introEnabled = False

        '设置背景色
        MainForm.BackColor = Color.AliceBlue

        '导入背景图片
        MainForm.BackgroundImage = New Bitmap("background.png")

        ' New Bitmap resolves background.png against the working directory, so a missing file
        ' throws before any label is built.
        ShowTitle()
    End Sub

    Private Sub ShowTitle()
        '初始化欢迎信息
        cpTitle = New Label() With {
            .Name = "Title",
            .Text = "欢乐的逗比时间",
            .Location = New Point(242, 100),
            .AutoSize = True,
            .BackColor = Color.FromArgb(170, 0, 0, 0),
            .Font = New Font("黑体", 70, FontStyle.Bold),
            .ForeColor = Color.Black
        }

        '初始化开始按钮
        cpEnter = New Label() With {
            .Name = "Enter",
            .TextAlign = ContentAlignment.MiddleCenter,
            .Text = "开始你的表演",
            .Location = New Point(350, 350),
            .Size = New Size(300, 80),
            .Font = New Font("黑体", 25),
            .BackColor = Color.FromArgb(180, 0, 0, 0),
            .ForeColor = Color.White
        }

        ' Whatever its Name value says, cpExit closes MainForm when clicked, through CpExit_Click.
        cpExit = New Label() With {
            .Name = "Start",
            .TextAlign = ContentAlignment.MiddleCenter,
            .Text = "发现新世界的🙀",
            .Location = New Point(350, 450),
            .Size = New Size(300, 80),
            .Font = New Font("黑体", 25),
            .BackColor = Color.FromArgb(180, 0, 0, 0),
            .ForeColor = Color.White
        }

        '初始化定时器
        lTitle = New Timer() With {
            .Enabled = True,
            .Interval = 100
        }

        lEnter = New Timer() With {
            .Enabled = True,
            .Interval = 100
        }

        ' The labels go straight onto MainForm, so the MainForm.Controls.Clear call in
        ' CpEnter_Click removes them all.
        MainForm.Controls.Add(cpTitle)
        MainForm.Controls.Add(cpEnter)
        MainForm.Controls.Add(cpExit)


        '控制样式
        AddHandler cpEnter.Click, AddressOf CpEnter_Click
        ' Both labels share one pair of hover handlers, which act on sender, so each label only
        ' changes its own background.
        AddHandler cpExit.Click, AddressOf CpExit_Click
        AddHandler cpEnter.MouseEnter, AddressOf OnMouseOver
        AddHandler cpExit.MouseEnter, AddressOf OnMouseOver
        AddHandler cpEnter.MouseLeave, AddressOf OnMouseLeave
        AddHandler cpExit.MouseLeave, AddressOf OnMouseLeave
        AddHandler lTitle.Tick, AddressOf lTitle_Tick


    End Sub

    ''' <summary>
    ''' Static keeps the value across calls, so if Show runs again, the title jumps to full
    ''' brightness on the first tick.
    ''' </summary>
    Private Sub lTitle_Tick()
        '主标题的淡入动画
        Static OpacityValue As Integer = 0
        ' The three colour channels rise together by 10 on each 100 ms tick, with alpha left at
        ' 255, turning the text from black toward white. On tick 26 the value 260 is clamped to
        ' 255 and the timer stops, about 2.6 s in.
        OpacityValue += 10
        If OpacityValue > 255 Then
            OpacityValue = 255
            lTitle.Enabled = False
        End If
        cpTitle.ForeColor = Color.FromArgb(OpacityValue, OpacityValue, OpacityValue)
    End Sub

    Private Sub lEnter_Tick()
        Static opacitys As Integer = 255
    End Sub

    Private Sub OnMouseOver(sender As Object, e As EventArgs)
        ' Hover makes the background opaque and leaving restores its alpha 180 (about 71 %). Both
        ' play the same sound file.
        sender.BackColor = Color.FromArgb(255, Color.Black)
        ' Given a string, Audio.Play treats it as a file path relative to the working directory
        ' and plays it in the background by default.
        My.Computer.Audio.Play("ButtonEffect")
    End Sub


    Private Sub OnMouseLeave(sender As Object, e As EventArgs)
        ' Restores the resting alpha of 180 that both labels were built with.
        sender.BackColor = Color.FromArgb(180, Color.Black)
        My.Computer.Audio.Play("ButtonEffect")
    End Sub

    Private Sub CpEnter_Click()

        ' Clearing the controls removes only the overlay labels. The timers are not controls, so
        ' they are disabled separately below.
        MainForm.Controls.Clear()
        lTitle.Enabled = False
        lEnter.Enabled = False

        '开始游戏
        MemoryGame.StartGame()
    End Sub

    Private Sub CpExit_Click()
        MainForm.Close()
    End Sub
End Module
