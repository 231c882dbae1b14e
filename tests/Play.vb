''' <summary>
''' Steps a player takes, done through the program's own controls and handlers.
''' </summary>
Friend Module Play
    Public ReadOnly Property Main As MainForm
        Get
            Return My.Forms.MainForm
        End Get
    End Property

    ''' <summary>Brings the welcome screen back as the menu's Back does.</summary>
    Public Sub ShowWelcome()
        Ui.Start()
        Ui.Run(AddressOf ScoreScreen.ReturnToMenu)
    End Sub

    Public Sub ClickCard(index As Integer)
        Ui.Raise(MemoryGame._cardButtons(index), "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>Starts a memory round on a cleared main window, as the menu's Start does.</summary>
    Public Sub NewRound()
        Ui.Start()
        Ui.Run(Sub()
                   Main.Controls.Clear()
                   MemoryGame.StartGame()
               End Sub)
    End Sub

    ''' <summary>Starts a round, uncovers five cards and confirms the step-1 message; hands back the picture choice.</summary>
    Public Function PlayRound() As SelectForm
        NewRound()
        Ui.Run(Sub()
                   For i = 0 To 3
                       ClickCard(i)
                   Next
               End Sub)
        Ui.Post(Sub() ClickCard(4))
        Dim message = Ui.Dialog(Of ResultForm)()
        Ui.Run(Sub()
                   Assert.StartsWith("Your responses to step 1", message.MessageLabel.Text)
                   message.OkButton.PerformClick()
               End Sub)
        Return Ui.Dialog(Of SelectForm)()
    End Function

    ''' <summary>Starts the puzzle as the menu's Continue does.</summary>
    Public Sub StartPuzzle()
        NewRound()
        Ui.Run(Sub() SlidingPuzzle.Initialize())
    End Sub

    ''' <summary>Drags a tile by (dx, dy) with the cursor, as the mouse handlers read it.</summary>
    Public Sub Drag(tile As PictureBox, dx As Integer, dy As Integer)
        Dim start = tile.PointToScreen(New Point(75, 75))
        Cursor.Position = start
        Ui.Raise(tile, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 75, 75, 0))
        Cursor.Position = New Point(start.X + dx, start.Y + dy)
        Ui.Raise(tile, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 75 + dx, 75 + dy, 0))
        Ui.Raise(tile, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 75 + dx, 75 + dy, 0))
    End Sub

    ''' <summary>The tile that stands in the given slot.</summary>
    Public Function TileAt(slot As Integer) As PictureBox
        Return MemoryGame._cardPictures(Array.IndexOf(SlidingPuzzle._tilePositions, slot))
    End Function

    ''' <summary>Waits for the program's message box and confirms it.</summary>
    Public Sub ConfirmMessageBox()
        Ui.Until(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm"))
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form).Last(Function(f) f.GetType().Name = "MessageBoxForm").Controls.OfType(Of Button).First().PerformClick())
    End Sub

    Public Function StartCodeGame() As TextBox()
        Ui.Start()
        Ui.Run(Sub()
                   Main.Controls.Clear()
                   PinGame.StartGame()
               End Sub)
        Return Ui.Get(Function() Enumerable.Range(0, 4).Select(Function(i) DirectCast(Main.Controls("GyneopsWizBox" & i), TextBox)).ToArray())
    End Function

    ''' <summary>Lets the countdown of a running code game reach zero.</summary>
    Public Sub EndCodeGame()
        Ui.Until(Function() Main.Controls.ContainsKey("TimerLabel"))
        Ui.Run(Sub()
                   Do Until Main.Controls.ContainsKey("Enter")
                       PinGame.OnCountdownTick()
                   Loop
               End Sub)
    End Sub
End Module
