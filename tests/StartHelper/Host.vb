Imports System.Reflection
Imports FrameAnalysis

''' <summary>
''' Runs a scenario against the program's main window in this process. With the environment
''' variable FRAMEANALYSIS_SCENARIO set to "Class.Method", Main starts Form1 as the program's start
''' does, answers the demo notice and the template chooser (blank model), and once the window is
''' shown calls that Public Shared Sub (form As Form1) on the UI thread. The scenario works the
''' program through its menus, buttons and canvas, writes what it sees with Say, and the host ends
''' with "SCENARIO OK" or "SCENARIO FAILED: ...". ProgramHost in VbTests starts it.
''' Dialogs and message boxes that open while the scenario runs are answered by the handlers the
''' scenario registered with Answer; a message box nobody answers is written out and closed with its
''' first button.
''' </summary>
Public Module Host

    Private ReadOnly answers As New List(Of Func(Of Form, Boolean))
    Private ReadOnly seen As New HashSet(Of Form)

    ''' <summary>Answers the next form of type T that opens (a dialog shown with ShowDialog).</summary>
    Public Sub Answer(Of T As Form)(act As Action(Of T))
        answers.Add(Function(f)
                        If TypeOf f IsNot T Then Return False
                        act(CType(f, T))
                        Return True
                    End Function)
    End Sub

    ''' <summary>Answers the next message box with the button of that text, and writes its text.</summary>
    Public Sub AnswerMessage(buttonText As String)
        answers.Add(Function(f)
                        If Not IsMessageBox(f) Then Return False
                        Say("message: " & MessageText(f))
                        ClickButton(f, buttonText)
                        Return True
                    End Function)
    End Sub

    Public Sub Say(line As String)
        Console.WriteLine(line)
    End Sub

    ''' <summary>Lets the program run (timers, invokes, painting) until the condition holds.</summary>
    Public Sub WaitUntil(condition As Func(Of Boolean), Optional timeoutMs As Integer = 60000)
        Dim watch = Stopwatch.StartNew()
        While Not condition()
            If watch.ElapsedMilliseconds > timeoutMs Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub Wait(ms As Integer)
        Dim watch = Stopwatch.StartNew()
        WaitUntil(Function() watch.ElapsedMilliseconds >= ms)
    End Sub

    Public Function IsMessageBox(f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    Public Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    Private Sub ClickButton(f As Form, text As String)
        Dim buttons = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
        Dim b = buttons.FirstOrDefault(Function(x) x IsNot Nothing AndAlso (text Is Nothing OrElse x.Text.Replace("&", "") = text))
        b.PerformClick()
    End Sub

    ''' <summary>Called by the answering timer for every form that is open.</summary>
    Friend Sub AnswerOpenForms()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If seen.Contains(f) OrElse Not f.Visible Then Continue For
            Dim handler = answers.FirstOrDefault(Function(a) a(f))
            If handler IsNot Nothing Then
                seen.Add(f)
                answers.Remove(handler)
            ElseIf IsMessageBox(f) Then
                seen.Add(f)
                Say("message: " & MessageText(f))
                ClickButton(f, Nothing)
            End If
        Next
    End Sub

    Friend Sub RunScenario(name As String)
        Answer(Of DemoSplashScreen)(Sub(f) f.DialogResult = DialogResult.OK)
        Answer(Of TemplateForm)(Sub(f) f.DialogResult = DialogResult.Cancel)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub() AnswerOpenForms()
        timer.Start()

        Dim form As New Form1
        AddHandler form.Shown,
            Sub()
                Try
                    Wait(300)
                    Dim dot = name.LastIndexOf("."c)
                    Dim method = GetType(Host).Assembly.GetType("StartHelper." & name.Substring(0, dot)).GetMethod(name.Substring(dot + 1))
                    method.Invoke(Nothing, {form})
                    Say("SCENARIO OK")
                Catch ex As Exception
                    Dim inner = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
                    Say("SCENARIO FAILED: " & inner.ToString())
                End Try
                Console.Out.Flush()
                ' Ends at once: Mono's finalizers can fail on the tool strips of a window that
                ' was never closed.
                Process.GetCurrentProcess().Kill()
            End Sub
        Application.Run(form)
    End Sub

End Module
