''' <summary>
''' Runs a 4×4 sliding-tile stage: it paints a framed preview image, lays a 600×600 backdrop behind
''' the grid and lets the player drag the sixteen MemoryGame card pictures. Two shared arrays
''' describe the board and must stay inverses of each other: _cells maps a (column, row) slot to a
''' tile index, with 15 marking the blank, and _tilePositions maps a tile index to its slot number
''' row*4+column. Mouse-down records the drag origin, mouse-move slides a tile at most one 150-pixel
''' slot toward an adjacent blank, and mouse-up commits the move through MoveTile, snaps the tile
''' into its slot and checks for a solved board, which starts the next stage.
''' </summary>
Module SlidingPuzzle
    ''' <summary>
    ''' Drag state shared by the three mouse handlers: mousex1/mousey1 hold the screen cursor at
    ''' press, mousex2/mousey2 the latest cursor during a move, and p1/p2 the tile's location at
    ''' press.
    ''' </summary>
    Private mouseisdown As Boolean
    Private mousex1 As Integer
    Private mousey1 As Integer
    Private mousex2 As Integer
    Private mousey2 As Integer
    Private p1 As Integer
    Private p2 As Integer

    ''' <summary>
    ''' These are typed as Object, so expressions such as frameWidth - 1 and the SetPixel colour
    ''' argument are bound at run time.
    ''' </summary>
    Private frameColor As Object = Color.DimGray
    Private frameWidth As Object = 4
    ''' <summary>
    ''' The preview image sits at (700, 50), to the right of the grid, and is 200×200.
    ''' </summary>
    Private 区域标记 As Object = 700
    Private 行标记 As Object = 50
    Private 宽度 As Object = 200
    Private 高度 As Object = 200
    Private backdrop As Label
    Private 背景颜色 As Color = Color.Khaki


    ''' <summary>
    ''' Example: tile 6 in slot 9 gives _tilePositions(6) = 9 and _cells(1, 2) = 6.
    ''' </summary>
    Public _cells(3, 3) As Short
    Public _tilePositions(15) As Integer
    Private 距离 As UInt16


    Public Sub Initialize()
        MemoryGame._gameState = 2
        ' Tile 15 stands for the blank, so its picture is disposed.
        MemoryGame._cardPictures(15).Dispose()
        MemoryGame._statusLabel.Text = "非常简单，上下左右拖动！"

        CreateBackdrop()
        CreatePuzzleImage()
        WireTileEvents()
    End Sub

    Public Sub CreatePuzzleImage()

        ' The file name is built from StringDecryptor's string, then the image name at
        ' MemoryGame._targetIndex, then .jpg.
        Dim bm As New Bitmap(StringDecryptor.GetString(1002499363) & MemoryGame._imageNames(MemoryGame._targetIndex) & ".jpg")

        ' Paints a frameWidth-pixel frame along each edge. The image must be at least 200×200 or
        ' SetPixel throws.
        For i As Integer = 0 To 199
            For j As Object = 0 To frameWidth - 1
                bm.SetPixel(0 + j, i, frameColor)
                bm.SetPixel(199 - j, i, frameColor)
                bm.SetPixel(i, 0 + j, frameColor)
                bm.SetPixel(i, 199 - j, frameColor)
            Next
        Next

        Dim pic As New PictureBox

        pic.Name = "游戏图片"
        pic.Image = bm
        pic.Size = New Size(宽度, 高度)
        pic.Location = New Point(区域标记, 行标记)

        MainForm.Controls.Add(pic)
    End Sub

    Public Sub CreateBackdrop()

        ' At (50, 30) and 600×600, the label covers exactly the four-by-four 150-pixel slots that
        ' tiles snap to.
        backdrop = New Label With {
            .Name = "标记",
            .Location = New Point(50, 30),
            .Size = New Size(600, 600),
            .BackColor = 背景颜色
            }

        MainForm.Controls.Add(backdrop)


    End Sub

    Public Sub WireTileEvents()

        For i As UInt16 = 0 To 15
            AddHandler MemoryGame._cardPictures(i).MouseDown, AddressOf OnTileMouseDown

            AddHandler MemoryGame._cardPictures(i).MouseMove, AddressOf OnTileMouseMove

            AddHandler MemoryGame._cardPictures(i).MouseUp, AddressOf OnTileMouseUp

        Next

    End Sub

    Public Sub OnTileMouseDown(e As Object, s As EventArgs)
        Dim mouse As NativeMethods.CursorPosition

        ' The drag is measured in screen coordinates, so it is not affected when the tile moves
        ' under the pointer.
        NativeMethods.GetCursorPos(mouse)

        mousex1 = mouse.X
        mousey1 = mouse.Y
        p1 = e.Location.X ' 原来部件物件x的坐标
        p2 = e.Location.Y ' 原来部件物件y的坐标

        mouseisdown = True


    End Sub

    Public Sub OnTileMouseMove(e As Object, s As EventArgs)
        If mouseisdown = True Then
            Dim mouse As NativeMethods.CursorPosition

            NativeMethods.GetCursorPos(mouse)

            mousex2 = mouse.X
            mousey2 = mouse.Y


            Dim x As Integer = e.Location.X
            Dim y As Integer = e.Location.Y
            ' The tile index is read from the control's Name, from the fourth character on,
            ' converted to Integer.
            Dim num As Integer = Mid(e.Name, 4)

            '仅靠四块临近部件的空白，以及部件的Index，不可移动的部件
            Dim sum As Integer = _tilePositions(num)
            ' Each of the four checks needs a neighbouring slot in that direction (sum >= 4 means
            ' not the top row), the blank in that slot, and the cursor moving that way. The offset
            ' from p1/p2 is clamped to one slot, so dragging 200 px up sets the top to p2 - 150.
            If sum >= 4 Then
                If _cells(sum Mod 4, sum \ 4 - 1) = 15 And mousey2 < mousey1 Then
                    If p2 - y <= 150 Then
                        e.Location = New Point(p1, p2 + Math.Max(mousey2 - mousey1, -150))
                    End If

                End If
            End If


            ' This branch applies when the tile is not in the rightmost column; the blank must be
            ' at column + 1 in the same row.
            If sum Mod 4 <> 3 Then
                If _cells((sum Mod 4) + 1, sum \ 4) = 15 And mousex2 > mousex1 Then
                    If x - p1 <= 150 Then
                        e.Location = New Point(p1 + Math.Min(mousex2 - mousex1, 150), p2)
                    End If

                End If
            End If


            ' A tile below slot 12 is not on the bottom row, so it can move down.
            If sum < 12 Then
                If _cells(sum Mod 4, sum \ 4 + 1) = 15 And mousey2 > mousey1 Then
                    If y - p2 <= 150 Then
                        e.Location = New Point(p1, p2 + Math.Min(mousey2 - mousey1, 150))
                    End If

                End If
            End If

            ' This branch applies when the tile is not in the leftmost column.
            If sum Mod 4 <> 0 Then
                If _cells((sum Mod 4) - 1, sum \ 4) = 15 And mousex2 < mousex1 Then
                    If p1 - x <= 150 Then
                        e.Location = New Point(p1 + Math.Max(mousex2 - mousex1, -150), p2)
                    End If
                End If
            End If

        End If
    End Sub


    Public Sub OnTileMouseUp(e As Object, s As EventArgs)
        Dim 方向 As Short = -1
        Dim num As Integer = Mid(e.Name, 4)
        Dim sum As Integer = _tilePositions(num)
        Dim x As Integer = e.Location.X
        Dim y As Integer = e.Location.Y

        ' A move is committed after half a slot (75 px) of displacement. Checks run in the order
        ' up, right, down, left. Mouse-move only shifts a tile toward the blank, so a displacement
        ' past 75 means the blank lies that way. Below the threshold 方向 stays -1, MoveTile changes
        ' nothing and the tile snaps back.
        If p2 - y > 75 Then
            方向 = 0

        ElseIf x - p1 > 75 Then
            方向 = 1

        ElseIf y - p2 > 75 Then
            方向 = 2

        ElseIf p1 - x > 75 Then
            方向 = 3

        End If


        MoveTile(方向, num, sum)

        ' A solved board needs the blank in slot 15, so the full scan in CheckSolved runs only
        ' then.
        If _tilePositions(15) = 15 Then
            CheckSolved()
        End If
        sum = _tilePositions(num)
        ' Example: slot 6 is column 2, row 1, which gives (350, 180).
        Dim px As Integer = 50 + (sum Mod 4) * 150
        Dim py As Integer = 30 + (sum \ 4) * 150
        e.Location = New Point(px, py)

        mouseisdown = False

    End Sub

    ''' <summary>
    ''' Assumes the blank is next to 组件当前位置 in direction 方向. It updates both the tile-to-slot map
    ''' and the grid.
    ''' </summary>
    Public Sub MoveTile(方向 As Object, 当前序号 As Object, 组件当前位置 As Object)
        '对零件交换位置
        If 方向 = 0 Then
            ' Directions are 0 up, 1 right, 2 down, 3 left. The tile and the blank exchange slot
            ' numbers, then the grid swaps the cell at 组件当前位置 with its neighbour in that
            ' direction, which keeps both arrays inverse.
            ArrayUtils.SwapObjects(_tilePositions(当前序号), _tilePositions(15))

            ArrayUtils.SwapObjects(_cells(组件当前位置 Mod 4, 组件当前位置 \ 4), _cells(组件当前位置 Mod 4, 组件当前位置 \ 4 - 1))

        ElseIf 方向 = 1 Then
            ArrayUtils.SwapObjects(_tilePositions(当前序号), _tilePositions(15))
            ArrayUtils.SwapObjects(_cells(组件当前位置 Mod 4, 组件当前位置 \ 4), _cells(组件当前位置 Mod 4 + 1, 组件当前位置 \ 4))
        ElseIf 方向 = 2 Then
            ArrayUtils.SwapObjects(_tilePositions(当前序号), _tilePositions(15))
            ArrayUtils.SwapObjects(_cells(组件当前位置 Mod 4, 组件当前位置 \ 4), _cells(组件当前位置 Mod 4, 组件当前位置 \ 4 + 1))
        ElseIf 方向 = 3 Then
            ArrayUtils.SwapObjects(_tilePositions(当前序号), _tilePositions(15))
            ArrayUtils.SwapObjects(_cells(组件当前位置 Mod 4, 组件当前位置 \ 4), _cells(组件当前位置 Mod 4 - 1, 组件当前位置 \ 4))
        End If

    End Sub

    Public Sub Shuffle()
        Dim 当前序号 As Integer
        Dim 方向 As Short
        Dim 组件当前位置 As Integer
        Dim 上一数 As Integer = 1
        Randomize()
        ' The blank takes a random walk of at least 1000 attempts, then keeps going until it is
        ' back in slot 15. Only legal swaps are made, so a solvable board stays solvable.
        Do Until 上一数 > 1000 And _tilePositions(15) = 15

            方向 = CShort(Rnd() * 4)

            组件当前位置 = _tilePositions(15)

            ' Here the direction is taken from the blank's slot: 当前序号 becomes the tile in the
            ' neighbouring slot, and MoveTile, given the blank's slot, swaps the two. CShort
            ' rounds, so Rnd() * 4 gives 0 to 4. A 4, or a move off the edge (方向 = -1), changes
            ' nothing but still counts toward the 1000.
            If 方向 = 0 Then
                If 组件当前位置 >= 4 Then
                    当前序号 = _cells((组件当前位置 - 4) Mod 4, (组件当前位置 - 4) \ 4)
                Else
                    方向 = -1
                End If
            ElseIf 方向 = 1 Then
                If Not (组件当前位置 Mod 4 = 3) Then
                    当前序号 = _cells((组件当前位置 + 1) Mod 4, (组件当前位置 + 1) \ 4)
                Else
                    方向 = -1
                End If
            ElseIf 方向 = 2 Then
                If 组件当前位置 <= 11 Then
                    当前序号 = _cells((组件当前位置 + 4) Mod 4, (组件当前位置 + 4) \ 4)
                Else
                    方向 = -1

                End If
            ElseIf 方向 = 3 Then
                If Not (组件当前位置 Mod 4 = 0) Then
                    当前序号 = _cells((组件当前位置 - 1) Mod 4, (组件当前位置 - 1) \ 4)
                Else
                    方向 = -1

                End If
            End If

            MoveTile(方向, 当前序号, 组件当前位置)
            上一数 += 1

        Loop


        For 上一数 = 0 To 15
            组件当前位置 = _tilePositions(上一数)
            ' Every picture is placed at its slot with the same formula as the mouse-up snap.
            MemoryGame._cardPictures(上一数).Location = New Point(50 + (组件当前位置 Mod 4) * 150, 30 + (组件当前位置 \ 4) * 150)
        Next

    End Sub

    Public Sub CheckSolved()
        For i As Integer = 0 To 15
            ' The check ends silently at the first tile that is not in its home slot.
            If _tilePositions(i) <> i Then Exit Sub
        Next
        MsgBox("Bravo! 你通过这个游戏。", MsgBoxStyle.OkOnly, String.Empty)
        ' All controls are removed from MainForm, including the tiles and the preview, before the
        ' next stage.
        MainForm.Controls.Clear()
        进入第3步()
    End Sub

    '进入第3步：显示其信息，然后开始密码游戏
    Private Sub 进入第3步()
        ' The result dialog is modal, so PinGame starts only after it closes.
        MemoryGame._gameState = 3
        ResultForm.ShowDialog()
        ResultForm.Dispose()
        PinGame.StartGame()
    End Sub

End Module
