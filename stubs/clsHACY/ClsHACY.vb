' Stand-in for the company's clsHACY assembly: reads, inserts and deletes the lines of one
' purchase-order slip (table HACYU) for H0209QF.
Imports Oracle.DataAccess.Client

Public Class ClsHACY

    Public Structure Data_Key
        Dim intKAISYA, intS_DATE, intTENPO, intKUBN, intSIIRE, intDENP As Integer
    End Structure

    '明細 1 行 (intLine は画面の行、intchkDelete = 1 は取消行で書き込まない)
    Public Structure Data_M
        Dim intLine, intGYO, intNDATE As Integer
        Dim lngTANTO As Long
        Dim intITAK, intMAKER, intBUMON As Integer
        Dim lngJAN As Long
        Dim intTOKUBAI, intHAKUBN, intHAHOU, intTAXKUBN As Integer
        Dim decKOSU As Decimal
        Dim intIRISUU As Integer
        Dim decUKIN, decUKINS, decDKIN, decDKINS As Decimal
        Dim intSIDATE As Integer
        Dim decSIKOSU As Decimal
        Dim intSIDENP, intSENDDATE As Integer
        Dim strMEMO1, strMEMO2 As String
        Dim intSIENDDATE, intNDATE1 As Integer
        Dim strHINBAN As String
        Dim intCOLONO, intSIZENO, intKISETU, intKIKAKCD1, intKIKAKCD2, intKIKAKCD3, intKIKAKCD4, intKIKAKCD5, intKIKAKCD6 As Integer
        Dim intHINKUBN1, intHINKUBN2, intGENKA, intPRES, intMGYO, intLABELNO As Integer
        Dim strCOLONAME, strSIZENAME As String
        Dim intMPOS, intSIZEPAT As Integer
        Dim strImportFile As String
        Dim intchkDelete As Integer
    End Structure

    Public mudtKey As Data_Key
    Public mudtM() As Data_M            ' 1 から、0 は未使用
    Public mintM_Raed_Max, mintM_udt_Max, mintKaisya, mintTNMTNO As Integer
    Public mlngTANTO As Long
    Public mstrPGMID As String
    Public mtrnOracle As OracleTransaction

    Private mobjCommDB As clsCommDB.mclsCommDB
    Private mstrSQL As String = ""

    ' INSERT の列順 (値は subInsert の配列と同じ順、文字列の列は Varchar2 で渡す)
    Private Const mstrCOLS As String = "KAISYA,S_DATE,TENPO,KUBN,SIIRE,DENP,GYO,NDATE,TANTO,ITAK,MAKER,BUMON,JAN,TOKUBAI," &
        "HAKUBN,HAHOU,TAXKUBN,KOSU,IRISUU,UKIN,UKINS,DKIN,DKINS,SIDATE,SIKOSU,SIDENP,SENDDATE,MEMO1,MEMO2,SIENDDATE,NDATE1," &
        "HINBAN,COLONO,SIZENO,KISETU,KIKAKCD1,KIKAKCD2,KIKAKCD3,KIKAKCD4,KIKAKCD5,KIKAKCD6,HINKUBN1,HINKUBN2,GENKA,PRES,MGYO," &
        "LABELNO,SSIZE,COLOR,MPOS,SIZEPAT,IMPORT_FILE,TNMTNO,PGMID,DELDATE"

    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        mobjCommDB = objCommDB
    End Sub

    '伝票の行数 (blnAll = True なら削除済みの行も数える)
    Public Function FncHACYU_Check(ByVal blnAll As Boolean) As Integer
        Try
            Return CInt(fncKeyCmd("select count(*) from HACYU", If(blnAll, "", " and DELDATE = 0"), Nothing).ExecuteScalar())
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsHACY", mstrSQL, ex)
            Return 0
        End Try
    End Function

    '伝票 mudtKey の明細を mudtM(1..mintM_Raed_Max) へ読む
    Public Function FncHACYU_DATA_Get(ByVal intMode As Integer) As Boolean
        mudtM = New Data_M(0) {}
        mintM_Raed_Max = 0
        Try
            Dim rdr As OracleDataReader = fncKeyCmd("select * from HACYU", " and DELDATE = 0 order by MGYO, GYO", Nothing).ExecuteReader()
            Do While rdr.Read
                mintM_Raed_Max += 1
                ReDim Preserve mudtM(mintM_Raed_Max)
                With mudtM(mintM_Raed_Max)
                    .intGYO = N(rdr("GYO")) : .intNDATE = N(rdr("NDATE")) : .lngTANTO = N(rdr("TANTO"))
                    .intITAK = N(rdr("ITAK")) : .intMAKER = N(rdr("MAKER")) : .intBUMON = N(rdr("BUMON"))
                    .lngJAN = N(rdr("JAN")) : .intTOKUBAI = N(rdr("TOKUBAI")) : .intHAKUBN = N(rdr("HAKUBN"))
                    .intHAHOU = N(rdr("HAHOU")) : .intTAXKUBN = N(rdr("TAXKUBN")) : .decKOSU = N(rdr("KOSU"))
                    .intIRISUU = N(rdr("IRISUU")) : .decUKIN = N(rdr("UKIN")) : .decUKINS = N(rdr("UKINS"))
                    .decDKIN = N(rdr("DKIN")) : .decDKINS = N(rdr("DKINS")) : .intSIDATE = N(rdr("SIDATE"))
                    .decSIKOSU = N(rdr("SIKOSU")) : .intSIDENP = N(rdr("SIDENP")) : .intSENDDATE = N(rdr("SENDDATE"))
                    .strMEMO1 = "" & rdr("MEMO1") : .strMEMO2 = "" & rdr("MEMO2") : .intSIENDDATE = N(rdr("SIENDDATE"))
                    .intNDATE1 = N(rdr("NDATE1")) : .strHINBAN = "" & rdr("HINBAN") : .intCOLONO = N(rdr("COLONO"))
                    .intSIZENO = N(rdr("SIZENO")) : .intKISETU = N(rdr("KISETU")) : .intKIKAKCD1 = N(rdr("KIKAKCD1"))
                    .intKIKAKCD2 = N(rdr("KIKAKCD2")) : .intKIKAKCD3 = N(rdr("KIKAKCD3")) : .intKIKAKCD4 = N(rdr("KIKAKCD4"))
                    .intKIKAKCD5 = N(rdr("KIKAKCD5")) : .intKIKAKCD6 = N(rdr("KIKAKCD6")) : .intHINKUBN1 = N(rdr("HINKUBN1"))
                    .intHINKUBN2 = N(rdr("HINKUBN2")) : .intGENKA = N(rdr("GENKA")) : .intPRES = N(rdr("PRES"))
                    .intMGYO = N(rdr("MGYO")) : .intLABELNO = N(rdr("LABELNO")) : .strCOLONAME = "" & rdr("COLOR")
                    .strSIZENAME = "" & rdr("SSIZE") : .intMPOS = N(rdr("MPOS")) : .intSIZEPAT = N(rdr("SIZEPAT"))
                    .strImportFile = "" & rdr("IMPORT_FILE")
                End With
            Loop
            rdr.Close()
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsHACY", mstrSQL, ex)
            Return False
        End Try
    End Function

    '新規登録 (自前のトランザクション)
    Public Function FncHACYU_Insert_Syori() As Boolean
        Return fncTran(False)
    End Function

    '伝票削除 (自前のトランザクション)
    Public Function FncHACYU_Delete_Syori() As Boolean
        Return fncTran(True)
    End Function

    '呼び出し側が開始した mtrnOracle の中で登録する (commit は呼び出し側)
    Public Function FncSITZ_Insert_NonCmmit(ByVal intSEQ As Integer) As Boolean
        Try
            subInsert(mtrnOracle)
            Return True
        Catch ex As Exception
            mobjCommDB.psbログ出力ERR("clsHACY", mstrSQL, ex)
            Return False
        End Try
    End Function

    Private Function fncTran(ByVal blnDelete As Boolean) As Boolean
        Dim trn As OracleTransaction = Nothing
        Try
            trn = mobjCommDB.mcnnMate.BeginTransaction()
            If blnDelete Then
                fncKeyCmd("delete from HACYU", "", trn).ExecuteNonQuery()
            Else
                subInsert(trn)
            End If
            trn.Commit()
            Return True
        Catch ex As Exception
            If trn IsNot Nothing Then trn.Rollback()
            mobjCommDB.psbログ出力ERR("clsHACY", mstrSQL, ex)
            Return False
        End Try
    End Function

    ' mudtM(1..mintM_udt_Max) のうち取消行と空行 (区分 0) を除き、GYO を 1 から振って登録する
    Private Sub subInsert(ByVal trn As OracleTransaction)
        Dim strCol() As String = mstrCOLS.Split(","c)
        Dim intGYO As Integer = 0
        mstrSQL = "insert into HACYU (" & mstrCOLS & ") values (:" & String.Join(",:", strCol) & ")"
        For i As Integer = 1 To mintM_udt_Max
            With mudtM(i)
                If .intchkDelete = 1 Or .intKIKAKCD4 = 0 Then Continue For
                intGYO += 1
                Dim objVal() As Object = {fncKaisya(), mudtKey.intS_DATE, mudtKey.intTENPO, mudtKey.intKUBN, mudtKey.intSIIRE,
                    mudtKey.intDENP, intGYO, .intNDATE, If(.lngTANTO = 0, mlngTANTO, .lngTANTO), .intITAK, .intMAKER, .intBUMON,
                    .lngJAN, .intTOKUBAI, .intHAKUBN, .intHAHOU, .intTAXKUBN, .decKOSU, .intIRISUU, .decUKIN, .decUKINS, .decDKIN,
                    .decDKINS, .intSIDATE, .decSIKOSU, .intSIDENP, .intSENDDATE, "" & .strMEMO1, "" & .strMEMO2, .intSIENDDATE, .intNDATE1,
                    "" & .strHINBAN, .intCOLONO, .intSIZENO, .intKISETU, .intKIKAKCD1, .intKIKAKCD2, .intKIKAKCD3, .intKIKAKCD4,
                    .intKIKAKCD5, .intKIKAKCD6, .intHINKUBN1, .intHINKUBN2, .intGENKA, .intPRES, .intMGYO, .intLABELNO,
                    "" & .strSIZENAME, "" & .strCOLONAME, .intMPOS, .intSIZEPAT, "" & .strImportFile, mintTNMTNO, "" & mstrPGMID, 0}
                Dim cmd As New OracleCommand(mstrSQL, mobjCommDB.mcnnMate)
                cmd.Transaction = trn
                For j As Integer = 0 To strCol.Length - 1
                    cmd.Parameters.Add(strCol(j), If(TypeOf objVal(j) Is String, OracleDbType.Varchar2, OracleDbType.Decimal)).Value = objVal(j)
                Next
                cmd.ExecuteNonQuery()
            End With
        Next
    End Sub

    '伝票キー (会社・店舗・処理日付・区分・仕入先・伝票番号) で絞ったコマンド
    Private Function fncKeyCmd(ByVal strHead As String, ByVal strTail As String, ByVal trn As OracleTransaction) As OracleCommand
        mstrSQL = strHead & " where KAISYA = :KAISYA and TENPO = :TENPO and S_DATE = :S_DATE and KUBN = :KUBN" &
                  " and SIIRE = :SIIRE and DENP = :DENP" & strTail
        Dim cmd As New OracleCommand(mstrSQL, mobjCommDB.mcnnMate)
        cmd.Transaction = trn
        With cmd.Parameters
            .Add("KAISYA", OracleDbType.Decimal).Value = fncKaisya()
            .Add("TENPO", OracleDbType.Decimal).Value = mudtKey.intTENPO
            .Add("S_DATE", OracleDbType.Decimal).Value = mudtKey.intS_DATE
            .Add("KUBN", OracleDbType.Decimal).Value = mudtKey.intKUBN
            .Add("SIIRE", OracleDbType.Decimal).Value = mudtKey.intSIIRE
            .Add("DENP", OracleDbType.Decimal).Value = mudtKey.intDENP
        End With
        Return cmd
    End Function

    ' mintKaisya が未設定ならキーの会社
    Private Function fncKaisya() As Integer
        Return If(mintKaisya <> 0, mintKaisya, mudtKey.intKAISYA)
    End Function

    Private Shared Function N(ByVal obj As Object) As Decimal
        Return If(IsDBNull(obj), 0D, CDec(obj))
    End Function

End Class
