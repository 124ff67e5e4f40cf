''' <summary>
''' Dialog that turns the day and week group boxes on or off to match whichever of four run-mode
''' radio buttons is checked.
''' </summary>
Public Class AutoRunDialog
    Sub New()
        InitializeComponent()
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' Once and Month enable only the day group, Week enables only the week group, and EveryTime
    ''' disables both; if no button is checked, both groups keep their current state.
    ''' </summary>
    Private Sub AutoRunModeSwitching()
        If Me.RadioButton_Once.Checked Then '一回のみ実行
            Me.GroupBox_Day.Enabled = True
            Me.GroupBox_Week.Enabled = False
        ElseIf Me.RadioButton_EveryTime.Checked Then '周期実行
            Me.GroupBox_Day.Enabled = False
            Me.GroupBox_Week.Enabled = False
        ElseIf Me.RadioButton_Week.Checked Then '毎週実行
            Me.GroupBox_Day.Enabled = False
            Me.GroupBox_Week.Enabled = True
        ElseIf Me.RadioButton_Month.Checked Then '毎月実行
            Me.GroupBox_Day.Enabled = True
            Me.GroupBox_Week.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecking a button also raises CheckedChanged, so one switch can call this more than once;
    ''' each call reads only the current Checked states, so repeated calls give the same result.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Once.CheckedChanged, RadioButton_Week.CheckedChanged, RadioButton_Month.CheckedChanged, RadioButton_EveryTime.CheckedChanged
        AutoRunModeSwitching()
    End Sub

End Class
