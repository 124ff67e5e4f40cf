''' <summary>
''' Tests how Form1 keeps named rule sets in Settings.ini, one SaveData section per set, numbered
''' from 0 in the order of ComboBox_SaveName, with the count in AppSettings SaveCount. Each test
''' drives the form's buttons and Ctrl+S through Step, which answers each modal dialog in turn, and
''' then reads the file back through Saved. Ui.Run deletes Settings.ini before and after each test,
''' so every test starts with no saved sets.
''' </summary>
Public Class SaveTests

    ''' <summary>
    ''' Grid rows in column order: mode, pattern, source, destination, subfolder and sort. RowB's
    ''' destination is empty, and Column reads an empty cell as "", so a round trip must keep it
    ''' empty.
    ''' </summary>
    Private Shared ReadOnly RowA As String() = {"移動", "a.txt", "/a", "/x", "検索しない", "1"}
    Private Shared ReadOnly RowB As String() = {"削除", "b.txt", "/b", "", "検索する", "2"}

    ''' <summary>
    ''' Reads a key of set number section, so Saved(1, "SaveName") reads section SaveData1.
    ''' </summary>
    Private Shared Function Saved(section As Integer, key As String) As String
        Return Ini.GetPrivateProfileStringSs("SaveData" & section, key, IniFile)
    End Function

    ''' <summary>
    ''' Clicks the new-save button and answers its dialogs in the order given; Step fails if an
    ''' answer is left unused or an extra dialog opens.
    ''' </summary>
    Private Shared Sub SaveNew(form As Form1, ParamArray dialogs As Action(Of Form)())
        [Step](AddressOf form.Button_NewFile.PerformClick, dialogs)
    End Sub

    ''' <summary>
    ''' Selects the set at index, then reads it, answering its one confirmation with OK.
    ''' </summary>
    Private Shared Sub Load(form As Form1, index As Integer)
        form.ComboBox_SaveName.SelectedIndex = index
        [Step](AddressOf form.Button_ReadFile.PerformClick, Press("OK"))
    End Sub

    <Fact>
    Sub SavedRuleSetsAreSavedNewOverwrittenLoadedAndDeleted()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                SaveNew(form, Type("一つ目", "OK"))
                Assert.Equal("一つ目", Saved(0, "SaveName"))
                Assert.Equal("a.txt", Saved(0, "FindFileName0"))

                form.DataGridView1(1, 0).Value = "second.txt"
                SaveNew(form, Type("二つ目", "OK"))
                ' The overwrite below lands in SaveData1, not SaveData0, so the second new save
                ' leaves its own set current.
                form.DataGridView1(1, 0).Value = "changed.txt"
                [Step](AddressOf form.Button_OverwriteSave.PerformClick, Press("OK"))
                Assert.Equal("changed.txt", Saved(1, "FindFileName0"))
                form.DataGridView1(1, 0).Value = "ctrl-s.txt"
                ' Ctrl+S reaches Form1_KeyDown, which overwrites the current set as the button
                ' does and asks the same single confirmation.
                [Step](Sub() Key(form, Keys.S Or Keys.Control), Press("OK"))
                Assert.Equal("ctrl-s.txt", Saved(1, "FindFileName0"))

                Load(form, 0)
                Assert.Equal({"a.txt"}, Column(form, 1))
                ' After a load there is nothing to undo, and LoadData holds the index of the set
                ' last read.
                Assert.False(form.ToolStripButton_Undo.Enabled)
                Assert.Equal(0, Ini.GetPrivateProfileInt("AppSettings", "LoadData", -1, IniFile))

                form.ComboBox_SaveName.SelectedIndex = 0
                ' Deleting set 0 moves the second set down into SaveData0 and lowers SaveCount
                ' from 2 to 1.
                [Step](AddressOf form.Button_DeleteFile.PerformClick, Press("OK"))
                Assert.Equal(1, Ini.GetPrivateProfileInt("AppSettings", "SaveCount", -1, IniFile))
                Assert.Equal("二つ目", Saved(0, "SaveName"))
                Load(form, 0)
                ' The set now at index 0 holds the Ctrl+S value, not the earlier overwrite.
                Assert.Equal({"ctrl-s.txt"}, Column(form, 1))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub NewSave_AUsedNameIsRefusedAndAskedAgain_ABlankNameOrCancelWritesNothing()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                SaveNew(form, Type("set", "OK"))
                ' A snapshot taken after the first save, to show that the blank name and the
                ' Cancel below write nothing.
                Dim before = File.ReadAllText(IniFile)
                ' A name of spaces only ends the save with the status text checked below.
                SaveNew(form, Type("   ", "OK"))
                Assert.Equal("新規保存を取り消しました。", form.StatusLabel1.Text)
                SaveNew(form, Press("Cancel"))
                Assert.Equal(before, File.ReadAllText(IniFile))

                ' Reusing "set" is refused with a message, answered with OK, and the name dialog
                ' opens again; "other" is then saved as the second set.
                SaveNew(form, Type("set", "OK"), Press("OK"), Type("other", "OK"))
                Assert.Equal({"set", "other"}, {Saved(0, "SaveName"), Saved(1, "SaveName")})
                Assert.Equal(2, Ini.GetPrivateProfileInt("AppSettings", "SaveCount", -1, IniFile))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub ASetSavedAndLoadedAgain_GivesTheSameRowsAndSettings()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB)
                Dim ard = DirectCast(Member(form, "ard"), AutoRunDialog)
                Dim options = DirectCast(Member(form, "moDialog"), MoveOptionDialog)
                ard.RadioButton_Week.Checked = True
                ard.NumericUpDown_Hour.Value = 7
                ard.NumericUpDown_Min.Value = 45
                ard.DateTimePicker.Value = New Date(2026, 3, 9)
                ard.CheckBox_Wed.Checked = True
                form.RadioButton_AutoRunOff.Checked = False
                form.RadioButton_AutoRunOn.Checked = True
                options.CheckBox_MoveRenameOn.Checked = False
                options.CheckBox_CopyRenameOn.Checked = True
                options.CheckBox_CopyDayOn.Checked = False
                options.CheckBox_RubbishBin.Checked = False
                options.MoveColor.BackColor = Drawing.Color.Red
                options.CopyColor.BackColor = Drawing.Color.Green
                options.DeleteColor.BackColor = Drawing.Color.Blue
                options.RadioButton_CellWidthManual.Checked = True
                ' With manual widths the grid does no auto sizing, so this width holds until it is
                ' saved.
                form.DataGridView1.Columns(1).Width = 222
                SaveNew(form, Type("all", "OK"))
                form.Dispose()

                ' A new form with no rows given, so everything checked below comes from the set
                ' saved in Settings.ini.
                form = ShowForm1()
                ard = DirectCast(Member(form, "ard"), AutoRunDialog)
                options = DirectCast(Member(form, "moDialog"), MoveOptionDialog)
                For c = 0 To 5
                    Assert.Equal({RowA(c), RowB(c)}, Column(form, c))
                Next
                Assert.True(form.RadioButton_AutoRunOn.Checked)
                Assert.False(form.DataGridView1.Enabled)
                Assert.True(ard.RadioButton_Week.Checked)
                Assert.Equal({7D, 45D}, {ard.NumericUpDown_Hour.Value, ard.NumericUpDown_Min.Value})
                Assert.Equal(New Date(2026, 3, 9), ard.DateTimePicker.Value.Date)
                Assert.Equal({False, False, False, True, False, False, False},
                             {ard.CheckBox_Sun, ard.CheckBox_Mon, ard.CheckBox_Tue, ard.CheckBox_Wed, ard.CheckBox_Thu, ard.CheckBox_Fri, ard.CheckBox_Sat}.Select(Function(b) b.Checked))
                Assert.Equal({False, True, False, False},
                             {options.CheckBox_MoveRenameOn, options.CheckBox_CopyRenameOn, options.CheckBox_CopyDayOn, options.CheckBox_RubbishBin}.Select(Function(b) b.Checked))
                Assert.Equal({Drawing.Color.Red.ToArgb(), Drawing.Color.Green.ToArgb(), Drawing.Color.Blue.ToArgb()},
                             {options.MoveColor, options.CopyColor, options.DeleteColor}.Select(Function(p) p.BackColor.ToArgb()))
                ' Cell (0, 1) is RowB's mode cell, and its colour comes from DeleteColor, here
                ' Blue.
                Assert.Equal(Drawing.Color.Blue.ToArgb(), form.DataGridView1(0, 1).Style.BackColor.ToArgb())
                Assert.True(options.RadioButton_CellWidthManual.Checked)
                Assert.Equal(222, form.DataGridView1.Columns(1).Width)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub Delete_RenumbersTheLaterSets_SoEachLoadsUnderItsNewNumber()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                ' Four sets, s0 to s3, each saved with its own name as the pattern, so a loaded
                ' grid shows which set it came from.
                For Each name In {"s0", "s1", "s2", "s3"}
                    form.DataGridView1(1, 0).Value = name & ".txt"
                    SaveNew(form, Type(name, "OK"))
                Next
                form.ComboBox_SaveName.SelectedIndex = 1
                [Step](AddressOf form.Button_DeleteFile.PerformClick, Press("Cancel"))
                Assert.Equal(4, form.ComboBox_SaveName.Items.Count)
                form.ComboBox_SaveName.SelectedIndex = 1
                [Step](AddressOf form.Button_DeleteFile.PerformClick, Press("OK"))

                Assert.Equal(3, Ini.GetPrivateProfileInt("AppSettings", "SaveCount", -1, IniFile))
                ' Once the later sets have moved down by one, the last section is removed rather
                ' than left behind.
                Assert.False(Ini.IsExistsPrivateProfileSection("SaveData3", IniFile))
                ' With s1 gone, s2 loads under number 1 and s3 under 2, each with its own name and
                ' pattern.
                For Each expected In {(0, "s0"), (1, "s2"), (2, "s3")}
                    Load(form, expected.Item1)
                    Assert.Equal(expected.Item2, form.ComboBox_SaveName.Text)
                    Assert.Equal({expected.Item2 & ".txt"}, Column(form, 1))
                Next
                form.Dispose()
            End Sub)
    End Sub

End Class
