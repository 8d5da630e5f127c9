' Declares the designer-managed half of a Windows Forms entry screen: key-area inputs and lists
' for store, staff and supplier codes, date and slip text boxes, a MultiRow detail grid with its
' template, and tail labels for totals, tax and count. Every control is a WithEvents field, so
' handlers in the partial class can bind through Handles clauses. Dispose releases the designer's
' component container before deferring to the base form. Private fields hold cancel and error
' flags, an XML layout structure and the connection state at startup.
Imports System.Math
Imports clsCommDB
Imports clsSYOHN
Imports clsHACY
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.ActiveReports

Imports Frm受注書類印刷QF

Imports clsTANTO
Imports clsTENPO
Imports clsSIIRE
Imports clsBUMON
Imports clsSYSTM
Imports frmMASTER_GET
Imports frmDENP_GET
Imports FrmPassWard
Imports System.Xml.Serialization
Imports FrmSyohn_Quick
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer created no non-visual components, so the
        ' check is needed; disposing is False on the finalizer path, where managed objects must
        ' not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form still releases its window handle and child controls
        ' after the container is cleared.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind with Handles clauses; assigning a new instance to such a field
    ''' moves those bindings to that instance.
    ''' </summary>
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents lbl処理区分 As System.Windows.Forms.Label
    Friend WithEvents pnlKey As System.Windows.Forms.Panel
    Friend WithEvents lblTenpoCD As System.Windows.Forms.Label
    Friend WithEvents lblTenpoNM As System.Windows.Forms.Label
    Friend WithEvents lblTantoCD As System.Windows.Forms.Label
    Friend WithEvents lblSiireCD As System.Windows.Forms.Label
    Friend WithEvents lblTantoNM As System.Windows.Forms.Label
    Friend WithEvents lblSiireNM As System.Windows.Forms.Label
    Friend WithEvents lblDDate As System.Windows.Forms.Label
    Friend WithEvents lblSDate As System.Windows.Forms.Label
    Friend WithEvents lblDenp As System.Windows.Forms.Label
    ''' <summary>
    ''' NnsTextBox is a custom text box type, used here for the date, slip and code inputs rather
    ''' than the standard TextBox.
    ''' </summary>
    Friend WithEvents txtSDate As NnsTextBox.NnsTextBox
    Friend WithEvents txtDenp As NnsTextBox.NnsTextBox
    Friend WithEvents txtNDate As NnsTextBox.NnsTextBox
    Friend WithEvents lblSOUGAKU As System.Windows.Forms.Label
    Friend WithEvents lbl区分 As System.Windows.Forms.Label
    Friend WithEvents txtTenpo As NnsTextBox.NnsTextBox
    Friend WithEvents txtTanto As NnsTextBox.NnsTextBox
    Friend WithEvents txtSiire As NnsTextBox.NnsTextBox
    Friend WithEvents chkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents lblKOSU As System.Windows.Forms.Label
    Friend WithEvents lblDKEI As System.Windows.Forms.Label
    Friend WithEvents cboKUBUN As System.Windows.Forms.ComboBox
    Friend WithEvents pnlTAIL As System.Windows.Forms.Panel
    Friend WithEvents lblTkosu As System.Windows.Forms.Label
    Friend WithEvents lblTDkei As System.Windows.Forms.Label
    Friend WithEvents cboTenpo As System.Windows.Forms.ComboBox
    Friend WithEvents cboTanto As System.Windows.Forms.ComboBox
    Friend WithEvents cboSiire As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' MultiRow grids lay out each row from a Template object; TemplateDetailInputView1 is the
    ''' template instance declared next to this grid.
    ''' </summary>
    Friend WithEvents mrsMeisai As GrapeCity.Win.MultiRow.GcMultiRow
    Friend WithEvents TemplateDetailInputView1 As TemplateDetailInputView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGoukei As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl着時刻 As System.Windows.Forms.Label
    Friend WithEvents cbo着時刻 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo摘要 As System.Windows.Forms.ComboBox

    ' XMLレイアウトファイル名
    Private Const C_FILE_MyXML As String = "\INI\H0209QF_発注入力.xml"

    '単独Ｆキー使用可否Ｆ(True=使用可,False=使用不可)

    'キャンセルボタン押下フラグ
    Private mblnChk_Cancel As Boolean

    'エラーフラグ
    Private mblnERR_On As Boolean

    '直前のF6処理モード
    Private mblnFlgUpKey As Boolean

    '起動時コントロールイベント設定

    ''XMLシリアライズ用構造体
    Private mXml画面定義 As XmlData

    '更新用番号

    ''ダブルアクションチェック用フラグ

    '初期状態の接続状態を記憶するフィールド
    Private mIniCnnState As System.Data.ConnectionState

    'ModeASPの変数

End Class
