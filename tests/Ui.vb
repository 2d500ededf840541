<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a scenario on a UI thread of its own (so the program's default form instances are new), the
''' way a person would: the program starts through mdl.Main, message boxes are answered and their
''' texts kept in Messages, and a step queued with When runs once the named form is open.
''' </summary>
Public Class Ui
    Public Const Server As String = "127.0.0.1,1433"
    Public Const Database As String = "sl01"
    Public Const Login As String = "SALES01"

    ''' <summary>"caption: text" of each message box, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answer to Yes/No boxes.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    Private ReadOnly steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private failure As Exception
    Private seen As Form
    ''' <summary>Set once the scenario is over: what the forms say as they are closed is not kept.</summary>
    Private closing As Boolean

    ''' <summary>Runs the step once a visible form of that name is open (steps run in queue order).</summary>
    Public Sub [When](ByVal formName As String, ByVal stepAction As Action(Of Form))
        steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(formName, stepAction))
    End Sub

    ''' <summary>The eleven launcher arguments: admin, read, add, edit and delete rights, no super-user.</summary>
    Public Shared Function Args(Optional ByVal login As String = Login, Optional ByVal flags As String = "Y Y Y Y Y N") As String()
        Return {Server, Database, "sa", "sa", login}.Concat(flags.Split(" "c)).ToArray
    End Function

    ''' <summary>
    ''' Starts the program with args and runs scenario once the search window is open; the window is
    ''' then disposed (not closed, so the exit stamp only runs where a scenario closes it).
    ''' </summary>
    Public Shared Function Start(ByVal scenario As Action(Of Ui, frmSearch), Optional ByVal programArgs() As String = Nothing) As Ui
        Return Run(Sub(ui)
                       ui.When("frmSearch", Sub(f)
                                                Try
                                                    scenario(ui, f)
                                                Finally
                                                    ui.closing = True
                                                    For Each other As Form In OpenForms()
                                                        other.Dispose()
                                                    Next
                                                End Try
                                            End Sub)
                       mdl.Main(If(programArgs, Args()))
                   End Sub)
    End Function

    ''' <summary>Runs scenario on a new UI thread; forms left open are disposed afterwards.</summary>
    Public Shared Function Run(ByVal scenario As Action(Of Ui)) As Ui
        Dim ui As New Ui
        Dim thread As New Thread(Sub() ui.Drive(scenario))
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(TimeSpan.FromSeconds(90)) Then
            ' The forms left open are closed so that the next test does not hang behind them.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                f.BeginInvoke(New MethodInvoker(AddressOf f.Dispose))
            Next
            thread.Join(TimeSpan.FromSeconds(10))
            Throw New TimeoutException("The scenario did not finish: " & String.Join(", ", ui.Messages) & If(ui.failure Is Nothing, "", " after " & ui.failure.ToString))
        End If
        If ui.failure IsNot Nothing Then Throw New Exception("The scenario failed: " & ui.failure.Message, ui.failure)
        Return ui
    End Function

    Private Sub Drive(ByVal scenario As Action(Of Ui))
        Dim timer = NewTimer()
        Try
            scenario(Me)
        Catch ex As Exception
            failure = ex
        End Try
        timer.Dispose()
        For Each f As Form In OpenForms()
            f.Dispose()
        Next
    End Sub

    ''' <summary>This thread's open forms (Mono lists every thread's forms together).</summary>
    Private Shared Function OpenForms() As Form()
        Return Application.OpenForms.Cast(Of Form).Where(Function(f) Not f.IsDisposed AndAlso Not f.InvokeRequired).ToArray
    End Function

    Private Function NewTimer() As System.Windows.Forms.Timer
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
        Return timer
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Serve()
        Catch ex As Exception
            If failure Is Nothing Then failure = ex
        End Try
    End Sub

    Private Sub Serve()
        For Each f As Form In OpenForms()
            If f.GetType.Name = "MessageBoxForm" Then
                Dim text = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Dim buttons = f.GetType.GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                If Not closing Then Messages.Add(f.Text & ": " & text)
                f.DialogResult = If(buttons = MessageBoxButtons.YesNo, Answer, DialogResult.OK)
                Return
            End If
        Next
        If steps.Count = 0 Then Return
        Dim target As Form = OpenForms.FirstOrDefault(Function(f) f.Name = steps.Peek.Key AndAlso f.Visible)
        ' A form is served from the second tick that finds it, once its modal loop is surely running.
        Dim firstSight As Boolean = target IsNot seen
        seen = target
        If target Is Nothing OrElse firstSight Then Return
        Dim stepAction = steps.Dequeue.Value
        ' A timer does not tick again while its handler runs, so the step's own dialogs are served by
        ' a new one.
        Dim inner = NewTimer()
        Try
            stepAction(target)
        Catch ex As Exception
            If failure Is Nothing Then failure = ex
        Finally
            inner.Dispose()
        End Try
        ' A failed step closes every form, so that the scenario ends.
        If failure IsNot Nothing Then
            For Each f As Form In OpenForms()
                f.Dispose()
            Next
        End If
    End Sub

    ''' <summary>Raises a control's event as the user's action would, e.g. "OnDoubleClick".</summary>
    Public Shared Sub Raise(ByVal target As Control, ByVal onEvent As String, Optional ByVal args As EventArgs = Nothing)
        target.GetType.GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>The Enter key pressed in a box.</summary>
    Public Shared Sub Enter(ByVal target As Control)
        Raise(target, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>The last message box text, or "" when none was shown.</summary>
    Public ReadOnly Property LastMessage As String
        Get
            Return If(Messages.Count = 0, "", Messages.Last)
        End Get
    End Property
End Class
