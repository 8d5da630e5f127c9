' Stand-in for the company's Frm受注書類印刷QF assembly: one printed line of the order slip
' (OrderSlipDetail) and the model a ReportOrderSlip binds to (OrderSlip).
Public Class OrderSlipDetail
    Public Property SDate As Integer
    Public Property Tenpo As Integer
    Public Property Siire As Integer
    Public Property PlaceDenp As String
    Public Property SiireName As String
    Public Property YY As Integer
    Public Property MM As Integer
    Public Property DD As Integer
    Public Property EraName As String
    Public Property TantoName As String
    Public Property Hinban As String
    Public Property SyohnNm As String
    Public Property Color As String
    Public Property Teika As Decimal
    Public Property Kosu As Decimal
    Public Property NokiMMDD As String
    Public Property NokiSitei As String
    Public Property ReceiveDenpGyo As String
    Public Property KyakuName As String
End Class

Public Class OrderSlip
    Public ReadOnly Property Data As List(Of OrderSlipDetail)

    Public Sub New(lst As List(Of OrderSlipDetail))
        Data = lst
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Data.Count
        End Get
    End Property
End Class
