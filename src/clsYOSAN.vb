Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsYOSAN

    '**********************************************************
    '*　予算(YOSAN) アクセスクラス
    '*　日別の予算行(会社, 店舗, 区分, コード, 日付)を読み書きする。
    '**********************************************************
    Public Class mclsYOSAN

#Region " 定義 "
        '* 予算明細(1 行分)
        Public Structure udtYOSAN
            Public mintYMD As Integer           '日付(yyyyMMdd)、月集計では年月(yyyyMM)
            Public mdecURIAGE As Decimal        '売上
            Public mdecSIIRE As Decimal         '仕入
            Public mdecARARI As Decimal         '粗利
            Public mdecZAIKO As Decimal         '在庫
            Public mdecURIAGE1 As Decimal       '売変額
            Public mdecARITU As Decimal         '粗利率
        End Structure

        ' 画面は グリッド行番号で mudtYOSAN(行) を参照するので、配列は縮めず大きめに持つ。
        Private Const C_int明細MAX As Integer = 9999

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Used only by FncSQL_write_Exec_No, which attaches it to the command and rolls it back on
        ''' failure; when Nothing, the command runs without it and nothing is rolled back.
        ''' </summary>
        Public mtrnOracle As OracleTransaction
        Public mbln有効() As Boolean

        Public mintKAISYA As Integer            '会社
        Public mintTENPO As Integer             '店舗
        Public mintKUBN As Integer              '区分 1:部門 2:仕入先 3:担当者 4:店舗 5:バイヤー
        ''' <summary>
        ''' Month read by fnc期間_Get for fncYOSAN_Check and fnc予算_get.
        ''' </summary>
        Public mintYYYYMM As Integer            '予算年月
        ''' <summary>
        ''' Used directly by Fnc予算取得_SN; the other reads use it only when fnc期間_Get accepts the
        ''' range.
        ''' </summary>
        Public mintDate_F As Integer            '期間(自)
        Public mintDate_T As Integer            '期間(至)
        ''' <summary>
        ''' Bound as CInt(mlngCD) in every query and write, so a value beyond the Integer range
        ''' throws OverflowException.
        ''' </summary>
        Public mlngCD As Long                   'コード
        ''' <summary>
        ''' Written, together with mstrPGMID, into every inserted or updated row.
        ''' </summary>
        Public mintTNMTNO As Integer            '端末
        Public mstrPGMID As String = ""         'プログラムID

        ''' <summary>
        ''' 10000 elements, indices 0 to 9999; the write methods take their values only from element
        ''' 0.
        ''' </summary>
        Public mudtYOSAN(C_int明細MAX) As udtYOSAN
#End Region

#Region " クリア "
        '**********************************************************
        '*　処理概要： 明細(0) とコードのクリア
        '**********************************************************
        Public Sub sub_Clear_All()
            ' Guards against the array having been replaced with Nothing or an empty array; only
            ' element 0 is cleared, and every other row is kept.
            If mudtYOSAN Is Nothing OrElse mudtYOSAN.Length = 0 Then ReDim mudtYOSAN(0)
            mudtYOSAN(0) = New udtYOSAN
            mlngCD = 0
        End Sub
#End Region

#Region " 予算取得 "
        '**********************************************************
        '*　処理概要： 期間(mintDate_F ～ mintDate_T)の日別予算を dtbTable に読込
        '*　　　　　　 列 CD, YMD, URIAGE, SIIRE, ARARI, ZAIKO, BAIHEN(=URIAGE1)
        '*　戻　り値： True 読込OK(0 件含む) / False DBエラー
        '**********************************************************
        Public Function Fnc予算取得_SN(ByVal dtbTable As DataTable) As Boolean
            ' Uses mintDate_F and mintDate_T as they stand, without fnc期間_Get, so mintYYYYMM has
            ' no effect here.
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsYOSAN.Fnc予算取得_SN",
                "SELECT CD, YMD, URIAGE, SIIRE, ARARI, ZAIKO, URIAGE1 AS BAIHEN" &
                " FROM YOSAN" &
                " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND KUBN = :KUBN" &
                " AND YMD BETWEEN :DATE_F AND :DATE_T" &
                " ORDER BY CD, YMD", FncParam(mintDate_F, mintDate_T))

            If dtbRead Is Nothing Then Return False
            ' Merge adds the rows to the caller's table without clearing it; if that table has no
            ' primary key, calling twice duplicates the rows.
            dtbTable.Merge(dtbRead)
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 予算の存在チェック(会社, 店舗, 区分, 予算月の期間)
        '*　引　　数： lngCD  0:全コード / 0 以外:そのコードのみ
        '*　戻　り値： True 有り / False 無し(またはDBエラー)
        '**********************************************************
        Public Function fncYOSAN_Check(ByVal lngCD As Long) As Boolean
            Dim intF As Integer, intT As Integer
            Dim strSQL As String = "SELECT COUNT(*) FROM YOSAN" &
                " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND KUBN = :KUBN" &
                " AND YMD BETWEEN :DATE_F AND :DATE_T"
            ' The CD condition and its parameter are added together, and only for a nonzero code;
            ' code 0 counts across all codes.
            If lngCD <> 0 Then strSQL &= " AND CD = :CD"
            ' The period comes from fnc期間_Get; for an invalid month with no usable range, it is 0
            ' to 0.
            fnc期間_Get(intF, intT)
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsYOSAN.fncYOSAN_Check", strSQL,
                FncParam(intF, intT, If(lngCD <> 0, New OracleParameter("CD", CInt(lngCD)), Nothing)))

            ' COUNT(*) returns one row even when nothing matches; a Nothing result from a DB error
            ' gives False, the same as no rows.
            Return dtbRead IsNot Nothing AndAlso CLng(dtbRead.Rows(0)(0)) > 0
        End Function

        '**********************************************************
        '*　処理概要： mlngCD の予算月合計を mudtYOSAN(intIdx) に取得
        '*　戻　り値： True 読込OK(予算無しは 0) / False DBエラー
        '**********************************************************
        Public Function fnc予算_get(ByVal intIdx As Integer) As Boolean
            Dim intF As Integer, intT As Integer
            Dim udtW As New udtYOSAN

            ' Grows the array so that intIdx is valid; Preserve keeps the rows already loaded.
            If mudtYOSAN Is Nothing Then ReDim mudtYOSAN(intIdx)
            If intIdx > UBound(mudtYOSAN) Then ReDim Preserve mudtYOSAN(intIdx)

            ' mintYMD receives the yyyyMM month, not a day, marking the row as a monthly total.
            udtW.mintYMD = fnc期間_Get(intF, intT)
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsYOSAN.fnc予算_get",
                "SELECT COALESCE(SUM(URIAGE),0) AS URIAGE, COALESCE(SUM(SIIRE),0) AS SIIRE," &
                " COALESCE(SUM(ARARI),0) AS ARARI, COALESCE(SUM(ZAIKO),0) AS ZAIKO, COALESCE(SUM(URIAGE1),0) AS URIAGE1" &
                " FROM YOSAN" &
                " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND KUBN = :KUBN AND CD = :CD" &
                " AND YMD BETWEEN :DATE_F AND :DATE_T", FncParam(intF, intT, New OracleParameter("CD", CInt(mlngCD))))
            ' On a DB error the slot is still overwritten with the month and zero amounts before
            ' returning False.
            If dtbRead Is Nothing Then
                mudtYOSAN(intIdx) = udtW
                Return False
            End If

            ' COALESCE turns the sum over no matching rows into 0, so none of the
            ' Convert.ToDecimal calls meets DBNull.
            With dtbRead.Rows(0)                        '集計なので必ず 1 行
                udtW.mdecURIAGE = Convert.ToDecimal(.Item("URIAGE"))
                udtW.mdecSIIRE = Convert.ToDecimal(.Item("SIIRE"))
                udtW.mdecARARI = Convert.ToDecimal(.Item("ARARI"))
                udtW.mdecZAIKO = Convert.ToDecimal(.Item("ZAIKO"))
                udtW.mdecURIAGE1 = Convert.ToDecimal(.Item("URIAGE1"))
            End With
            ' 粗利率は画面と同じく 売上・粗利とも正の時のみ、上限 999
            If udtW.mdecURIAGE > 0 And udtW.mdecARARI > 0 Then
                udtW.mdecARITU = Math.Min(Math.Round(udtW.mdecARARI / udtW.mdecURIAGE * 100, 2), 999D)
            End If
            mudtYOSAN(intIdx) = udtW
            Return True
        End Function
#End Region

#Region " 更新 "
        '**********************************************************
        '*　処理概要： 新規(日別 1 行)の INSERT 文
        '**********************************************************
        Public Function FncYOSAN_Insert_SQL() As String
            ' Returns only the SQL text; FncSQL_write_Exec_No executes it and supplies all 13
            ' named values, in the same order as these placeholders.
            Return "INSERT INTO YOSAN" &
                " (KAISYA, TENPO, KUBN, CD, YMD, URIAGE, SIIRE, ARARI, ZAIKO, URIAGE1, ARITU, TNMTNO, PGMID, UPD_YMD, UPD_HMS)" &
                " VALUES (:KAISYA, :TENPO, :KUBN, :CD, :YMD, :URIAGE, :SIIRE, :ARARI, :ZAIKO, :URIAGE1, :ARITU, :TNMTNO, :PGMID," &
                " " & C_strUPD_YMD & ", " & C_strUPD_HMS & ")"
        End Function

        '**********************************************************
        '*　処理概要： 変更(日別 1 行)の UPDATE 文
        '**********************************************************
        Public Function FncYosan_UpDate_SQL_SN() As String
            ' Keyed on all five key columns, so it changes one day's row or none; when no row
            ' matches, the write still returns True.
            Return "UPDATE YOSAN SET" &
                " URIAGE = :URIAGE, SIIRE = :SIIRE, ARARI = :ARARI, ZAIKO = :ZAIKO, URIAGE1 = :URIAGE1, ARITU = :ARITU," &
                " TNMTNO = :TNMTNO, PGMID = :PGMID, UPD_YMD = " & C_strUPD_YMD & ", UPD_HMS = " & C_strUPD_HMS &
                " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND KUBN = :KUBN AND CD = :CD AND YMD = :YMD"
        End Function

        ' 更新日付・時刻はデータベースの時計から
        Private Const C_strUPD_YMD As String = "CAST(TO_CHAR(CURRENT_TIMESTAMP,'YYYYMMDD') AS INTEGER)"
        Private Const C_strUPD_HMS As String = "CAST(TO_CHAR(CURRENT_TIMESTAMP,'HH24MISS') AS INTEGER)"

        '**********************************************************
        '*　処理概要： 更新 SQL(INSERT・UPDATE とも全変数を使う)を mtrnOracle の中で実行(値は mlngCD, mudtYOSAN(0))
        '*　戻　り値： True 正常 / False エラー(ログ出力、ロールバック済み)
        '**********************************************************
        Public Function FncSQL_write_Exec_No(ByVal strSQL As String) As Boolean
            Try
                ' The command runs on mcnnMate, so that connection must already be open.
                Using cmd As New OracleCommand(strSQL, mcnnMate)
                    cmd.Transaction = mtrnOracle
                    ' Every value comes from mlngCD and mudtYOSAN(0), so the caller must place the
                    ' row to write in slot 0 before each call.
                    With mudtYOSAN(0)
                        Dim objPara As Object(,) = {
                            {"KAISYA", mintKAISYA}, {"TENPO", mintTENPO}, {"KUBN", mintKUBN}, {"CD", CInt(mlngCD)},
                            {"YMD", .mintYMD}, {"URIAGE", .mdecURIAGE}, {"SIIRE", .mdecSIIRE}, {"ARARI", .mdecARARI},
                            {"ZAIKO", .mdecZAIKO}, {"URIAGE1", .mdecURIAGE1}, {"ARITU", Math.Round(.mdecARITU, 2)},
                            {"TNMTNO", mintTNMTNO}, {"PGMID", If(mstrPGMID, "")}}
                        For i As Integer = 0 To objPara.GetUpperBound(0)
                            cmd.Parameters.Add(New OracleParameter(CStr(objPara(i, 0)), objPara(i, 1)))
                        Next
                    End With
                    ' The affected row count is ignored; only an exception counts as failure.
                    cmd.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("clsYOSAN.FncSQL_write_Exec_No", strSQL, ex)
                Try
                    ' Rolls back the whole transaction, including earlier successful writes in it;
                    ' a failure during rollback is swallowed, so the caller still just gets False.
                    If mtrnOracle IsNot Nothing Then mtrnOracle.Rollback()
                Catch
                End Try
                Return False
            End Try
        End Function
#End Region

#Region " 共通 "
        ' 会社・店舗・区分と期間の変数(prmAdd はその後ろ)
        Private Function FncParam(ByVal intF As Integer, ByVal intT As Integer, ByVal ParamArray prmAdd() As OracleParameter) As OracleParameter()
            ' Fixed order KAISYA, TENPO, KUBN, DATE_F, DATE_T, followed by any extra parameters.
            Dim lstPrm As New List(Of OracleParameter) From {
                New OracleParameter("KAISYA", mintKAISYA), New OracleParameter("TENPO", mintTENPO), New OracleParameter("KUBN", mintKUBN),
                New OracleParameter("DATE_F", intF), New OracleParameter("DATE_T", intT)}
            lstPrm.AddRange(prmAdd)
            Return lstPrm.ToArray()
        End Function

        '**********************************************************
        '*　処理概要： 予算月の期間。mintDate_F ～ mintDate_T が設定済みで mintYYYYMM を含む
        '*　　　　　　 (または mintYYYYMM 未設定)ならその期間、それ以外は mintYYYYMM の暦月。
        '*　戻　り値： 年月(yyyyMM)
        '**********************************************************
        Private Function fnc期間_Get(ByRef intF As Integer, ByRef intT As Integer) As Integer
            ' Example: F 20240421, T 20240520 and YYYYMM 202405 satisfy 202404 ≤ 202405 ≤ 202405,
            ' so the range is used and 202405 is returned; with YYYYMM 0, T\100 = 202405 is
            ' returned.
            If mintDate_F > 0 AndAlso mintDate_T >= mintDate_F AndAlso
               (mintYYYYMM = 0 OrElse (mintDate_F \ 100 <= mintYYYYMM AndAlso mintYYYYMM <= mintDate_T \ 100)) Then
                intF = mintDate_F
                intT = mintDate_T
                Return If(mintYYYYMM = 0, mintDate_T \ 100, mintYYYYMM)
            End If
            ' Calendar fallback. Example: 202402 gives 20240201 to 20240229. A month such as
            ' 202413 gives 0 and 0 and is returned unchanged.
            Dim intYYYY As Integer = mintYYYYMM \ 100, intMM As Integer = mintYYYYMM Mod 100
            If intYYYY < 1 Or intYYYY > 9999 Or intMM < 1 Or intMM > 12 Then
                intF = 0 : intT = 0
            Else
                intF = mintYYYYMM * 100 + 1
                intT = mintYYYYMM * 100 + Date.DaysInMonth(intYYYY, intMM)
            End If
            Return mintYYYYMM
        End Function
#End Region

    End Class

End Namespace
