''' <summary>
''' Runs a test as the program runs: on a UI thread of its own, with a Form1 made and shown as My.Application
''' shows it, and the modal dialogs that its steps open answered in turn by the test.
''' </summary>
Friend Module Ui

    Friend ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "Settings.ini")
    Friend ReadOnly ErrLogFile As String = Path.Combine(Application.StartupPath, "ErrLog.txt")

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private unexpected As String
    Private posted As Boolean

    ''' <summary>
    ''' The one UI thread of all tests: Mono's WindowsFormsSynchronizationContext posts to the thread that first made
    ''' it, so a run's awaits go on only while that thread lives.
    ''' </summary>
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly uiThread As Threading.Thread = StartUiThread()

    Private Function StartUiThread() As Threading.Thread
        Dim thread As New Threading.Thread(Sub()
                                               For Each item In work.GetConsumingEnumerable()
                                                   item()
                                               Next
                                           End Sub) With {.IsBackground = True}
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        Return thread
    End Function

    ''' <summary>Runs body on the UI thread, without Settings.ini and ErrLog.txt before and after it.</summary>
    Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Using done As New Threading.ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             File.Delete(IniFile)
                             File.Delete(ErrLogFile)
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             File.Delete(IniFile)
                             File.Delete(ErrLogFile)
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the test did not end; a dialog may be left unanswered")
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>A Form1 made and shown as the program shows it, its grid given these rows (mode, pattern, source,
    ''' destination, subfolder, sort).</summary>
    Function ShowForm1(ParamArray rows As String()()) As Form1
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        For Each row In rows
            form.SetModeCell(0, form.DataGridView1.Rows.Add(row), row(0))
        Next
        Return form
    End Function

    ''' <summary>The text of a column, row by row ("" for an empty cell), the placeholder row left out.</summary>
    Function Column(form As Form1, col As Integer) As String()
        Dim g = form.DataGridView1
        Return Enumerable.Range(0, g.RowCount - 1).Select(Function(r) If(CStr(g(col, r).Value), "")).ToArray()
    End Function

    Private Const PrivateMembers = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic

    ''' <summary>A private member of form, such as its undo manager.</summary>
    Function Member(form As Object, name As String) As Object
        Dim field = form.GetType().GetField(name, PrivateMembers)
        Return If(field IsNot Nothing, field.GetValue(form), form.GetType().GetProperty(name, PrivateMembers).GetValue(form))
    End Function

    ''' <summary>Sets a private field of form, such as its running flag.</summary>
    Sub SetMember(form As Object, name As String, value As Object)
        form.GetType().GetField(name, PrivateMembers).SetValue(form, value)
    End Sub

    ''' <summary>Form1's undo manager.</summary>
    Function Undo(form As Form1) As UndoRedo.UndoRedoManager
        Return DirectCast(Member(form, "undoRedoManager"), UndoRedo.UndoRedoManager)
    End Function

    ''' <summary>Types text into a cell through the grid's editing control, as a user does.</summary>
    Sub TypeInto(form As Form1, col As Integer, row As Integer, text As String)
        Dim g = form.DataGridView1
        g.CurrentCell = g(col, row)
        g.BeginEdit(False)
        g.EditingControl.Text = text
        g.NotifyCurrentCellDirty(True)
        g.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>Right-clicks a cell, a column header (row -1) or a row header (col -1), with Mono's mouse events.</summary>
    Sub RightClick(form As Form1, col As Integer, row As Integer)
        Dim g = form.DataGridView1
        Dim x = If(col = -1, g.RowHeadersWidth \ 2, g.GetColumnDisplayRectangle(col, False).X + 3)
        Dim y = If(row = -1, g.ColumnHeadersHeight \ 2, g.GetRowDisplayRectangle(row, False).Y + 3)
        Dim e As New MouseEventArgs(MouseButtons.Right, 1, x, y, 0)
        Raise(form, "DataGridView1_MouseDown", g, e)
        If col >= 0 AndAlso row >= 0 Then Raise(form, "DataGridView1_CellMouseUp", g, New DataGridViewCellMouseEventArgs(col, row, 3, 3, e))
    End Sub

    ''' <summary>Presses a key on Form1, as its KeyDown (with KeyPreview) sees it.</summary>
    Function Key(form As Form1, keyData As Keys) As KeyEventArgs
        Dim e As New KeyEventArgs(keyData)
        Raise(form, "Form1_KeyDown", form, e)
        Return e
    End Function

    ''' <summary>Minimizes form behind its tray icon, then brings it back with a left click on the icon.</summary>
    Sub ThroughTheTray(form As Form1)
        form.WindowState = FormWindowState.Minimized
        Pump(Function() Not form.Visible)
        Raise(form, "NotifyIcon1_MouseClick", form.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>Handles the UI thread's messages until done, for the given seconds at most.</summary>
    Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 2)
        Dim ends = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < ends
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Calls one of form's own event handlers, as its event does.</summary>
    Sub Raise(form As Object, handler As String, sender As Object, e As EventArgs)
        Dim method = form.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        Try
            method.Invoke(form, New Object() {sender, e})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ''' <summary>Runs a step; each modal dialog it opens is answered by the next of dialogs, and all must be used.</summary>
    Sub [Step](action As Action, ParamArray dialogs As Action(Of Form)())
        answers.Clear()
        For Each dialog In dialogs
            answers.Enqueue(dialog)
        Next
        unexpected = Nothing
        posted = False
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf AnswerDialog
            timer.Start()
            action()
            timer.Stop()
        End Using
        Assert.Null(unexpected)
        Assert.Equal(0, answers.Count)
    End Sub

    ''' <summary>
    ''' Answers the topmost dialog. The answer is posted, not run in the Tick: Mono fires no Tick while one runs,
    ''' and an answer may open a dialog of its own.
    ''' </summary>
    Private Sub AnswerDialog(sender As Object, e As EventArgs)
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing OrElse posted Then Return
        If answers.Count = 0 Then
            unexpected = "unexpected dialog: " & dialog.Text & " " & String.Join(" ", Texts(dialog))
            dialog.DialogResult = DialogResult.Cancel
            Return
        End If
        Dim answer = answers.Dequeue()
        posted = True
        dialog.BeginInvoke(Sub()
                               posted = False
                               answer(dialog)
                           End Sub)
    End Sub

    ''' <summary>Answers a dialog with the button that shows text.</summary>
    Function Press(text As String) As Action(Of Form)
        Return Sub(dialog) Controls(dialog).OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Function

    ''' <summary>Answers a dialog by typing text into its text box, then pressing the button that shows button.</summary>
    Function Type(text As String, button As String) As Action(Of Form)
        Return Sub(dialog)
                   Controls(dialog).OfType(Of TextBox)().First().Text = text
                   Press(button)(dialog)
               End Sub
    End Function

    ''' <summary>Answers a number dialog (ValDialog) with n, then OK.</summary>
    Function Number(n As Integer) As Action(Of Form)
        Return Sub(dialog)
                   Controls(dialog).OfType(Of NumericUpDown)().First().Value = n
                   Press("OK")(dialog)
               End Sub
    End Function

    Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    Private Function Texts(dialog As Form) As IEnumerable(Of String)
        Return Controls(dialog).Select(Function(c) c.Text)
    End Function

End Module
