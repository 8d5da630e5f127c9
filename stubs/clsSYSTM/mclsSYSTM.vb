' Stand-in for the company's clsSYSTM assembly: reads the company's system row (table SYSTM) for H0209QF.
Imports Oracle.DataAccess.Client

Public Class mclsSYSTM

    Public Structure Data
        Dim mstrGENGONM As String       ' 元号名 (空なら西暦)
        Dim mintHOSEI As Integer        ' 元号年 = 西暦年 + mintHOSEI
    End Structure

    Public mudtSYSTM() As Data

    Private mobjCommDB As clsCommDB.mclsCommDB

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    ' mudtSYSTM(0) に読む (無くても 1 件分の空データを置く)
    Public Function fncSYSTM_get(ByVal intKAISYA As Integer) As Boolean
        Dim strSQL As String = "select GENGONM, HOSEI from SYSTM where KAISYA = :KAISYA"
        mudtSYSTM = New Data() {New Data With {.mstrGENGONM = ""}}
        Try
            Dim cmd As New OracleCommand(strSQL, mobjCommDB.mcnnMate)
            cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = intKAISYA
            Dim rdr As OracleDataReader = cmd.ExecuteReader()
            If Not rdr.Read Then Return False
            mudtSYSTM(0).mstrGENGONM = "" & rdr("GENGONM")
            If Not IsDBNull(rdr("HOSEI")) Then mudtSYSTM(0).mintHOSEI = rdr("HOSEI")
            rdr.Close()
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsSYSTM", strSQL, ex)
            Return False
        End Try
    End Function

End Class
