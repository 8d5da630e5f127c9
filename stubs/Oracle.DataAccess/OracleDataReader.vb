' Stand-in for Oracle's client (Oracle.DataAccess.Client): the reader. Npgsql's rows are read at
' once (Oracle allows several open readers on one connection, Npgsql does not); column names are
' reported in upper case and integer columns as Decimal, as Oracle's NUMBER.

Public Class OracleDataReader
    Implements IDisposable

    Private mstrName() As String
    Private mtypField() As Type
    Private mlstRow As New List(Of Object())
    Private mintRow As Integer = -1

    Friend Sub New(rdr As Npgsql.NpgsqlDataReader)
        ReDim mstrName(rdr.FieldCount - 1), mtypField(rdr.FieldCount - 1)
        For i = 0 To rdr.FieldCount - 1
            mstrName(i) = rdr.GetName(i).ToUpperInvariant
            mtypField(i) = rdr.GetFieldType(i)
            If mtypField(i) Is GetType(Short) OrElse mtypField(i) Is GetType(Integer) OrElse mtypField(i) Is GetType(Long) Then mtypField(i) = GetType(Decimal)
        Next
        While rdr.Read
            Dim objRow(rdr.FieldCount - 1) As Object
            For i = 0 To rdr.FieldCount - 1
                objRow(i) = If(rdr.IsDBNull(i), DBNull.Value, Convert.ChangeType(rdr.GetValue(i), mtypField(i)))
            Next
            mlstRow.Add(objRow)
        End While
        rdr.Close()
    End Sub

    Public Function Read() As Boolean
        mintRow += 1
        Return mintRow < mlstRow.Count
    End Function

    Public ReadOnly Property HasRows As Boolean
        Get
            Return mlstRow.Count > 0
        End Get
    End Property

    Public ReadOnly Property FieldCount As Integer
        Get
            Return mstrName.Length
        End Get
    End Property

    Default Public ReadOnly Property Item(i As Integer) As Object
        Get
            ' Before the first Read, after Read has returned False, or after Close, this fails
            ' with an ArgumentOutOfRangeException from the row list, whereas Oracle's reader
            ' throws InvalidOperationException when no row is current.
            Return mlstRow(mintRow)(i)
        End Get
    End Property

    Default Public ReadOnly Property Item(strName As String) As Object
        Get
            Return mlstRow(mintRow)(GetOrdinal(strName))
        End Get
    End Property

    Public Function GetOrdinal(strName As String) As Integer
        Dim i = Array.IndexOf(mstrName, strName.ToUpperInvariant)
        If i < 0 Then Throw New IndexOutOfRangeException(strName)
        Return i
    End Function

    Public Function GetName(i As Integer) As String
        Return mstrName(i)
    End Function

    Public Function GetFieldType(i As Integer) As Type
        Return mtypField(i)
    End Function

    Public Function GetValue(i As Integer) As Object
        Return Item(i)
    End Function

    Public Function IsDBNull(i As Integer) As Boolean
        Return Item(i) Is DBNull.Value
    End Function

    Public Sub Close()
        mlstRow.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub
End Class
