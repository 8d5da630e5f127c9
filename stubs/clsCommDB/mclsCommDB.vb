' Stand-in for the company's clsCommDB assembly: the shared settings file, the database
' connection, the slip-number sequences, the error log and SQL into a DataTable for H0209QF.
Imports System.IO
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

' 共通設定 (INI/H0209QF_共通設定.xml)
Public Class XmlIni
    Public Xml会社, Xml店舗, Xml処理店舗, Xml端末, Xml担当者, Xml担当Level, Xml伝票変更Pass, Xml実行chk, Xml画面解像度,
        XmlCSV_WRITE_PATHLast, Xml端数処理, Xml値引部門, Xml送料部門, Xml商品店舗Lock, Xml商品選択Mode, Xml処理日付Mode,
        Xml発注範囲Check, Xml最大行 As String
End Class

Public Class mclsCommDB
    Public Xml初期設定 As XmlIni
    Public mcnnMate As OracleConnection
    Public gintSYS_TYPE As Integer
    Public mintHacyuSEQ_999 As Integer
    Public mintHacyuSEQ_888 As Integer
    Private mstrXmlPath As String

    Public Sub New()
        ' 設定ファイル: 実行フォルダの INI 下
        mstrXmlPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "H0209QF_共通設定.xml")
        Using sr As New StreamReader(mstrXmlPath)
            Xml初期設定 = CType(New XmlSerializer(GetType(XmlIni)).Deserialize(sr), XmlIni)
        End Using
        ' 接続先: 環境変数 H0209QF_DB、なければこのマシンの PostgreSQL (開くのは呼び出し側)
        Dim strCnn = Environment.GetEnvironmentVariable("H0209QF_DB")
        If String.IsNullOrEmpty(strCnn) Then strCnn = "Host=localhost;Port=5432;Database=h0209qf;Username=h0209qf;Password=h0209qf"
        mcnnMate = New OracleConnection(strCnn)
    End Sub

    Public Sub psb共通終了()
        Using sw As New StreamWriter(mstrXmlPath)
            Call New XmlSerializer(GetType(XmlIni)).Serialize(sw, Xml初期設定)
        End Using
    End Sub

    Public Function pfcGetHacyuSEQ_999() As Boolean
        Return fncNextVal("HACYU_SEQ_999", mintHacyuSEQ_999)
    End Function

    Public Function pfcGetHacyuSEQ_888() As Boolean
        Return fncNextVal("HACYU_SEQ_888", mintHacyuSEQ_888)
    End Function

    Private Function fncNextVal(strSEQ As String, ByRef intSEQ As Integer) As Boolean
        Dim strSQL = "SELECT nextval('" & strSEQ & "')"
        Try
            intSEQ = CInt(New OracleCommand(strSQL, mcnnMate).ExecuteScalar)
            Return True
        Catch ex As Exception
            psbログ出力ERR("clsCommDB", strSQL, ex)
            Return False
        End Try
    End Function

    ' 設定ファイルの隣の LOG/ERR_yyyyMMdd.log に 1 行追加
    Public Sub psbログ出力ERR(strPGM As String, strSQL As String, ex As Exception)
        Dim strDir = Path.Combine(Path.GetDirectoryName(mstrXmlPath), "LOG")
        Directory.CreateDirectory(strDir)
        File.AppendAllText(Path.Combine(strDir, "ERR_" & Now.ToString("yyyyMMdd") & ".log"),
            String.Join(vbTab, Now.ToString("yyyy/MM/dd HH:mm:ss"), strPGM, If(ex Is Nothing, "", ex.Message),
                        Text.RegularExpressions.Regex.Replace(strSQL, "\s+", " ").Trim) & vbCrLf)
    End Sub

    Public Sub psbログ出力ERR_LOG(strApp As String, strSQL As String, ex As Exception)
        psbログ出力ERR(strApp, strSQL, ex)
    End Sub

    ' 列名は大文字 (Oracle と同じ)
    Public Function pfcSQL_DataTable_EXEC(strSQL As String, ByRef dtb As DataTable) As Boolean
        Try
            Dim rdr = New OracleCommand(strSQL, mcnnMate).ExecuteReader
            dtb = New DataTable
            For i = 0 To rdr.FieldCount - 1
                dtb.Columns.Add(rdr.GetName(i), rdr.GetFieldType(i))
            Next
            While rdr.Read
                dtb.Rows.Add(Enumerable.Range(0, rdr.FieldCount).Select(Function(i) rdr.GetValue(i)).ToArray)
            End While
            Return True
        Catch ex As Exception
            psbログ出力ERR("clsCommDB", strSQL, ex)
            Return False
        End Try
    End Function
End Class
