''' <summary>
''' Sets up and runs one round of a cover-and-guess game on MainForm. StartGame picks one of the
''' five image names at random and loads its background bitmap. It then lays 16 coloured cover
''' buttons over 16 tiles cut from that bitmap, hands the tiles to SlidingPuzzle and adds a counter
''' label. Each click removes one cover, up to five, and the fifth opens ResultForm. CheckResult
''' compares _selectedIndex with _targetIndex: a mismatch goes to MainForm.otherPicture, and a match
''' removes the covers and starts SlidingPuzzle.
''' </summary>
Friend Module MemoryGame

    Public _highlightColor As Object = Color.Gold

    Public _cardButtons(15) As Button
    Public _cardPictures(15) As PictureBox
    Public _sourceImage As Bitmap

    Public _selectedIndex As UInt16
    Public _targetIndex As UInt16

    Public _gameState As Short = 0
    Public _hideCount As Short = 0
    Public _imageNames() As String = {"Katse.jpg", "Hund.jpg", "Pferd.jpg", "Affe.jpg", "K√§ngurus.jpg"}
    Public _cardColors() As Color = {Color.Chartreuse, Color.Gold, Color.Goldenrod, Color.AntiqueWhite, Color.Brown, Color.Chocolate, Color.Red, Color.Green, Color.Orange, Color.Lime, Color.SkyBlue, Color.Teal, Color.Tomato, Color.Transparent, Color.White, Color.Yellow, Color.YellowGreen}

    Public Sub StartGame()
        _gameState = 1
        _hideCount = 0

        Randomize(Now.Millisecond)

        ' Rnd returns values in [0, 1), so the index lies in 0 to 4; for example Rnd 0.93 gives
        ' 4.65, truncated to 4.
        _targetIndex = Int(Rnd() * _imageNames.Length)
        ' The relative path is resolved against the process working directory.
        _sourceImage = New Bitmap("../../Bibliothek_Pictures/" & _imageNames(_targetIndex) & "-Background.jpg")

        ArrayUtils.FillArray(SlidingPuzzle._cells, -1)

        ' Order matters here. The buttons join MainForm before the pictures, so they get lower
        ' control indexes, which WinForms draws in front; they therefore hide the tiles. CreatePic
        ' also fills the grid that Shuffle then rearranges.
        createButtons()
        CreatePic()
        SlidingPuzzle.Shuffle()
        createStatusLabel()
        MenuForm.Show()
    End Sub

    Private Sub createButtons()
        For i = 0 To 3
            For a = 0 To 3
                ' Slot i * 4 + a is row i, column a; for example i = 2, a = 1 gives index 9 at
                ' (200, 330).
                _cardButtons(i * 4 + a) = New Button()
                With _cardButtons(i * 4 + a)
                    .Name = "btn" & a + i * 4
                    .Width = 150
                    .Height = 150
                    .Location = New Point(50 + a * 150, 30 + i * 150)
                    .FlatStyle = FlatStyle.Flat
                    ' Alpha 230 makes each cover slightly translucent over a colour drawn from all
                    ' 17 entries.
                    .BackColor = Color.FromArgb(230, _cardColors(Int(Rnd() * _cardColors.Length)))
                End With
                _cardButtons(i * 4 + a).FlatAppearance.BorderSize = 0
                AddHandler _cardButtons(i * 4 + a).MouseClick, AddressOf uncoverCard
            Next
        Next

        MainForm.Controls.AddRange(_cardButtons)
    End Sub

    Private Sub CreatePic()
        Dim tmp As Bitmap
        For i = 0 To 15
            SlidingPuzzle._tilePositions(i) = i
            ' Tile i sits at column i Mod 4, row i \ 4; for example i = 6 goes to _cells(2, 1) and
            ' is cropped from (300, 150). The source bitmap must be at least 600 by 600 for Clone
            ' to succeed.
            SlidingPuzzle._cells(i Mod 4, i \ 4) = i

            tmp = _sourceImage.Clone(New RectangleF((i Mod 4) * 150, (i \ 4) * 150, 150, 150), _sourceImage.PixelFormat)

            For a = 0 To 149
                ' The inner loop runs once, giving a 1-pixel frame on all four edges; raising its
                ' upper bound thickens the frame inward.
                For b = 0 To 0
                    tmp.SetPixel(a, 0 + b, _highlightColor)
                    tmp.SetPixel(a, 149 - b, _highlightColor)
                    tmp.SetPixel(0 + b, a, _highlightColor)
                    tmp.SetPixel(149 - b, a, _highlightColor)
                Next
            Next

            _cardPictures(i) = New PictureBox()
            With _cardPictures(i)
                .Name = "pic" & i
                .Width = 150
                .Height = 150
                .Image = tmp
            End With
        Next

        MainForm.Controls.AddRange(_cardPictures)
    End Sub

    Public _statusLabel As Label

    Private Sub createStatusLabel()
        _statusLabel = New Label()
        With _statusLabel
            .Name = "correcttxt"
            .Location = New Point(670, 550)
            .Text = "You made " & 5 & " wrong movements"
            .AutoSize = True
            .BackColor = Color.Black
            .ForeColor = Color.White
            .Font = New Font("Lucida Handwriting", 20)
        End With

        MainForm.Controls.Add(_statusLabel)
    End Sub

    Private Sub uncoverCard(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If _hideCount < 5 Then
            MainForm.Controls.Remove(sender)

            _hideCount += 1
            ' VB evaluates "-" before "&", so after the second click the text reads "You made 3
            ' wrong movements".
            _statusLabel.Text = "You made " & 5 - _hideCount & " wrong movements"

            If _hideCount = 5 Then
                finishedPermission()
            End If
        End If
    End Sub

    Private Sub finishedPermission()
        ' The picture choice opens once the player confirms the step-1 message with its OK.
        If ResultForm.ShowDialog() = DialogResult.OK Then SelectForm.Show()
        ' ShowDialog blocks until ResultForm closes; disposing the default instance afterwards
        ' means the next access creates a fresh form.
        ResultForm.Dispose()
    End Sub

    Public Sub CheckResult()
        If _selectedIndex <> _targetIndex Then
            MainForm.otherPicture()
        Else
            removeButtons()
            SlidingPuzzle.Initialize()
        End If
    End Sub

    Private Sub removeButtons()
        ' All 16 slots are removed, including covers already clicked away.
        For i = 0 To 15
            MainForm.Controls.Remove(_cardButtons(i))
        Next
    End Sub
End Module
