''' <summary>
''' Tests what a start does: it creates ErrLog.txt and Settings.ini with SaveCount 0, shows the form
''' at its minimum size when no bounds are stored, restores bounds written under AppSettings, and
''' reloads the set that was last read, not the one saved last.
''' </summary>
Public Class StartTests

    <Fact>
    Sub StartCreatesSettingsAndLog_RestoresBounds_AndReloadsTheLastLoadedSet()
        Ui.Run(
            Sub()
                Dim form = ShowForm1()
                Assert.True(File.Exists(ErrLogFile))
                Assert.Equal(0, Ini.GetPrivateProfileInt("AppSettings", "SaveCount", -1, IniFile))
                Assert.Equal(form.MinimumSize, form.Size)
                Assert.StartsWith("Ver.", form.Label_Version.Text)

                form.DataGridView1.Rows.Add("移動", "*.txt", "/src", "/dst", "検索しない", "1")
                [Step](AddressOf form.Button_NewFile.PerformClick, Type("first", "OK"))
                form.DataGridView1(1, 0).Value = "*.log"
                [Step](AddressOf form.Button_NewFile.PerformClick, Type("second", "OK"))
                ' Reading set 0 records it as the last loaded set, although "second" was saved
                ' after it.
                form.ComboBox_SaveName.SelectedIndex = 0
                [Step](AddressOf form.Button_ReadFile.PerformClick, Press("OK"))
                form.Dispose()

                ' The bounds are written between the two starts, so the second form can only take
                ' them from the file.
                Ini.WritePrivateProfileString("AppSettings", "Form_Left", "60", IniFile)
                Ini.WritePrivateProfileString("AppSettings", "Form_Top", "70", IniFile)
                Ini.WritePrivateProfileString("AppSettings", "Form_Width", "800", IniFile)
                Ini.WritePrivateProfileString("AppSettings", "Form_Height", "400", IniFile)
                form = ShowForm1()
                Assert.Equal(New Drawing.Rectangle(60, 70, 800, 400), form.DesktopBounds)
                Assert.Equal("first", form.ComboBox_SaveName.Text)
                ' RowCount 2 is the one data row of "first" plus the placeholder row.
                Assert.Equal(2, form.DataGridView1.RowCount)
                Assert.Equal("*.txt", form.DataGridView1(1, 0).Value)
                form.Dispose()
            End Sub)
    End Sub

End Class
