''' <summary>
''' Tests real runs end to end on folders under a root named by a GUID; the constructor creates the
''' root and Dispose deletes it, and xUnit makes a new instance for each test. Each test writes
''' files to src and dst, shows a form with rows, runs it through RunNow and checks the files left,
''' the status text and the Shift_JIS error log. Some tests need Linux and X11: they use chmod, an
''' xdg-open script put first on PATH, setfsuid from libc, and X11 hit-testing.
''' </summary>
Public Class RunTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "SolnoLixRun" & Guid.NewGuid().ToString("N"))
    Private ReadOnly src As String = Path.Combine(root, "src")
    Private ReadOnly dst As String = Path.Combine(root, "dst")

    Public Sub New()
        ' Creating sub also creates src, so src always contains a sub folder, which the listings
        ' account for.
        Directory.CreateDirectory(Path.Combine(src, "sub"))
        Directory.CreateDirectory(dst)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(root, True)
    End Sub

    Private Sub Files(folder As String, ParamArray names As String())
        For Each name In names
            ' Each file holds its own name as content.
            File.WriteAllText(Path.Combine(folder, name), name)
        Next
    End Sub

    Private Function Listed(folder As String) As String()
        ' Paths relative to folder, in ordinal order so the result is fixed; for example, a(1).txt
        ' sorts before a.txt because '(' comes before '.'.
        Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(folder.Length + 1)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function Options(form As Form1) As MoveOptionDialog
        Return DirectCast(Member(form, "moDialog"), MoveOptionDialog)
    End Function

    ''' <summary>Runs now through the run button, answering its question (and its message boxes), until the run ends.</summary>
    Private Shared Sub RunNow(form As Form1, ParamArray messages As Action(Of Form)())
        ' The Run button's question is answered with OK first, then the given messages in order,
        ' while events are pumped until the form's running flag clears, with the limit 30.
        [Step](Sub()
                   form.Button_Run.PerformClick()
                   Pump(Function() Not CBool(Member(form, "running")), 30)
               End Sub, {Press("OK")}.Concat(messages).ToArray())
        Assert.False(CBool(Member(form, "running")))
    End Sub

    ''' <summary>Puts an xdg-open first on PATH that records the files it is handed, as the desktop's opener would get them.</summary>
    Private Function RecordOpened() As String
        Dim record = Path.Combine(root, "opened")
        Dim opener = Path.Combine(root, "xdg-open")
        ' A shell script that appends its first argument, the file it was asked to open, to the
        ' record file.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & record & "'" & vbLf)
        Process.Start("chmod", "+x " & opener).WaitForExit()
        ' Putting root first on PATH makes this script the xdg-open that is found; the change
        ' lasts for the rest of the process.
        Environment.SetEnvironmentVariable("PATH", root & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return record
    End Function

    Private Shared Function WaitFor(file As String) As String
        ' Polls for up to 10 seconds because the opener runs as a separate process; afterwards the
        ' file is read whether or not it appeared.
        Dim ends = Date.Now.AddSeconds(10)
        While Not IO.File.Exists(file) AndAlso Date.Now < ends
            Threading.Thread.Sleep(50)
        End While
        Return IO.File.ReadAllText(file).Trim()
    End Function

    Private Shared Function LogLines() As String()
        Return File.ReadAllLines(ErrLogFile, Text.Encoding.GetEncoding("shift_jis"))
    End Function

    <Fact>
    Sub RunNowMovesCopiesAndDeletesTheMatchingFiles()
        Ui.Run(
            Sub()
                Files(src, "a.txt", "b.log", "c.tmp", "keep.dat")
                Files(dst, "a.txt")
                ' Rows to move *.txt, copy *.log and delete *.tmp; dst already holds an a.txt to
                ' clash with.
                Dim form = ShowForm1({"移動", "*.txt", src, dst, "検索しない", ""},
                                     {"コピー", "*.log", src, dst, "検索しない", ""},
                                     {"削除", "*.tmp", src, "", "検索しない", ""})
                RunNow(form)

                ' Only the copied log, the unmatched file and the sub folder stay in src.
                Assert.Equal({"b.log", "keep.dat", "sub"}, Directory.GetFileSystemEntries(src).Select(AddressOf Path.GetFileName).OrderBy(Function(f) f))
                Dim copied = Listed(dst)
                ' The moved a.txt clashes with the existing one and is stored as a(1).txt.
                Assert.Equal({"a(1).txt", "a.txt"}, copied.Where(Function(f) f.EndsWith(".txt")))
                ' With the default options, the copied log gets a 14-digit timestamp inserted
                ' before its extension.
                Assert.Matches("^b_\d{14}\.log$", copied.Single(Function(f) f.EndsWith(".log")))
                Assert.StartsWith("正常終了 - ", form.StatusLabel1.Text)
                Assert.Same(form.StatusStrip1, form.StatusLabel1.Owner)
                Assert.False(form.Panel_RunningInfo.Visible)
                Assert.True(form.Button_Run.Enabled)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub Run_RenamesOnAClashOnlyWhenSet_OtherwiseLogsAndCountsTheFailure()
        Ui.Run(
            Sub()
                Files(src, "a.txt", "b.log")
                Files(dst, "a.txt", "a(1).txt", "b.log")
                Dim form = ShowForm1({"移動", "*.txt", src, dst, "検索しない", ""},
                                     {"コピー", "*.log", src, dst, "検索しない", ""})
                ' With the date suffix off and copy renaming on, the copy of b.log clashes and
                ' becomes b(1).log, and the moved a.txt becomes a(2).txt because a(1).txt is
                ' taken.
                Options(form).CheckBox_CopyDayOn.Checked = False
                Options(form).CheckBox_CopyRenameOn.Checked = True
                RunNow(form)
                Assert.Equal({"a(1).txt", "a(2).txt", "a.txt", "b(1).log", "b.log"}, Listed(dst))

                Files(src, "a.txt")
                ' With renaming off for both, each clash fails: a.txt stays in src, and each
                ' failure is counted in the status and logged with its row number.
                Options(form).CheckBox_MoveRenameOn.Checked = False
                Options(form).CheckBox_CopyRenameOn.Checked = False
                RunNow(form)
                Assert.Equal({"a.txt", "b.log"}, Listed(src).Where(Function(f) Not f.Contains("/")))
                Assert.StartsWith("正常終了(2件のエラー検出。エラーログ参照。) - ", form.StatusLabel1.Text)
                Dim log = LogLines()
                Assert.Contains(log, Function(l) l.Contains("移動失敗(1行目)"))
                Assert.Contains(log, Function(l) l.Contains("コピー失敗(2行目)"))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub Run_SearchesSubfoldersOnlyWhenSet_AndLogsAndCountsInvalidRows()
        Ui.Run(
            Sub()
                Files(src, "top.txt", Path.Combine("sub", "deep.txt"))
                ' Rows 2 to 4 are invalid: an empty search name, a missing source folder and a
                ' missing destination folder.
                Dim form = ShowForm1({"コピー", "*.txt", src, dst, "検索しない", ""},
                                     {"移動", "", src, dst, "検索しない", ""},
                                     {"移動", "*.txt", Path.Combine(root, "none"), dst, "検索しない", ""},
                                     {"コピー", "*.txt", src, Path.Combine(root, "none"), "検索しない", ""})
                Options(form).CheckBox_CopyDayOn.Checked = False
                RunNow(form)
                ' Subfolder search is off, so only top.txt is copied, not sub/deep.txt.
                Assert.Equal({"top.txt"}, Listed(dst))
                Assert.StartsWith("正常終了(3件のエラー検出。エラーログ参照。) - ", form.StatusLabel1.Text)
                ' Keeps the log text after " - " and before 「, leaving the kind of error and its
                ' row.
                Assert.Equal({"検索ファイル名不正(2行目)", "移動元フォルダ不正(3行目)", "移動先フォルダ不正(4行目)"},
                             LogLines().Select(Function(l) l.Substring(l.IndexOf(" - ") + 3).Split("「"c)(0)))

                form.DataGridView1(4, 0).Value = "検索する"
                ' Each RemoveAt(1) shifts the next row up, so three calls remove the three invalid
                ' rows.
                form.DataGridView1.Rows.RemoveAt(1)
                form.DataGridView1.Rows.RemoveAt(1)
                form.DataGridView1.Rows.RemoveAt(1)
                ' Deleting top.txt avoids a clash on the rerun, which now also copies deep.txt
                ' into dst itself, with no subfolder.
                File.Delete(Path.Combine(dst, "top.txt"))
                RunNow(form)
                Assert.Equal({"deep.txt", "top.txt"}, Listed(dst))
                form.Dispose()
            End Sub)
    End Sub

    <Runtime.InteropServices.DllImport("libc")>
    Private Shared Function setfsuid(uid As Integer) As Integer
    End Function

    <Fact>
    Sub Run_ASubfolderThatCannotBeReadFailsItsRowAlone()
        Ui.Run(
            Sub()
                Files(src, "a.txt", "b.log")
                Dim denied = Path.Combine(src, "sub", "denied")
                Directory.CreateDirectory(denied)
                Dim form = ShowForm1({"コピー", "*.txt", src, dst, "検索する", ""},
                                     {"移動", "*.log", src, dst, "検索しない", ""})
                ' The denied folder is made unreadable, and the log writable for all, so the run
                ' can still append to it under another user.
                Process.Start("chmod", "000 " & denied).WaitForExit()
                Process.Start("chmod", "666 " & ErrLogFile).WaitForExit()
                ' Root reads any folder: the UI thread, which searches, takes another user's file rights for the run.
                setfsuid(65534)
                Try
                    RunNow(form)
                Finally
                    ' Restoring uid 0 and the folder's rights comes first, so the checks and
                    ' Dispose can read and delete them.
                    setfsuid(0)
                    Process.Start("chmod", "755 " & denied).WaitForExit()
                End Try
                ' The row whose search fails copies nothing, while the next row still moves b.log.
                Assert.Equal({"b.log"}, Listed(dst))
                Assert.StartsWith("正常終了(1件のエラー検出。エラーログ参照。) - ", form.StatusLabel1.Text)
                Assert.Contains("検索失敗(1行目)", LogLines().Single())
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub Run_CancelStopsAfterTheCurrentFile()
        Ui.Run(
            Sub()
                Files(src, "1.txt", "2.txt", "3.txt", "4.txt")
                Dim form = ShowForm1({"移動", "*.txt", src, dst, "検索しない", ""})
                ' Cancel is pressed when the progress label reaches the second of four files; the
                ' extra OK answers the message that follows.
                AddHandler form.Label_RIProgress.TextChanged, Sub() If form.Label_RIProgress.Text = "(2/4)" Then form.Button_RICancel.PerformClick()
                RunNow(form, Press("OK"))
                Assert.StartsWith("実行キャンセル - ", form.StatusLabel1.Text)
                ' The run stops after the current file, so two files are moved and two remain.
                Assert.Equal(2, Listed(dst).Length)
                Assert.Equal(2, Listed(src).Count(Function(f) f.EndsWith(".txt")))
                Assert.True(form.Button_Run.Enabled)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub Run_StartedFromTheRunButton_LeavesTheGridTakingKeys()
        Ui.Run(
            Sub()
                Files(src, "a.txt")
                Dim form = ShowForm1({"コピー", "*.txt", src, dst, "検索しない", ""})
                form.Button_Run.Focus()
                ' Events are pumped until the button really has focus, so the focus move checked
                ' below is caused by the run.
                Pump(Function() form.Button_Run.Focused)
                Assert.True(form.Button_Run.Focused)
                RunNow(form)
                Assert.True(form.DataGridView1.Focused)
                form.Dispose()
            End Sub)
    End Sub

    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XDefaultRootWindow(display As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XTranslateCoordinates(display As IntPtr, source As IntPtr, target As IntPtr, x As Integer, y As Integer, ByRef targetX As Integer, ByRef targetY As Integer, ByRef child As IntPtr) As Boolean
    End Function
    <Runtime.InteropServices.DllImport("libX11")>
    Private Shared Function XCloseDisplay(display As IntPtr) As Integer
    End Function

    ''' <summary>The control whose window the X server shows topmost at a point of the screen, where a click would go.</summary>
    Private Shared Function ControlShownAt(point As Drawing.Point) As Control
        Dim display = XOpenDisplay(IntPtr.Zero)
        Dim root = XDefaultRootWindow(display)
        Dim window = root, child As IntPtr, x, y As Integer
        ' Each call gives the child window of window that contains the point, and the loop
        ' descends until there is none, reaching the deepest, topmost window at that point.
        While XTranslateCoordinates(display, root, window, point.X, point.Y, x, y, child) AndAlso child <> IntPtr.Zero
            window = child
        End While
        XCloseDisplay(display)
        ' Maps the X window back to the WinForms control that owns it.
        Return Control.FromChildHandle(window)
    End Function

    <Fact>
    Sub AfterTheTrayTheRunPanelAndItsCancelButtonAreShownAboveTheGrid()
        Ui.Run(
            Sub()
                Files(src, "1.txt", "2.txt")
                Dim form = ShowForm1({"コピー", "*.txt", src, dst, "検索しない", ""})
                ThroughTheTray(form)
                Dim shown As Control = Nothing
                ' The hit test is taken mid-run, at the second of two files, while the running
                ' panel is showing.
                AddHandler form.Label_RIProgress.TextChanged, Sub() If form.Label_RIProgress.Text = "(2/2)" Then shown = ControlShownAt(form.Button_RICancel.PointToScreen(New Drawing.Point(5, 5)))
                RunNow(form)
                Assert.Same(form.Button_RICancel, shown)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub Run_WithNoValidRow_ShowsAMessage_OpensTheLog_TurnsAutoRunOff()
        Ui.Run(
            Sub()
                Dim opened = RecordOpened()
                Dim form = ShowForm1({"移動", "", src, dst, "検索しない", ""})
                ' With no valid row the run ends abnormally, opens the log through xdg-open with
                ' its full path, turns auto run off and leaves the grid enabled.
                RunNow(form, Press("OK"))
                Assert.StartsWith("異常終了 - ", form.StatusLabel1.Text)
                Assert.Equal(Path.GetFullPath(ErrLogFile), WaitFor(opened))
                Assert.True(form.RadioButton_AutoRunOff.Checked)
                Assert.True(form.DataGridView1.Enabled)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub TheErrorLogOpensInTheDesktopsViewer_AndIsEmptiedAfterAQuestion()
        Ui.Run(
            Sub()
                Dim opened = RecordOpened()
                Dim form = ShowForm1()
                File.WriteAllText(ErrLogFile, "error" & vbCrLf)
                form.Button_ErrLog.PerformClick()
                Assert.Equal(Path.GetFullPath(ErrLogFile), WaitFor(opened))

                ' Cancel keeps the log; OK empties it to zero length and reports this in the
                ' status.
                [Step](AddressOf form.Button_LogDelete.PerformClick, Press("Cancel"))
                Assert.Equal("error" & vbCrLf, File.ReadAllText(ErrLogFile))
                [Step](AddressOf form.Button_LogDelete.PerformClick, Press("OK"))
                Assert.Equal("", File.ReadAllText(ErrLogFile))
                Assert.StartsWith("エラーログを削除しました。", form.StatusLabel1.Text)
                form.Dispose()
            End Sub)
    End Sub

End Class
