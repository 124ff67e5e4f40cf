''' <summary>
''' Lets the user pick the background colours that mark move, copy and delete rows in the mode
''' column of the Form1 grid it was given, and switch that grid's column auto-sizing. Each colour
''' change or reset repaints every matching mode cell from the three picture boxes' current colours.
''' The Escape key is routed to the close button.
''' </summary>
Public Class MoveOptionDialog
    Dim f As Form1

    Sub New(ByVal form As Form1)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        f = form
        ' Only the picture boxes get their defaults here; grid cells are not repainted until a
        ' colour is picked or reset.
        SetDefColor()
        StartPosition = FormStartPosition.CenterParent
    End Sub

    'ModeColor内のピクチャーボックスをクリックして色を変更する
    Private Sub ModeColor_Click(sender As Object, e As EventArgs) Handles MoveColor.Click, CopyColor.Click, DeleteColor.Click
        Dim pictureBox As PictureBox = DirectCast(sender, PictureBox)
        Dim cd As New ColorDialog
        cd.Color = pictureBox.BackColor
        ' The result is ignored, so if the dialog is cancelled the colour is unchanged.
        cd.ShowDialog()
        pictureBox.BackColor = cd.Color

        Form1ModeColorSet()
    End Sub

    '色の初期化
    Private Sub Button_ModeColorDef_Click(sender As Object, e As EventArgs) Handles Button_ModeColorDef.Click
        SetDefColor()
        Form1ModeColorSet()
    End Sub

    '色をForm1に設定する
    Private Sub Form1ModeColorSet()
        For i = 0 To f.DataGridView1.RowCount - 1
            ' Cells with any other value keep their current style.
            Dim cellVal = f.DataGridView1(Form1.COLUMN_MODE, i).Value

            If cellVal = "移動" Then
                f.DataGridView1(Form1.COLUMN_MODE, i).Style.BackColor = MoveColor.BackColor
                ' The selection colour is set too, so the mode colour stays visible on selected
                ' rows.
                f.DataGridView1(Form1.COLUMN_MODE, i).Style.SelectionBackColor = MoveColor.BackColor
            ElseIf cellVal = "コピー" Then
                f.DataGridView1(Form1.COLUMN_MODE, i).Style.BackColor = CopyColor.BackColor
                f.DataGridView1(Form1.COLUMN_MODE, i).Style.SelectionBackColor = CopyColor.BackColor
            ElseIf cellVal = "削除" Then
                f.DataGridView1(Form1.COLUMN_MODE, i).Style.BackColor = DeleteColor.BackColor
                f.DataGridView1(Form1.COLUMN_MODE, i).Style.SelectionBackColor = DeleteColor.BackColor
            End If
        Next i
    End Sub

    '初期値設定
    Private Sub SetDefColor()
        MoveColor.BackColor = Color.SkyBlue
        CopyColor.BackColor = Color.Gold
        DeleteColor.BackColor = Color.Salmon
    End Sub

    'セル幅の自動調整
    Private Sub RadioButton_CellWidthAuto_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_CellWidthAuto.CheckedChanged
        ' This handler can fire during InitializeComponent, before the form reference is assigned.
        If f Is Nothing Then Exit Sub
        If RadioButton_CellWidthAuto.Checked Then
            f.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Else
            f.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        End If
    End Sub

    Private Sub MoveOptionDialog_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape 'エスケープキー
                ' Closing goes through the button's own handler rather than a separate close path.
                Button_Close.PerformClick()
                Return
        End Select
    End Sub

End Class
