<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as its users start it (My.Application on a thread of its own) and lets the
''' tests act on that thread, where the program's default form instances live.
''' </summary>
Friend Module Ui
    Private Window As MainForm
    ''' <summary>The names of the controls that the main window showed from its start to the welcome screen.</summary>
    Public ReadOnly Seen As New HashSet(Of String)
    Private Failure As Exception

    ''' <summary>Starts the program unless it runs, and waits until its intro has led to the welcome screen.</summary>
    Public Sub Start()
        If Window IsNot Nothing AndAlso Not Window.IsDisposed Then Return
        Directory.SetCurrentDirectory(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", "src", "bin", "Debug"))
        Dim program As New Thread(Sub() My.MyApplication.Main(New String() {}))
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
        Do
            Thread.Sleep(10)
            Window = Application.OpenForms.OfType(Of MainForm).FirstOrDefault(Function(f) f.IsHandleCreated AndAlso Not f.IsDisposed)
        Loop While Window Is Nothing
        Seen.Clear()
        Until(Function()
                  Seen.UnionWith(My.Forms.MainForm.Controls.Cast(Of Control).Select(Function(c) c.Name))
                  Return Seen.Contains("Enter")
              End Function, 60)
    End Sub

    ''' <summary>Runs body on the program's thread and hands back what it returns.</summary>
    Public Function [Get](Of T)(body As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = body())
        Return result
    End Function

    Public Sub Run(body As Action)
        Dim thrown As Exception = Nothing
        Window.Invoke(Sub()
                          Try
                              body()
                          Catch ex As Exception
                              thrown = ex
                          End Try
                      End Sub)
        If thrown IsNot Nothing Then ExceptionDispatchInfo.Capture(thrown).Throw()
    End Sub

    ''' <summary>Starts body on the program's thread without waiting, for steps that open a modal dialog.</summary>
    Public Sub Post(body As Action)
        Window.BeginInvoke(Sub()
                               Try
                                   body()
                               Catch ex As Exception
                                   Failure = ex
                               End Try
                           End Sub)
    End Sub

    ''' <summary>Waits until condition holds on the program's thread; fails after the given seconds.</summary>
    Public Sub Until(condition As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do
            If Failure IsNot Nothing Then
                Dim thrown = Failure
                Failure = Nothing
                ExceptionDispatchInfo.Capture(thrown).Throw()
            End If
            If [Get](condition) Then Return
            Assert.True(DateTime.Now < deadline, "timed out waiting on the program")
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Waits for the open dialog of type T and hands it back.</summary>
    Public Function Dialog(Of T As Form)() As T
        Until(Function() Application.OpenForms.OfType(Of T).Any(Function(f) f.Visible))
        Return [Get](Function() Application.OpenForms.OfType(Of T).Last(Function(f) f.Visible))
    End Function

    ''' <summary>Raises a control's event as a user's click or key would, through its On... method.</summary>
    Public Sub Raise(target As Control, name As String, args As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args})
    End Sub
End Module
