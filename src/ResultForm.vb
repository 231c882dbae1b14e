''' <summary>
''' Shows a message dialog whose size, layout and text are chosen once in Load from
''' MemoryGame._gameState, and closes with an OK result when its button is pressed.
''' </summary>
Public NotInheritable Class ResultForm

    ''' <summary>
    ''' Setting DialogResult before Close lets the code that opened the dialog read OK as its
    ''' outcome.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub ResultForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If MemoryGame._gameState = 1 Then
            ' The long message wraps in a fixed 680 x 220 label, so the dialog grows to hold it and
            ' the OK button moves below it.
            Size = New Size(730, 330)
            ' AutoSize is turned off so the label keeps the fixed size set next instead of growing
            ' to fit its text.
            MessageLabel.AutoSize = False
            MessageLabel.Size = New Size(680, 220)
            OkButton.Location = New Point(630, 260)
            MessageLabel.Text = "Your responses to step 1 has been registered. Please bear in mind that the Pharos is currently designed to record your interactions against a set number of parameters. These are pre-set. You will receive a second prompt on Step 1. This should be your first genuine acknowledgement to Pharos and you should answer it without conferring with anypreviously recorded response. Please validate your response as well"
        End If
        ' State 3 gives a shorter dialog with larger bold text; any other state keeps the designer
        ' layout and text.
        If MemoryGame._gameState = 3 Then
            Size = New Size(730, 250)
            MessageLabel.Font = New Font("GeoKufiStd-Light", 13, FontStyle.Bold)
            OkButton.Location = New Point(630, 180)
            MessageLabel.Text = "Step 4 OK, step 5 is same as step 4."
            StartPosition = FormStartPosition.CenterScreen
        End If
    End Sub


End Class
