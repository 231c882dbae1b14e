''' <summary>
''' Dialog that shows one radio button per entry of MemoryGame._imageNames, checks the first one and
''' fades itself in. On confirm it closes, writes the index of the checked button to
''' MemoryGame._selectedIndex and calls MemoryGame.CheckResult. The button array is sized from the
''' same name list the loader loops over, so each slot gets exactly one button.
''' </summary>
Public NotInheritable Class SelectForm

    '按钮数组大小定义
    Private rButtonArray(MemoryGame._imageNames.Length - 1) As RadioButton

    '窗体加载时执行
    Private Sub Form_Load() Handles MyBase.Load

        '加载按钮
        BtnAddButton()

        '设置第一个按钮为选中状态
        rButtonArray(0).Checked = True

        '一个动画...
        FormFadeIn()
    End Sub

    '对按钮的操作，加载按钮
    Private Sub BtnAddButton()
        ' Each button sits 30 px below the previous one, starting at y 50, so index 2 lands at y
        ' 110. The 30 px height leaves no gap between buttons.
        For i As UShort = 0 To MemoryGame._imageNames.Length - 1

            '迭代生成按钮
            rButtonArray(i) = New RadioButton() With {
                .Name = "rBtn" & i,
                .Size = New Size(60, 30),
                .Location = New Point(30, 50 + (30 * i)),
                .Text = MemoryGame._imageNames(i)
            }

            Me.Controls.Add(rButtonArray(i))
        Next
    End Sub

    '确定按钮的事件
    Private Sub ConfirmButton_Click() Handles ConfirmButton.Click

        '关闭窗体
        Me.Close()

        '循环列表找到选中的按钮
        For i = 0 To MemoryGame._imageNames.Length - 1
            ' Radio buttons on one form are mutually exclusive, so at most one pass stores an
            ' index and calls CheckResult. Me.Close does not end this method, so the loop still
            ' runs after the close request.
            If rButtonArray(i).Checked Then
                MemoryGame._selectedIndex = i '标记选中的索引
                MemoryGame.CheckResult() '检查结果
            End If
        Next
    End Sub

    '窗体淡入动画
    Private Sub FormFadeIn()
        ' An interval of 42 ms gives about 24 ticks per second.
        Dim fadeTimer As New Timer() With {
          .Interval = 42,
          .Enabled = True
        }

        '每42毫秒触发一次，逐步调整透明度
        AddHandler fadeTimer.Tick, AddressOf fadeTimer_Tick
    End Sub

    '根据帧数的累加调整透明度
    Private Sub fadeTimer_Tick(sender As Object, e As EventArgs)
        'Static初始值为0
        Static frames As Double = 0

        '完全不透明后停止计时器
        If frames > 1.0 Then
            ' Counting from 0 in steps of 0.25, frames reaches 1.25 on the fifth tick. The sixth
            ' tick resets it to 1.0 and stops the timer, which is the sender, called late-bound,
            ' before the last increment.
            frames = 1.0
            sender.Stop()
        End If

        '每次增加0.25
        frames += 0.25

        '实现淡入动画
        Me.Opacity = frames
    End Sub

End Class
