' Stand-in for the company's clsTENPO assembly: for H0209QF only its SQL-to-DataTable helper,
' which hands the work on to clsCommDB.

Public Class mclsTENPO

    Private mobjCommDB As clsCommDB.mclsCommDB

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    Public Function pfcSQL_DataTable_EXEC(ByVal strSQL As String, ByRef dtb As DataTable) As Boolean
        Return mobjCommDB.pfcSQL_DataTable_EXEC(strSQL, dtb)
    End Function

End Class
