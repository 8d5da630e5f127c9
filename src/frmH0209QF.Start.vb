' Sets up and tears down this form around a shared database object that a caller may pass in or
' that Load creates. Load records the connection's starting state, runs startup in new-entry mode,
' then builds the screen definition, header, function-key panel and multi-row settings. Shown
' resets the screen, applies function-key rules, draws the header and then runs database setup.
' FormClosed writes the operator, level and CSV path back to the XML settings, runs common
' shutdown, and closes the connection only if it was closed when the form loaded.
Option Strict On
Option Explicit On

Imports clsCommDB

Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form

    '各種担当者等[Key]コントロール

    '店舗コントロール()

    '担当者コントロール
    '仕入先コントロール()

    Private mblnFkeyUse(24) As Boolean

    Private mctrlKey(10) As Control
    ''' <summary>
    ''' Set to 1 for new entry and to 0 for any other mode.
    ''' </summary>
    Private mintNewDenp As Integer = 0  '0:新規以外、1:新規

    Private mblnDoubleAction As Boolean = False
    Private mblnModeASP As Boolean = False
    Private mblnDelete As Boolean = False '削除処理

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The KUBUN combo stays hidden from the start.
        cboKUBUN.FlatStyle = FlatStyle.Popup
        cboKUBUN.Visible = False
        cbo着時刻.FlatStyle = FlatStyle.Popup

    End Sub

    Public Sub New(ByVal strArg As String)

        Call Me.New()


        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Public Sub New(ByVal objCommDB As mclsCommDB)

        ' A passed-in object is kept, so Load does not create a new one.
        Call Me.New()

        gobjCommDB = objCommDB

    End Sub

    Public Sub New(ByVal objCommDB As mclsCommDB, ByVal strArg As String)

        Call Me.New()

        gobjCommDB = objCommDB

    End Sub

    '================================================================================
    '   機能：フォームロードのイベント
    '   引数：なし
    '   戻値：なし
    '  機能：
    '  備考：
    '================================================================================
    Private Sub frmH0209QF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If gobjCommDB Is Nothing Then
            gobjCommDB = New mclsCommDB
        End If

        ' The closing handler compares against this saved state.
        mIniCnnState = gobjCommDB.mcnnMate.State
        '新規処理
        genmMode = 処理Mode.新規
        ' If startup fails, End stops the whole program at once, so nothing after this runs.
        If fncStartMain() = False Then End

        'XMLより、画面定義データを取得する処理
        subXml_画面定義_Read()

        'ヘッダパネルの初期化
        subInit_HeadPanel()

        'ファンクションパネルの初期化
        subInit_FuncPanel(mblnFkeyUse)

        ''コントロールプロパティ
        Call subSet_MrsPropaty()    'マルチロー

        mblnModeASP = False
        ' A system type of 1 turns on ASP mode; any other value leaves it off.
        If gobjCommDB.gintSYS_TYPE = 1 Then
            mblnModeASP = True
        End If
    End Sub

    '================================================================================
    '   機能：フォームShownのイベント
    '   引数：なし
    '   戻値：なし
    '  機能：
    '  備考：
    '================================================================================
    Private Sub frmH0209QF_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        '初期化
        sub画面初期化(True)
        'Fキー項目制御
        subFkey_Function()

        CntHP.mcntHP_Disp()    'ヘッダー表示
        ' Repainting first makes the header visible before the database setup starts.
        Refresh()         '強制再描画
        subInitDB()
    End Sub


    Private Sub frmH0209QF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        gobjCommDB.Xml初期設定.Xml担当者 = glngIni担当者.ToString
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        '終了処理
        gobjCommDB.psb共通終了()
        ' A connection that was already open at load, for example one shared by the caller, is
        ' left open.
        If mIniCnnState = ConnectionState.Closed Then
            gobjCommDB.mcnnMate.Close()
        End If
    End Sub

End Class
