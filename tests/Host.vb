Imports System.Reflection

''' <summary>
''' Test host: starts QuickCalendar through its own entry point with this process's command line,
''' after putting QCAL_CLIPBOARD on the clipboard. Then it does each line of QCAL_STEPS in the
''' window: a key name (Enter, F2, F4, Escape, Right) is pressed in the focused control, "calendar"
''' focuses the calendar, "?" clicks the About button, "menu" right-clicks the calendar and picks
''' Show Full Year, other text is typed into the command box. After each it prints the selection,
''' the status line, the calendar's width, the focused control, and the command box's text and
''' selected text; and the caption and text of every message box, which it closes.
''' </summary>
Public Module Host
    Private steps As New Queue(Of String)
    Private started As Boolean

    Public Sub Main(args As String())
        Clipboard.SetText(If(Environment.GetEnvironmentVariable("QCAL_CLIPBOARD"), "none"))
        For Each s In (Environment.GetEnvironmentVariable("QCAL_STEPS") & "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            steps.Enqueue(s)
        Next
        ' Mono fires no timer again while its Tick runs, so the boxes that a step opens need their own.
        AddHandler New Timer With {.Interval = 50, .Enabled = True}.Tick, AddressOf CloseBoxes
        AddHandler New Timer With {.Interval = 50, .Enabled = True}.Tick, AddressOf DoStep
        GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, {args})
        Console.WriteLine("ended")
    End Sub

    Private Function Member(owner As Object, name As String) As Object
        Return owner.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    Private Sub CloseBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f IsNot frmMain).ToArray()
            Console.WriteLine("box {0}: {1}", box.Text, box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.Close()
        Next
    End Sub

    Private Sub DoStep(sender As Object, e As EventArgs)
        Dim main = Application.OpenForms.OfType(Of frmMain).FirstOrDefault()
        If main Is Nothing OrElse Application.OpenForms.Count > 1 Then Return
        Dim cal As MonthCalendar = Member(main, "mCalendar"), command As TextBox = Member(main, "inpCommand")
        Dim stepText = If(started, steps.Dequeue(), "start")
        If stepText = "?" Then
            CType(Member(main, "cmdInfo"), Button).PerformClick()
        ElseIf stepText = "menu" Then
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cal, {New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0)})
            CType(Member(main, "mnuShowFullYear"), ToolStripItem).PerformClick()
        ElseIf stepText = "calendar" Then
            cal.Select()
        ElseIf [Enum].IsDefined(GetType(Keys), stepText) Then
            ' The key goes through the form's KeyPreview, as a real one does.
            Dim target = main.ActiveControl
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target,
                {Message.Create(target.Handle, &H100, New IntPtr(CInt([Enum].Parse(GetType(Keys), stepText))), IntPtr.Zero)})
        ElseIf started Then
            command.Text = stepText
        End If
        started = True
        If main.IsDisposed Then Return
        Console.WriteLine("{0} | {1:yyyy-MM-dd} {2:yyyy-MM-dd} | {3} | {4} | {5} [{6}] [{7}]", stepText, cal.SelectionStart, cal.SelectionEnd,
                          CType(Member(main, "lblInformation"), ToolStripItem).Text, cal.Width, main.ActiveControl?.Name, command.Text, command.SelectedText)
        If steps.Count = 0 Then main.Close()
    End Sub
End Module
