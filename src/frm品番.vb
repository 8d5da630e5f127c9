''' <summary>
''' A picker dialog that shows a caller-supplied DataTable in a read-only grid and reports the
''' chosen row's JAN column through glngOutJan. F12 or the select button reads the highlighted row
''' and closes the form. F1 or the exit button sets glngOutJan to 0 and closes, so 0 marks a cancel.
''' </summary>
Public Class frm品番
    Public glngOutJan As Long = 0      '選択商品コード

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dtb">表示する商品データ</param>
    Public Sub New(dtb As DataTable)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 初期化を InitializeComponent() 呼び出しの後で追加します。
        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterParent
            ' KeyPreview lets frm_KeyDown see function keys even while the grid has focus.
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End With

        With DataGridView1
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .ReadOnly = True
            ' Full-row selection with MultiSelect off keeps SelectedRows to at most one row, the
            ' one btnSelect_Click reads.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect            'DataGridView選択方法変更
            .ScrollBars = ScrollBars.Vertical
            '読込データ設定
            .DataSource = dtb
        End With
    End Sub

    ''' <summary>
    ''' LOADイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントデータを格納しているオブジェクト</param>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me
            .lblMessage.Text = ""
        End With

    End Sub

    ''' <summary>
    ''' SHOWNイベント
    ''' </summary>
    Private Sub frm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' KEYDOWNイベント
    ''' </summary>
    Private Sub frm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                '  戻る F1　Function Key
                Call btnExit_Click(sender, e)
            ' F5 through F9 and Shift are matched but do nothing.
            Case Keys.F5
            Case Keys.F7
            Case Keys.F8
            Case Keys.F9
            Case Keys.F12
                ' 選択 F12　Function Key
                Call btnSelect_Click(sender, e)

            Case Keys.ShiftKey
        End Select


    End Sub

    ''' <summary>
    ''' 戻るボタン押下処理
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        glngOutJan = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' 選択ボタン押下処理
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click

        ' An empty table leaves nothing selected, so the dialog stays open and glngOutJan keeps
        ' its value.
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The DataTable needs a column named JAN; a value of "4901234567890" becomes that
            ' Long.
            glngOutJan = CLng(DataGridView1.SelectedRows(0).Cells("JAN").Value)
            Me.Close()
        End If

    End Sub


End Class
