Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports ApplicationCombustionAnalysis

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one thread with a message loop, as the program's own UI thread. The
''' program's default instances (FormCombustionAnalysis, Configurations) belong to that thread.
''' </summary>
Public NotInheritable Class Ui

    Private Shared ReadOnly uiControl As Control = StartPump()

    Private Shared Function StartPump() As Control
        Dim created As Control = Nothing
        Dim ready As New ManualResetEventSlim()
        Dim thread As New Thread(Sub()
                                     created = New Control()
                                     created.CreateControl()
                                     Dim handle As IntPtr = created.Handle
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ready.Wait()
        Return created
    End Function

    ''' <summary>
    ''' A failure inside a dialog's handler, kept until the test's own code returns.
    ''' </summary>
    Private Shared dialogFailure As ExceptionDispatchInfo

    Public Shared Sub Run(action As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        uiControl.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ExceptionDispatchInfo.Capture(ex)
                                          End Try
                                      End Sub))
        If failure Is Nothing Then failure = dialogFailure
        dialogFailure = Nothing
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Pumps messages until the condition holds or the time is up.
    ''' </summary>
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 20) As Boolean
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(5)
        End While
        Return condition()
    End Function

    Public Shared Sub Pump(seconds As Double)
        WaitFor(Function() False, seconds)
    End Sub

    Public Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cat-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' A new default instance of the main window, loaded with its settings under a new folder,
    ''' with the stand-in card reading signalFile (no card when Nothing). The windows before it are
    ''' closed, which releases their cards.
    ''' </summary>
    Public Shared Function StartMainForm(signalFile As String, Optional configFolder As String = Nothing) As FormCombustionAnalysis
        Application.OpenForms.OfType(Of FormCombustionAnalysis)().ToList().ForEach(Sub(f) f.Close())
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", If(configFolder, NewFolder()))
        Environment.SetEnvironmentVariable("BDAQ_SIGNAL_FILE", signalFile)
        Global.ApplicationCombustionAnalysis.My.MyProject.Forms.FormCombustionAnalysis = Nothing
        Global.ApplicationCombustionAnalysis.My.MyProject.Forms.Configurations = Nothing
        Dim form As FormCombustionAnalysis = Global.ApplicationCombustionAnalysis.My.MyProject.Forms.FormCombustionAnalysis
        form.Show()
        WaitFor(Function() form.ToolStripStatusLabelStatus.Text <> "")
        Return form
    End Function

    ''' <summary>
    ''' Once a form that fits shows, while a modal loop runs, acts on it.
    ''' </summary>
    Public Shared Sub WhenShown(fits As Func(Of Form, Boolean), action As Action(Of Form))
        Dim timer As New System.Windows.Forms.Timer() With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   Dim shown As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso fits(f))
                                   If shown Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   Try
                                       action(shown)
                                   Catch ex As Exception
                                       If dialogFailure Is Nothing Then dialogFailure = ExceptionDispatchInfo.Capture(ex)
                                       shown.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    Public Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) action(CType(f, T)))
    End Sub

    Public Shared Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    Public Shared Function Raise(target As Object, method As String, ParamArray arguments As Object()) As Object
        Return target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, arguments)
    End Function

    ''' <summary>
    ''' A member the test cannot reach otherwise; a WithEvents field is a property.
    ''' </summary>
    Public Shared Function Member(target As Object, name As String) As Object
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim field = target.GetType().GetField(name, flags)
        If field IsNot Nothing Then Return field.GetValue(target)
        Return target.GetType().GetProperty(name, flags).GetValue(target)
    End Function

    ''' <summary>
    ''' A click as the user's: Mono raises no CheckStateChanged when Checked is set in code.
    ''' </summary>
    Public Shared Sub Click(control As Control)
        Raise(control, "OnClick", EventArgs.Empty)
    End Sub
End Class
