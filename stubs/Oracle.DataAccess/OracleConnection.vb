' Stand-in for Oracle's client (Oracle.DataAccess.Client): the connection and its transaction,
' handing the work to Npgsql (PostgreSQL stands in for the Oracle server).
Imports Npgsql

Public Class OracleConnection
    Implements IDisposable

    Friend mcnn As New NpgsqlConnection
    ' 開いているトランザクション: Transaction 未設定のコマンドもこの中で実行する
    Friend mtrn As OracleTransaction

    Public Sub New(Optional strConn As String = "")
        mcnn.ConnectionString = strConn
    End Sub

    Public Property ConnectionString As String
        Get
            Return mcnn.ConnectionString
        End Get
        Set(value As String)
            mcnn.ConnectionString = value
        End Set
    End Property

    Public ReadOnly Property State As ConnectionState
        Get
            Return mcnn.State
        End Get
    End Property

    Public Sub Open()
        mcnn.Open()
    End Sub

    Public Sub Close()
        mcnn.Close()
        mtrn = Nothing
    End Sub

    Public Function BeginTransaction() As OracleTransaction
        mtrn = New OracleTransaction(Me)
        Return mtrn
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
        mcnn.Dispose()
    End Sub
End Class

Public Class OracleTransaction
    Implements IDisposable

    Friend mtrnNpg As NpgsqlTransaction
    Private mcnn As OracleConnection

    Friend Sub New(cnn As OracleConnection)
        mcnn = cnn
        mtrnNpg = cnn.mcnn.BeginTransaction()
    End Sub

    Public Sub Commit()
        mtrnNpg.Commit()
        mcnn.mtrn = Nothing
    End Sub

    Public Sub Rollback()
        mtrnNpg.Rollback()
        mcnn.mtrn = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mcnn.mtrn Is Me Then mcnn.mtrn = Nothing
        mtrnNpg.Dispose()
    End Sub
End Class
