' Stand-in for the company's clsBUMON assembly: reads one department (table BUMON) for H0209QF.
Imports Oracle.DataAccess.Client

Public Class mclsBUMON

    Public Structure Data
        Dim mintKAISYA, mintCD As Integer
        Dim mstrNM As String
        Dim mintSIRTAX As Integer
    End Structure

    Public mudtBUMON() As Data

    Private mobjCommDB As clsCommDB.mclsCommDB

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    ' mudtBUMON(0) の会社・コードの部門 (削除済みは無し扱い)
    Public Function fnc部門_get() As Boolean
        Dim strSQL As String = "select NM, SIRTAX from BUMON where KAISYA = :KAISYA and CD = :CD and DELDATE = 0"
        Try
            Dim cmd As New OracleCommand(strSQL, mobjCommDB.mcnnMate)
            cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = mudtBUMON(0).mintKAISYA
            cmd.Parameters.Add("CD", OracleDbType.Decimal).Value = mudtBUMON(0).mintCD
            Dim rdr As OracleDataReader = cmd.ExecuteReader()
            If Not rdr.Read Then Return False
            mudtBUMON(0).mstrNM = "" & rdr("NM")
            mudtBUMON(0).mintSIRTAX = If(IsDBNull(rdr("SIRTAX")), 0, rdr("SIRTAX"))
            rdr.Close()
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsBUMON", strSQL, ex)
            Return False
        End Try
    End Function

End Class
