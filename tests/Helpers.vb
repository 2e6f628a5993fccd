Imports System.Reflection
Imports System.Runtime.ExceptionServices

''' <summary>
''' What the tests share: the trace they hold, the program's own start and main window, a way to
''' reach the handlers and loaders that the form keeps private, and a way to act on a modal window
''' from inside its own message loop.
''' </summary>
Friend Module Helpers
    Friend ReadOnly Sample As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "sample.tracesql")

    Private failure As ExceptionDispatchInfo
    Private ReadOnly waiting As New List(Of Timer)

    ''' <summary>Starts the program as its Main does, with these command-line arguments.</summary>
    Friend Sub RunProgram(ParamArray args As String())
        Trace_Magic.My.MyProject.Application.Run(args)
        ' A window that never showed is waited for no longer.
        waiting.ForEach(Sub(t) t.Dispose())
        waiting.Clear()
        Rethrow()
    End Sub

    ''' <summary>
    ''' Starts the program with these arguments, acts on its main window once it shows, then closes
    ''' it. Dialogs find the window through frmMain's default instance, as in the program.
    ''' </summary>
    Friend Sub WithProgram(act As Action(Of frmMain), ParamArray args As String())
        Dim form As frmMain = Trace_Magic.My.MyProject.Forms.frmMain
        AddHandler form.Shown,
            Sub()
                Try
                    act(form)
                Catch ex As Exception
                    If failure Is Nothing Then failure = ExceptionDispatchInfo.Capture(ex)
                Finally
                    If form.Visible Then form.Close()
                End Try
            End Sub
        RunProgram(args)
    End Sub

    ''' <summary>Loads a trace through the form's own LoadTraceFile.</summary>
    Friend Sub Load(form As frmMain, path As String)
        Invoke(form, "LoadTraceFile", path)
    End Sub

    ''' <summary>Writes a trace of these lines to a temporary file and returns its path.</summary>
    Friend Function TraceOf(ParamArray lines As String()) As String
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, lines)
        Return path
    End Function

    ''' <summary>Calls a private or protected method, such as a loader or a control's OnClick.</summary>
    Friend Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing)
        Try
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>Selects the rows at these indexes, and only those.</summary>
    Friend Sub SelectRows(list As ListView, ParamArray rows As Integer())
        For Each item As ListViewItem In list.Items
            item.Selected = rows.Contains(item.Index)
        Next
    End Sub

    ''' <summary>Each row's cells joined by "|".</summary>
    Friend Function RowTexts(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>The text of one column, row by row.</summary>
    Friend Function Column(list As ListView, index As Integer) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(index).Text).ToArray()
    End Function

    ''' <summary>
    ''' Once a window of this type shows, acts on it from inside the message loop that shows it, then
    ''' closes it if it is still open; one left open but hidden is a failure too. A failure inside
    ''' is thrown again by Rethrow.
    ''' </summary>
    Friend Sub WhenShown(typeName As String, act As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        waiting.Add(timer)
        AddHandler timer.Tick,
            Sub()
                Dim shown As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
                If shown Is Nothing Then Return
                timer.Dispose()
                Try
                    act(shown)
                Catch ex As Exception
                    If failure Is Nothing Then failure = ExceptionDispatchInfo.Capture(ex)
                Finally
                    If Application.OpenForms.Cast(Of Form)().Contains(shown) Then
                        If Not shown.Visible AndAlso failure Is Nothing Then failure = ExceptionDispatchInfo.Capture(New InvalidOperationException(typeName & " was hidden but left open, so its ShowDialog would never return."))
                        shown.Close()
                    End If
                End Try
            End Sub
        timer.Start()
    End Sub

    Friend Sub Rethrow()
        Dim caught As ExceptionDispatchInfo = failure
        failure = Nothing
        If caught IsNot Nothing Then caught.Throw()
    End Sub

    ''' <summary>The text of a message box that Mono's Windows Forms shows.</summary>
    Friend Function MessageText(box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
    End Function
End Module
