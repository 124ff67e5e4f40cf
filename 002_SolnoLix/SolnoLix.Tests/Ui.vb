''' <summary>
''' Runs a test as the program runs: on a UI thread of its own, with a Form1 made and shown as My.Application
''' shows it, and the modal dialogs that its steps open answered in turn by the test.
''' </summary>
Friend Module Ui

    Friend ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "Settings.ini")
    Friend ReadOnly ErrLogFile As String = Path.Combine(Application.StartupPath, "ErrLog.txt")

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private unexpected As String

    ''' <summary>Runs body on a new UI thread, without Settings.ini and ErrLog.txt before and after it.</summary>
    Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Try
                    File.Delete(IniFile)
                    File.Delete(ErrLogFile)
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    File.Delete(IniFile)
                    File.Delete(ErrLogFile)
                End Try
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Function ShowForm1() As Form1
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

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
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf AnswerDialog
            timer.Start()
            action()
            timer.Stop()
        End Using
        Assert.Null(unexpected)
        Assert.Equal(0, answers.Count)
    End Sub

    Private Sub AnswerDialog(sender As Object, e As EventArgs)
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing Then Return
        If answers.Count = 0 Then
            unexpected = "unexpected dialog: " & dialog.Text & " " & String.Join(" ", Texts(dialog))
            dialog.DialogResult = DialogResult.Cancel
            Return
        End If
        answers.Dequeue()(dialog)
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

    Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    Private Function Texts(dialog As Form) As IEnumerable(Of String)
        Return Controls(dialog).Select(Function(c) c.Text)
    End Function

End Module
