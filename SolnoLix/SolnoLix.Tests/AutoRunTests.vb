''' <summary>
''' Tests Form1's auto-run feature: the settings dialog turning it on or off, refusal on an empty
''' grid, and whether a timer tick starts a run under each schedule. Each form test runs inside
''' Ui.Run on a form shown with the given rows. The tests drive the form by raising its private
''' handlers or clicking its buttons, and answer each dialog in order through Step. The schedule
''' test detects a run only by the error log growing, because its grid holds a row that every run
''' logs as invalid.
''' </summary>
Public Class AutoRunTests

    Private Shared ReadOnly Row As String() = {"移動", "*.none", "/", "/", "検索しない", ""}
    ''' <summary>
    ''' The empty search name makes a run log this row as invalid, which is how Tick tells that a
    ''' run took place.
    ''' </summary>
    Private Shared ReadOnly Invalid As String() = {"移動", "", "/", "/", "検索しない", ""}

    ''' <summary>
    ''' Negates Enabled for the grid, the run button, the move option button and the toolbar, in
    ''' that order, so all True means auto run has locked all four.
    ''' </summary>
    Private Shared Function Locked(form As Form1) As Boolean()
        Return {form.DataGridView1.Enabled, form.Button_Run.Enabled, form.Button_MoveOption.Enabled, form.ToolStrip1.Enabled}.Select(Function(e) Not e).ToArray()
    End Function

    <Fact>
    Sub OkInTheAutoRunDialogTurnsAutoRunOnAndLocksTheGrid_AnythingElseLeavesItOff()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(Row)
                Dim click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
                ' The click handler is raised directly with a left click, and the dialog it opens
                ' is answered with its enabling button.
                [Step](Sub() Raise(form, "RadioButton_AutoRunOn_Click", form.RadioButton_AutoRunOn, click), Press("自動実行を有効にして閉じる"))
                Assert.True(form.RadioButton_AutoRunOn.Checked)
                Assert.Equal({True, True, True, True}, Locked(form))
                Assert.True(form.Timer_AutoRun.Enabled)

                ' Turning auto run off must re-enable all four controls and stop the timer.
                [Step](AddressOf form.Button_AutoRunSettings.PerformClick, Press("自動実行を無効にして閉じる"))
                Assert.True(form.RadioButton_AutoRunOff.Checked)
                Assert.Equal({False, False, False, False}, Locked(form))
                Assert.False(form.Timer_AutoRun.Enabled)

                ' Closing the dialog without either button keeps the previous off state.
                [Step](AddressOf form.Button_AutoRunSettings.PerformClick, Sub(dialog) dialog.Close())
                Assert.True(form.RadioButton_AutoRunOff.Checked)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub AutoRun_IsRefusedWithNoRows()
        Ui.Run(
            Sub()
                Dim form = ShowForm1()
                ' With no rows, enabling is refused: a second message box is answered with OK, and
                ' the off button and the stopped timer remain.
                [Step](AddressOf form.Button_AutoRunSettings.PerformClick, Press("自動実行を有効にして閉じる"), Press("OK"))
                Assert.True(form.RadioButton_AutoRunOff.Checked)
                Assert.False(form.Timer_AutoRun.Enabled)
                form.Dispose()
            End Sub)
    End Sub

    ''' <summary>Ticks the auto-run timer once; True when the tick started a run (each run logs its one invalid row).</summary>
    Private Shared Function Tick(form As Form1) As Boolean
        ' A missing log counts as zero lines; the first run of the test creates the log.
        Dim before = If(File.Exists(ErrLogFile), File.ReadAllLines(ErrLogFile).Length, 0)
        Raise(form, "Timer_AutoRun_Tick", form.Timer_AutoRun, EventArgs.Empty)
        Return File.ReadAllLines(ErrLogFile).Length > before
    End Function

    <Fact>
    Sub Timer_RunsWhenTheScheduleMatches_OnceIntervalWeeklyMonthly()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(Row, Invalid)
                Dim ard = DirectCast(Member(form, "ard"), AutoRunDialog)
                Dim atMinute = Sub(time As Date)
                                   ard.NumericUpDown_Hour.Value = time.Hour
                                   ard.NumericUpDown_Min.Value = time.Minute
                               End Sub
                ' Auto run is set on directly and the timer is stopped, so only the test's own
                ' ticks evaluate the schedule.
                form.RadioButton_AutoRunOff.Checked = False
                form.RadioButton_AutoRunOn.Checked = True
                form.Timer_AutoRun.Stop()

                ' Once: the date and minute, whatever the second; auto run is then turned off.
                Dim now = Date.Now
                ard.RadioButton_Once.Checked = True
                ard.DateTimePicker.Value = now.Date.AddDays(1)
                atMinute(now)
                ' A once schedule for tomorrow at the current minute must not run.
                Assert.False(Tick(form))
                ard.DateTimePicker.Value = now.Date
                atMinute(now.AddMinutes(1))
                ' Today at the next minute must not run either; this is asserted only while the
                ' clock is still in the same minute, because a minute boundary crossed meanwhile
                ' would make it match.
                If Date.Now.Minute = now.Minute Then Assert.False(Tick(form))

                ' Weekly, monthly and the interval match on second 0 only, checked in the one second after the coming minute.
                Dim coming = New Date(now.Year, now.Month, now.Day, now.Hour, now.Minute, 0).AddMinutes(1)
                atMinute(coming)
                ard.DateTimePicker.Value = coming.Date
                ard.RadioButton_Week.Checked = True
                Dim days = {ard.CheckBox_Sun, ard.CheckBox_Mon, ard.CheckBox_Tue, ard.CheckBox_Wed, ard.CheckBox_Thu, ard.CheckBox_Fri, ard.CheckBox_Sat}
                ' DayOfWeek counts from Sunday as 0, so this checks the following day; a Wednesday
                ' (3) checks the Thursday box at index 4, and the first weekly tick must not run.
                days((coming.DayOfWeek + 1) Mod 7).Checked = True
                ' Waiting for second 0 of that minute is needed, because the weekly, monthly and
                ' interval schedules match only on second 0.
                While Date.Now < coming
                    Threading.Thread.Sleep(5)
                End While
                Dim ran As New List(Of Boolean) From {Tick(form)}
                ' Checking today's box makes the weekly schedule match.
                days(coming.DayOfWeek).Checked = True
                ran.Add(Tick(form))
                ' The monthly schedule matches on the picker's day, set above to the coming date.
                ard.RadioButton_Month.Checked = True
                ran.Add(Tick(form))
                ard.RadioButton_EveryTime.Checked = True
                ard.NumericUpDown_Hour.Value = 0
                ard.NumericUpDown_Min.Value = 1
                ' An interval of one minute with secCount at 60 makes this tick count a full
                ' interval as elapsed.
                SetMember(form, "secCount", 60)
                ran.Add(Tick(form))
                ' All four ticks must fall in second 0, or the expected results below would not
                ' hold.
                Assert.True(Date.Now.Second = 0, "the ticks took longer than a second")
                Assert.Equal({False, True, True, True}, ran)
                ' The run resets secCount, so the next tick in the same second does not run again.
                Assert.Equal(0, Member(form, "secCount"))
                Assert.False(Tick(form))

                ard.RadioButton_Once.Checked = True
                ard.DateTimePicker.Value = Date.Now.Date
                atMinute(Date.Now)
                ' A once schedule at the current date and minute runs, and then turns auto run
                ' off.
                Assert.True(Tick(form))
                Assert.True(form.RadioButton_AutoRunOff.Checked)
                form.Dispose()
            End Sub)
    End Sub

End Class
