' Stand-in for the company's clsSIIRE assembly: reads one supplier (table SIIRE) for H0209QF.
Imports Oracle.DataAccess.Client

Public Class mclsSIIRE

    Public Structure Data
        Dim mintKAISYA, mintCD As Integer
        Dim mstrNM As String
        Dim mintSOUGAKU, mintTAXKUBN, mintTAXCOMP, mintHAKUBN, mintHAHOU As Integer
    End Structure

    Public mudtSIIRE() As Data

    Private mobjCommDB As clsCommDB.mclsCommDB

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    ' mudtSIIRE(0) の会社・コードの仕入先 (削除済みは無し扱い)
    Public Function fnc仕入先_get() As Boolean
        Dim strSQL As String = "select * from SIIRE where KAISYA = :KAISYA and CD = :CD and DELDATE = 0"
        Try
            Dim cmd As New OracleCommand(strSQL, mobjCommDB.mcnnMate)
            cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = mudtSIIRE(0).mintKAISYA
            cmd.Parameters.Add("CD", OracleDbType.Decimal).Value = mudtSIIRE(0).mintCD
            Dim rdr As OracleDataReader = cmd.ExecuteReader()
            If Not rdr.Read Then Return False
            With mudtSIIRE(0)
                .mstrNM = "" & rdr("NM") : .mintSOUGAKU = N(rdr("SOUGAKU")) : .mintTAXKUBN = N(rdr("TAXKUBN"))
                .mintTAXCOMP = N(rdr("TAXCOMP")) : .mintHAKUBN = N(rdr("HAKUBN")) : .mintHAHOU = N(rdr("HAHOU"))
            End With
            rdr.Close()
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsSIIRE", strSQL, ex)
            Return False
        End Try
    End Function

    Private Shared Function N(ByVal obj As Object) As Decimal
        Return If(IsDBNull(obj), 0D, CDec(obj))
    End Function

End Class
