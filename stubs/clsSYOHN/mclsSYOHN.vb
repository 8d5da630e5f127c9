' Stand-in for the company's clsSYOHN assembly: reads one product (table SYOHN) for H0209QF.
Imports Oracle.DataAccess.Client

Public Class mclsSYOHN

    Public Structure Data
        Dim mintKAISYA, mintTENPO As Integer
        Dim mlngCD As Long
        Dim mstrNM, mstrHINBAN, mstrCOLOR, mstrSSIZE As String
        Dim mintSIIRE, mintITAK, mintMAKER, mintBUMON, mintSIRTAX As Integer
        Dim mdecIRISUU, mdecUKIN, mdecUKINS, mdecDKIN, mdecDKINS As Decimal
        Dim mintKIKAKCD6, mintCOLONO, mintSIZENO, mintKISETU, mintTANI, mintHMINSUU, mintHMAXSUU, mintDELDATE As Integer
    End Structure

    Public mudtSYOHN() As Data
    Public mintSyohnTenpoLock As Integer    ' 1 = 店舗 0 の商品を読む

    Private mobjCommDB As clsCommDB.mclsCommDB

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    ' mudtSYOHN(0) の会社・店舗・コードで読む (削除済みも返す、DELDATE は呼び出し側が見る)
    Public Function fnc商品_get() As Boolean
        Dim strSQL As String = "select * from SYOHN where KAISYA = :KAISYA and TENPO = :TENPO and CD = :CD"
        Try
            Dim cmd As New OracleCommand(strSQL, mobjCommDB.mcnnMate)
            cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = mudtSYOHN(0).mintKAISYA
            cmd.Parameters.Add("TENPO", OracleDbType.Decimal).Value = If(mintSyohnTenpoLock = 1, 0, mudtSYOHN(0).mintTENPO)
            cmd.Parameters.Add("CD", OracleDbType.Decimal).Value = mudtSYOHN(0).mlngCD
            Dim rdr As OracleDataReader = cmd.ExecuteReader()
            If Not rdr.Read Then Return False
            With mudtSYOHN(0)
                .mintTENPO = N(rdr("TENPO")) : .mstrNM = "" & rdr("NM") : .mstrHINBAN = "" & rdr("HINBAN")
                .mstrCOLOR = "" & rdr("COLOR") : .mstrSSIZE = "" & rdr("SSIZE") : .mintSIIRE = N(rdr("SIIRE"))
                .mintITAK = N(rdr("ITAK")) : .mintMAKER = N(rdr("MAKER")) : .mintBUMON = N(rdr("BUMON"))
                .mintSIRTAX = N(rdr("SIRTAX")) : .mdecIRISUU = N(rdr("IRISUU")) : .mdecUKIN = N(rdr("UKIN"))
                .mdecUKINS = N(rdr("UKINS")) : .mdecDKIN = N(rdr("DKIN")) : .mdecDKINS = N(rdr("DKINS"))
                .mintKIKAKCD6 = N(rdr("KIKAKCD6")) : .mintCOLONO = N(rdr("COLONO")) : .mintSIZENO = N(rdr("SIZENO"))
                .mintKISETU = N(rdr("KISETU")) : .mintTANI = N(rdr("TANI")) : .mintHMINSUU = N(rdr("HMINSUU"))
                .mintHMAXSUU = N(rdr("HMAXSUU")) : .mintDELDATE = N(rdr("DELDATE"))
            End With
            rdr.Close()
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsSYOHN", strSQL, ex)
            Return False
        End Try
    End Function

    Private Shared Function N(ByVal obj As Object) As Decimal
        Return If(IsDBNull(obj), 0D, CDec(obj))
    End Function

End Class
