''' <summary>Jobs 5 and 6: the sliding puzzle, and the step messages around it.</summary>
Public Class PuzzleTests

    <Fact>
    Public Sub TileBesideTheBlankDragsIntoItAndSnaps()
        StartPuzzle()
        Ui.Run(Sub()
                   ' A new puzzle keeps piece 15, the blank, in slot 15, so the tile in slot 14
                   ' stands beside it.
                   Assert.Equal(15, SlidingPuzzle._tilePositions(15))
                   Dim tile = TileAt(14)
                   Dim number = Array.IndexOf(MemoryGame._cardPictures, tile)
                   ' A 150 px drag right, one slot's width, moves the piece from slot 14 into the
                   ' blank. The blank takes slot 14, and the grid, indexed (slot Mod 4, slot \ 4),
                   ' swaps at (3, 3) and (2, 3).
                   Drag(tile, 150, 0)
                   Assert.Equal(15, SlidingPuzzle._tilePositions(number))
                   Assert.Equal(14, SlidingPuzzle._tilePositions(15))
                   Assert.Equal(number, CInt(SlidingPuzzle._cells(3, 3)))
                   Assert.Equal(15, SlidingPuzzle._cells(2, 3))
                   ' Slots are 150 px apart from (50, 30). Slot 15, at column 3 and row 3, lies at
                   ' (50 + 450, 30 + 450).
                   Assert.Equal(New Point(500, 480), tile.Location)
               End Sub)
    End Sub

    <Fact>
    Public Sub OtherDragsLeaveTheTileInItsSlot()
        StartPuzzle()
        Ui.Run(Sub()
                   Dim before = SlidingPuzzle._tilePositions.ToArray()
                   ' Slot 0 is far from the blank, so a drag toward nothing leaves it where it is.
                   Dim away = TileAt(0)
                   Drag(away, 150, 0)
                   Dim wrongWay = TileAt(14)
                   ' Slot 14 dragged away from the blank does not move.
                   Drag(wrongWay, -150, 0)
                   Dim halfway = TileAt(11)
                   ' Slot 11 sits above the blank, but a 60 px drag toward it is short of a full
                   ' slot.
                   Drag(halfway, 0, 60)
                   Assert.Equal(before, SlidingPuzzle._tilePositions)
                   ' Each tile snaps back to its own slot's place: slot 0 at (50, 30), slot 14 at
                   ' (350, 480) and slot 11 at (500, 330).
                   Assert.Equal(New Point(50, 30), away.Location)
                   Assert.Equal(New Point(350, 480), wrongWay.Location)
                   Assert.Equal(New Point(500, 330), halfway.Location)
               End Sub)
    End Sub

    <Fact>
    Public Sub SolvedGridSaysBravoThenLeadsToTheCodeGame()
        StartPuzzle()
        Dim last As PictureBox = Nothing
        Ui.Run(Sub()
                   ' Every tile in its own slot but 14, which stands in the blank's slot 15.
                   For i = 0 To 15
                       SlidingPuzzle._tilePositions(i) = i
                       SlidingPuzzle._cells(i Mod 4, i \ 4) = i
                   Next
                   SlidingPuzzle._tilePositions(14) = 15
                   SlidingPuzzle._tilePositions(15) = 14
                   SlidingPuzzle._cells(3, 3) = 14
                   SlidingPuzzle._cells(2, 3) = 15
                   last = MemoryGame._cardPictures(14)
                   last.Location = New Point(500, 480)
               End Sub)
        ' Dragging piece 14 left into slot 14 solves the grid. It is posted because a message box
        ' and then the result dialog follow.
        Ui.Post(Sub() Drag(last, -150, 0))
        ConfirmMessageBox()
        Dim message = Ui.Dialog(Of ResultForm)()
        Ui.Run(Sub()
                   ' Solving moves the game to step 3 and removes the puzzle picture. Confirming
                   ' the dialog then starts the code game.
                   Assert.Equal(3, MemoryGame._gameState)
                   Assert.False(Main.Controls.ContainsKey("游戏图片"))
                   message.OkButton.PerformClick()
               End Sub)
        Ui.Until(Function() Main.Controls.ContainsKey("GyneopsWizBox0"))
        EndCodeGame()
    End Sub

    <Fact>
    Public Sub EachStepShowsItsOwnMessage()
        Dim choice = PlayRound()
        Ui.Run(Sub() choice.Close())
        Ui.Post(Sub()
                    ' Sorting the positions puts every piece in its own slot, so CheckSolved finds
                    ' the grid solved without any drag.
                    Array.Sort(SlidingPuzzle._tilePositions)
                    SlidingPuzzle.CheckSolved()
                End Sub)
        ConfirmMessageBox()
        Dim message = Ui.Dialog(Of ResultForm)()
        Ui.Run(Sub()
                   Assert.Equal("Step 4 OK, step 5 is same as step 4.", message.MessageLabel.Text)
                   message.OkButton.PerformClick()
                   ' OK hides the result dialog.
                   Assert.False(message.Visible)
               End Sub)
        EndCodeGame()
    End Sub
End Class
