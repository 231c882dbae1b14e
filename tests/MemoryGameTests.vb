''' <summary>Jobs 3 and 4: a memory round and the picture choice that follows it.</summary>
Public Class MemoryGameTests

    <Fact>
    Public Sub RoundUncoversFiveCardsThenShowsStep1AndTheChoice()
        NewRound()
        Ui.Run(Sub()
                   Dim tiles = Main.Controls.OfType(Of PictureBox).ToArray()
                   Assert.Equal(16, tiles.Length)
                   Assert.Equal(16, tiles.Select(Function(t) t.Location).Distinct().Count())
                   ' Colours are compared through ToArgb because Color equality also compares
                   ' names. A pixel read from a bitmap never equals the named Color.Gold.
                   Assert.Equal(Color.Gold.ToArgb(), DirectCast(tiles(0).Image, Bitmap).GetPixel(0, 0).ToArgb())
                   ' A new round starts the counter at 5, and each uncovered card lowers it by
                   ' one. Four clicks leave it at 1, with 12 of the 16 buttons remaining.
                   Assert.Equal("You made 5 wrong movements", MemoryGame._statusLabel.Text)
                   For i = 0 To 3
                       ClickCard(i)
                   Next
                   Assert.Equal(12, Main.Controls.OfType(Of Button).Count())
                   Assert.Equal("You made 1 wrong movements", MemoryGame._statusLabel.Text)
               End Sub)
        ' The fifth card opens the modal step-1 message, so the click is posted.
        Ui.Post(Sub() ClickCard(4))
        Dim message = Ui.Dialog(Of ResultForm)()
        Ui.Run(Sub()
                   Assert.StartsWith("Your responses to step 1", message.MessageLabel.Text)
                   ' These three checks keep the message inside the dialog. The label fits the
                   ' width and ends above OK, and its word-wrapped text is no taller than the
                   ' label.
                   Assert.InRange(message.MessageLabel.Right, 0, message.ClientSize.Width)
                   Assert.InRange(message.MessageLabel.Bottom, 0, message.OkButton.Top)
                   Assert.InRange(TextRenderer.MeasureText(message.MessageLabel.Text, message.MessageLabel.Font, New Size(message.MessageLabel.Width, 0), TextFormatFlags.WordBreak).Height, 0, message.MessageLabel.Height)
                   ' While the message is open, a sixth click leaves card 5 on the board. The menu
                   ' window stays visible.
                   ClickCard(5)
                   Assert.Contains(MemoryGame._cardButtons(5), Main.Controls.Cast(Of Control))
                   Assert.True(Application.OpenForms.OfType(Of MenuForm).Any(Function(f) f.Visible))
                   message.OkButton.PerformClick()
               End Sub)
        ' Confirming the message opens the picture choice, which is closed so it does not stay
        ' open into later tests.
        Dim choice = Ui.Dialog(Of SelectForm)()
        Ui.Run(Sub() choice.Close())
    End Sub

    <Fact>
    Public Sub WrongChoiceStartsANewRoundThatCanBePlayed()
        Dim choice = PlayRound()
        ' The choice form fades in from transparent, so the test waits until it is fully opaque.
        Ui.Until(Function() choice.Opacity >= 1)
        Ui.Run(Sub()
                   Dim buttons = choice.Controls.OfType(Of RadioButton).ToArray()
                   ' There is one radio button per image name, in the same order, and the first
                   ' one starts checked.
                   Assert.Equal(MemoryGame._imageNames, buttons.Select(Function(b) b.Text))
                   Assert.True(buttons(0).Checked)
                   ' The next index modulo 5 is never the target. A target of 4 picks button 0.
                   buttons((MemoryGame._targetIndex + 1) Mod 5).Checked = True
                   choice.ConfirmButton.PerformClick()
                   ' A wrong choice deals a fresh round with all 16 buttons and an uncover count
                   ' of 0. One click then removes one button.
                   Assert.Equal(16, Main.Controls.OfType(Of Button).Count())
                   Assert.Equal(0, MemoryGame._hideCount)
                   ClickCard(7)
                   Assert.Equal(15, Main.Controls.OfType(Of Button).Count())
               End Sub)
    End Sub

    <Fact>
    Public Sub RightChoiceStartsThePuzzle()
        Dim choice = PlayRound()
        Ui.Run(Sub()
                   choice.Controls.OfType(Of RadioButton)()(MemoryGame._targetIndex).Checked = True
                   choice.ConfirmButton.PerformClick()
                   ' The right picture moves the game to step 2. The card buttons are gone,
                   ' picture 15 is disposed, and the puzzle picture sits at (700, 50) with a dim
                   ' grey corner.
                   Assert.Equal(2, MemoryGame._gameState)
                   Assert.Empty(Main.Controls.OfType(Of Button))
                   Assert.True(MemoryGame._cardPictures(15).IsDisposed)
                   Assert.Equal("非常简单，上下左右拖动！", MemoryGame._statusLabel.Text)
                   Dim picture = DirectCast(Main.Controls("游戏图片"), PictureBox)
                   Assert.Equal(New Point(700, 50), picture.Location)
                   Assert.Equal(Color.DimGray.ToArgb(), DirectCast(picture.Image, Bitmap).GetPixel(0, 0).ToArgb())
               End Sub)
    End Sub
End Class
