''' <summary>Minimizing and maximizing need the window manager that .ci/run starts, as a desktop has one.</summary>
Public Class WindowTests

    ''' <summary>
    ''' One row, whose mode cell is coloured by CopyColor, as the first test checks.
    ''' </summary>
    Private Shared ReadOnly Row As String() = {"コピー", "a.txt", "/a", "/x", "検索しない", "1"}

    <Fact>
    Sub OptionsDialog_ColoursRecolourTheGrid_WidthsAutomaticOrManual_EscapeCloses()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(Row)
                Dim options = DirectCast(Member(form, "moDialog"), MoveOptionDialog)
                ' There are three answers, used in turn. The first acts on the options dialog and
                ' raises ModeColor_Click, and the second answers that handler's own dialog with
                ' OK. The third runs once the options dialog is on top again.
                [Step](AddressOf form.Button_MoveOption.PerformClick,
                       Sub(dialog)
                           options.CopyColor.BackColor = Drawing.Color.Red
                           Raise(dialog, "ModeColor_Click", options.CopyColor, EventArgs.Empty)
                       End Sub,
                       Press("OK"),
                       Sub(dialog)
                           ' The grid is recoloured while the options dialog is still open.
                           Assert.Equal(Drawing.Color.Red.ToArgb(), form.DataGridView1(0, 0).Style.BackColor.ToArgb())
                           options.TabControl1.SelectedTab = options.TabPage2
                           options.Button_ModeColorDef.PerformClick()
                           options.RadioButton_CellWidthManual.Checked = True
                           Raise(dialog, "MoveOptionDialog_KeyDown", dialog, New KeyEventArgs(Keys.Escape))
                       End Sub)
                ' After the default button and the close, both CopyColor and the grid's mode cell
                ' are Gold.
                Assert.False(options.Visible)
                Assert.Equal(Drawing.Color.Gold, options.CopyColor.BackColor)
                Assert.Equal(Drawing.Color.Gold, form.DataGridView1(0, 0).Style.BackColor)
                Assert.Equal(DataGridViewAutoSizeColumnsMode.None, form.DataGridView1.AutoSizeColumnsMode)
                ' Width modes still apply with the dialog closed: manual gives no auto sizing, and
                ' auto gives AllCells.
                options.RadioButton_CellWidthAuto.Checked = True
                Assert.Equal(DataGridViewAutoSizeColumnsMode.AllCells, form.DataGridView1.AutoSizeColumnsMode)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub MinimizingHidesBehindTheTrayIcon_ItsClickAndMenuBringItBackOrClose()
        Ui.Run(
            Sub()
                Dim form = ShowForm1()
                ' The form is hidden through window messages after the minimize, so Pump handles
                ' them for up to two seconds until it is hidden.
                Dim minimize = Sub()
                                   form.WindowState = FormWindowState.Minimized
                                   Pump(Function() Not form.Visible)
                                   Assert.False(form.Visible)
                                   Assert.True(form.NotifyIcon1.Visible)
                               End Sub
                minimize()
                ' A right click on the tray icon leaves the window hidden; only the left click
                ' below brings it back.
                Raise(form, "NotifyIcon1_MouseClick", form.NotifyIcon1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                Assert.False(form.Visible)
                Raise(form, "NotifyIcon1_MouseClick", form.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                ' The window comes back at Normal, and the tray icon is hidden again.
                Assert.True(form.Visible)
                Assert.Equal(FormWindowState.Normal, form.WindowState)
                Assert.False(form.NotifyIcon1.Visible)

                minimize()
                form.TaskTrayMenu_FormShow.PerformClick()
                Assert.True(form.Visible)
                minimize()
                ' The end item asks first; Yes closes the form and disposes it.
                [Step](AddressOf form.TaskTrayMenu_End.PerformClick, Press("Yes"))
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Sub AnEditBeforeMinimizingIsStillThereWhenTheTrayIconBringsTheWindowBack()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(Row)
                [Step](AddressOf form.Button_NewFile.PerformClick, Type("set", "OK"))
                ' The edit goes through the editing control and is committed, as a user types it.
                TypeInto(form, 5, 0, "9")
                ThroughTheTray(form)
                ' DataGridView1_CellEndEdit records its undo entry through BeginInvoke, so this
                ' lets that posted call run before the check.
                Application.DoEvents()
                Assert.True(form.Visible)
                Assert.Equal({"9"}, Column(form, 5))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub CloseAsksFirst_WritesTheWindowState_BoundsAfterAResize()
        Ui.Run(
            Sub()
                Dim form = ShowForm1()
                ' Answering No to the close question keeps the form, and the stored window state
                ' reads "0".
                [Step](AddressOf form.Button_End.PerformClick, Press("No"))
                Assert.False(form.IsDisposed)
                Assert.Equal("0", Ini.GetPrivateProfileStringSs("AppSettings", "Form_WindowState", IniFile))

                form.SetDesktopBounds(30, 40, 750, 350)
                ' Raise calls the ResizeEnd handler, which writes the new bounds to AppSettings.
                Raise(form, "Form1_ResizeEnd", form, EventArgs.Empty)
                Assert.Equal({"30", "40", "750", "350"}, {"Form_Left", "Form_Top", "Form_Width", "Form_Height"}.Select(Function(k) Ini.GetPrivateProfileStringSs("AppSettings", k, IniFile)))

                ' A different value is written first, so the "0" read after closing must come from
                ' the close itself.
                Ini.WritePrivateProfileString("AppSettings", "Form_WindowState", "9", IniFile)
                [Step](AddressOf form.Button_End.PerformClick, Press("Yes"))
                Assert.True(form.IsDisposed)
                Assert.Equal("0", Ini.GetPrivateProfileStringSs("AppSettings", "Form_WindowState", IniFile))
            End Sub)
    End Sub

    <Fact>
    Sub Close_IsRefusedWhileARunIsInProgress()
        Ui.Run(
            Sub()
                Dim form = ShowForm1()
                ' The private running flag is set as it is during a run, and the Close is then
                ' answered by a message with OK.
                SetMember(form, "running", True)
                [Step](AddressOf form.Close, Press("OK"))
                Assert.False(form.IsDisposed)
                Assert.True(form.Visible)
                form.Dispose()
            End Sub)
    End Sub

End Class
