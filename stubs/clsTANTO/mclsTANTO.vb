' Stand-in for the company's clsTANTO assembly: checks one member of staff (table TANTO) for H0209QF.
Imports Oracle.DataAccess.Client

Public Class mclsTANTO

    Public mintKAISYA As Integer
    Public mlngCD As Long
    Public mstrTANTO_Name As String = ""
    Public mintLevel, mintPassWord As Integer   ' mintPassWord 0 = パスワードなし

    Private mobjCommDB As clsCommDB.mclsCommDB

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    ' 会社 mintKAISYA の担当者 mlngCD が登録済み (未削除) なら True、名前・レベル・パスワードを入れる
    Public Function fncTANTO_Check() As Boolean
        Dim strSQL As String = "select NM, LEVEL, PASSWORD from TANTO where KAISYA = :KAISYA and CD = :CD and DELDATE = 0"
        mstrTANTO_Name = "" : mintLevel = 0 : mintPassWord = 0
        Try
            Dim cmd As New OracleCommand(strSQL, mobjCommDB.mcnnMate)
            cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = mintKAISYA
            cmd.Parameters.Add("CD", OracleDbType.Decimal).Value = mlngCD
            Dim rdr As OracleDataReader = cmd.ExecuteReader()
            If Not rdr.Read Then Return False
            mstrTANTO_Name = "" & rdr("NM")
            If Not IsDBNull(rdr("LEVEL")) Then mintLevel = rdr("LEVEL")
            If Not IsDBNull(rdr("PASSWORD")) Then mintPassWord = rdr("PASSWORD")
            rdr.Close()
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsTANTO", strSQL, ex)
            Return False
        End Try
    End Function

End Class
