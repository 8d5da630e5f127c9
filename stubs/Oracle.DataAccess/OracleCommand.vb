' Stand-in for Oracle's client (Oracle.DataAccess.Client): the command and its parameters,
' handing the work to Npgsql. The SQL goes on as written (:NAME placeholders work in Npgsql too)
' except Oracle's (+) outer-join conditions, which become LEFT JOIN ... ON.
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Public Enum OracleDbType
    [Decimal]
    Varchar2
End Enum

Public Class OracleParameter
    Public ParameterName As String
    Public OracleDbType As OracleDbType
    Public Value As Object
End Class

Public Class OracleParameterCollection
    Inherits List(Of OracleParameter)

    Public Overloads Function Add(strName As String, typ As OracleDbType) As OracleParameter
        Dim prm As New OracleParameter With {.ParameterName = strName, .OracleDbType = typ}
        Add(prm)
        Return prm
    End Function
End Class

Public Class OracleCommand
    Implements IDisposable

    Public CommandText As String
    Public CommandType As CommandType = CommandType.Text
    Public Connection As OracleConnection
    Public Transaction As OracleTransaction
    Public ReadOnly Parameters As New OracleParameterCollection

    ' OracleDbType の順に: Npgsql の型と値の型 (文字列は型を決めずに送り、サーバーが文脈で決める)
    Private Shared mtypNpg() As NpgsqlDbType = {NpgsqlDbType.Numeric, NpgsqlDbType.Unknown}
    Private Shared mtypVal() As Type = {GetType(Decimal), GetType(String)}

    Public Sub New(Optional strSQL As String = "", Optional cnn As OracleConnection = Nothing)
        CommandText = strSQL
        Connection = cnn
    End Sub

    Private Function fncNpgCmd() As NpgsqlCommand
        ' Transaction 未設定でも、接続で開いているトランザクションの中で実行する
        Dim trn = If(Transaction, Connection.mtrn)
        Dim cmd As New NpgsqlCommand(fncOuterJoin(CommandText), Connection.mcnn, If(trn Is Nothing, Nothing, trn.mtrnNpg))
        cmd.CommandType = CommandType
        For Each prm In Parameters
            Dim objVal = prm.Value
            ' Oracle は空文字を NULL として扱う
            If objVal Is Nothing OrElse objVal Is DBNull.Value OrElse (TypeOf objVal Is String AndAlso objVal = "" AndAlso mtypVal(prm.OracleDbType) Is GetType(String)) Then
                objVal = DBNull.Value
            Else
                objVal = Convert.ChangeType(objVal, mtypVal(prm.OracleDbType))
            End If
            ' Parameters are bound by name through Npgsql, whereas ODP.NET's OracleCommand binds
            ' them by position unless BindByName is set.
            cmd.Parameters.Add(New NpgsqlParameter(prm.ParameterName, mtypNpg(prm.OracleDbType)) With {.Value = objVal})
        Next
        Return cmd
    End Function

    ' FROM A, B WHERE x and A.K = B.K(+) ... → FROM A LEFT JOIN B ON A.K = B.K WHERE x ...
    ' (+) の付いた表ごとに条件を ON へ移す。ほかの表は CROSS JOIN で並べ、条件は WHERE に残す。
    Friend Shared Function fncOuterJoin(strSQL As String) As String
        If Not strSQL.Contains("(+)") Then Return strSQL
        Dim m = Regex.Match(strSQL, "^(.*?\bFROM\b)(.*?)\bWHERE\b(.*?)(\b(?:ORDER|GROUP)\s+BY\b.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Dim lstWhere As New List(Of String)
        Dim dicOn As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        ' and で切って並び順のまま戻すので、between … and … や括弧内の and も崩れない
        For Each strCond In Regex.Split(m.Groups(3).Value, "\s+and\s+", RegexOptions.IgnoreCase)
            Dim mOuter = Regex.Match(strCond, "(\w+)\.\w+\s*\(\+\)")
            If Not mOuter.Success Then
                lstWhere.Add(strCond.Trim)
            Else
                If Not dicOn.ContainsKey(mOuter.Groups(1).Value) Then dicOn(mOuter.Groups(1).Value) = New List(Of String)
                dicOn(mOuter.Groups(1).Value).Add(strCond.Replace("(+)", "").Trim)
            End If
        Next
        Dim lstInner As New List(Of String)
        Dim strJoin = ""
        For Each strTable In m.Groups(2).Value.Split(","c)
            Dim strAlias = strTable.Trim.Split(" "c).Last
            If dicOn.ContainsKey(strAlias) Then
                strJoin &= " LEFT JOIN " & strTable.Trim & " ON " & String.Join(" and ", dicOn(strAlias))
            Else
                lstInner.Add(strTable.Trim)
            End If
        Next
        Return m.Groups(1).Value & " " & String.Join(" CROSS JOIN ", lstInner) & strJoin &
            If(lstWhere.Count > 0, " WHERE " & String.Join(" and ", lstWhere), "") & " " & m.Groups(4).Value
    End Function

    Public Function ExecuteReader() As OracleDataReader
        Using cmd = fncNpgCmd()
            Return New OracleDataReader(cmd.ExecuteReader)
        End Using
    End Function

    Public Function ExecuteNonQuery() As Integer
        Using cmd = fncNpgCmd()
            Return cmd.ExecuteNonQuery
        End Using
    End Function

    Public Function ExecuteScalar() As Object
        Using cmd = fncNpgCmd()
            Return cmd.ExecuteScalar
        End Using
    End Function

    ''' <summary>
    ''' Dispose does nothing in this stub, unlike ODP.NET's OracleCommand, whose Dispose releases
    ''' the command's resources; here each NpgsqlCommand is disposed by its Using block as soon as
    ''' it has run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
