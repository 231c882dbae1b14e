' Configures the Visual Basic application framework to start with MainForm, and plays a
' timer-driven intro on a form. ShowIntro must run first: it creates the two labels and three
' timers that the Tick handlers share, and it starts only the title timer. The title slides down,
' pauses, and the form and title backgrounds fade from black to white. Then the message label
' appears, its text fades to black, holds, and fades back to white while drifting right. At the
' end the timers are disposed, MainForm is cleared and SplashOverlay is shown.
Namespace My

    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            ' Uses Windows authentication, allows several instances, skips visual styles, does not
            ' save settings, and exits once the main form closes.
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = False
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            ' Assigns the default MainForm instance, which is the same object the modules reach
            ' through the name MainForm.
            Me.MainForm = Global.MainForm
        End Sub
    End Class
End Namespace

Friend Module IntroScreen
    Public _introEnabled As Object = True

    Dim display, teamName As Label
    Dim titleMove As Timer
    Dim fadeIn As Timer
    Dim messageMove As Timer

    Public Sub ShowIntro(ByVal form As Form)
        display = New Label()
        With display
            .Name = "itl"
            .Text = "CodePage"
            .Size = New Size(520, 120)
            .Font = New Font("Microsoft Sans Serif", 70)
            .ForeColor = Color.White
            .BackColor = Color.Black
            .Location = New Point(240, 0)
        End With

        teamName = New Label()
        With teamName
            .Name = "tmNm"
            .Text = "Diese Aufgabe wurde angefertigt von" & Space(12) & "Jonas" & Space(12) & "Lukas"
            .Size = New Size(600, 450)
            .Font = New Font("Lucida Handwriting", 50)
            .ForeColor = Color.White
            .BackColor = Color.White
            .Location = New Point(150, 175)
            .Visible = False
        End With

        ' Visual Basic relaxed delegate conversion lets the parameterless handlers below subscribe
        ' to Tick.
        titleMove = New Timer()
        With titleMove
            .Enabled = True
            .Interval = 150
        End With

        fadeIn = New Timer()
        With fadeIn
            .Interval = 50
        End With

        messageMove = New Timer()
        With messageMove
            .Interval = 50
        End With

        AddHandler titleMove.Tick, AddressOf AdvanceTitle
        AddHandler fadeIn.Tick, AddressOf AdvanceMessage
        AddHandler messageMove.Tick, AddressOf MoveMessage

        form.Controls.Add(display)
        form.Controls.Add(teamName)
        form.BackColor = Color.Black
    End Sub

    Public Sub AdvanceTitle()
        ' Static counters keep their values between ticks and are never reset, so the sequence
        ' plays forward only once per process.
        Static locTitle As Short
        Static titleWait As Short
        Static colTitle As Short

        ' Starting at 0 and stepping by 15, the title moves 17 times until it stops at 255 (about
        ' 2.5 s at 150 ms). The wait then lasts 11 ticks. The grey fade goes 0, 25 … 250, then
        ' clamps 275 to 255.
        If locTitle <= 250 Then
            locTitle += 15
            display.Location = New Point(240, locTitle)
        ElseIf titleWait <= 10 Then
            titleWait += 1
        Else
            If colTitle < 255 Then
                colTitle += 25
                If colTitle > 255 Then
                    colTitle = 255
                End If
                display.BackColor = Color.FromArgb(colTitle, colTitle, colTitle)
                MainForm.BackColor = Color.FromArgb(colTitle, colTitle, colTitle)
            Else
                ' This branch runs on the tick after brightness reaches 255. It hands over to the
                ' two 50 ms message timers.
                titleMove.Enabled = False
                display.Visible = False
                teamName.Visible = True
                fadeIn.Enabled = True
                messageMove.Enabled = True
            End If
        End If
    End Sub

    Public Sub AdvanceMessage()
        Static colTeamName As Short = 255
        Static waitTime As Boolean
        Static wait As Short

        ' Fading out steps 255 by 10 down to 5, then clamps -5 to 0: 26 ticks. The flag then sends
        ' later ticks to the 41-tick hold (about 2 s). After that, the text brightens back up,
        ' clamping 260 to 255.
        If colTeamName > 0 And Not waitTime Then
            colTeamName -= 10
            If colTeamName < 0 Then
                colTeamName = 0
            End If
            teamName.ForeColor = Color.FromArgb(colTeamName, colTeamName, colTeamName)
            If colTeamName = 0 Then
                waitTime = True
            End If
        ElseIf wait <= 40 Then
            wait += 1
        Else
            If colTeamName < 255 Then
                colTeamName += 10
                If colTeamName > 255 Then
                    colTeamName = 255
                End If
                teamName.ForeColor = Color.FromArgb(colTeamName, colTeamName, colTeamName)
            Else
                StopTimers()
                SplashOverlay.Show()
            End If
        End If
    End Sub

    Public Sub MoveMessage()
        Static messageX As Double = 150

        ' The Double is converted to Integer when building the Point, so the label moves about one
        ' pixel per four ticks (200 ms).
        messageX += 0.25
        teamName.Location = New Point(messageX, 175)
    End Sub

    Public Sub StopTimers()
        ' Disposing each timer stops its ticks.
        titleMove.Dispose()
        fadeIn.Dispose()
        messageMove.Dispose()

        ' Removes every control from MainForm, not only the two intro labels.
        MainForm.Controls.Clear()
    End Sub
End Module
