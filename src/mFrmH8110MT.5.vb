Option Explicit On

Imports Frm集計明細

Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

#Region "予算画面"
    ''' <summary>
    '''　売上、粗利、仕入、在庫、返品取得 
    ''' </summary>
    Private Sub sub予算_Get_MAIN()

        Dim dtmS_Date As Date           'Start基準年月
        Dim dtme_Date As Date           'End基準年月

        Dim W_intYM As Integer

        ' The entry is expected as yyyy/MM; removing the slash yields a yyyyMM integer, and
        ' non-numeric text makes CInt throw.
        W_intYM = CInt(Replace(CStr(txtYYYYMM.Text), "/", ""))

        '***** 取得中メッセージ ****:
        With CntFP
            .mcntFPstrMsg = "予算データー取得中です。"
            .cntsubFP_Disp(5)
            .mcntFPintPbar(0) = 10
            .mcntFPintPbar(1) = 1
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '予算日付内容セット
        With gobj日付管理
            .mint期首 = gobjSYSTM.mudtSYSTM(0).mintHAJIME   ' 期首
            .mint締日 = gobjSYSTM.mudtSYSTM(0).mintSIME          ' 締日
            .mintStart年月度 = W_intYM
            .mintEnd年月度 = W_intYM
            .Fnc年月範囲取得()

            ' The date fields are yyyyMMdd integers; the format inserts separators so CDate can
            ' parse them.
            dtmS_Date = CDate(Format(.mintStart月日付, "0000/00/00"))
            dtme_Date = CDate(Format(.mintEnd月日付, "0000/00/00"))  '当年日付

            gintDate_F = .mintStart月日付           '月初日付（本年）
            gintDate_T = .mintEnd月日付             '月末日付（本年）

            ' AddYears keeps month and day, moving 29 February to 28 February, so last year's
            ' range covers the same days one year back.
            gintLastDate_F = CInt(Format(dtmS_Date.AddYears(-1), "yyyyMMdd")) '月初日付（昨年）
            gintLastDate_T = CInt(Format(dtme_Date.AddYears(-1), "yyyyMMdd")) '月末日付（昨年）
        End With

        lblMemo1.Text = ""

        'ＤＢデータ取得(売上、粗利、返品)
        With CntFP
            .mcntFPintPbar(1) = 2
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' The chosen master sets gintMAXCD and the code arrays, which the DataTable build and the
        ' grid both read, so this must run before them. Codes 3 and 5 share the staff master.
        Select Case gintKUBN
            Case 1          '部門
                subKubn_Bumon()
            Case 2          '仕入先
                subKubn_Siire()
            Case 3, 5       '担当者、バイヤー
                subKubn_Tanto()
            Case 4         '店舗
                subKubn_tenpo()
        End Select

        'ＤＢデータ取得(昨年実績　売上、粗利、仕入、在庫、返品)
        With CntFP
            .mcntFPintPbar(1) = 3
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' データテーブル作成（売上、粗利、仕入、在庫、返品）
        gdtbYosan.Clear()
        subYosan_DataTable_Syokika(dtmS_Date, dtme_Date)

        ' Grid rows are built next from the summary rows. This year's budget and last year's
        ' figures are both placed by matching the grid's CD cell, so the grid must exist before
        ' either is read.
        With CntFP
            .mcntFPintPbar(1) = 4
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' 予算画面初期化（グリッド作成）
        sub予算画面初期化()

        With CntFP
            .mcntFPintPbar(1) = 5
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        'ＤＢデータ有。読込
        If Fnc本年予算取得() = True Then
            ' Saved only after the budget read has passed the checks.
            mint処理区分Stock = mint処理区分 '★★0213

            ' 画面表示（昨年実績）
            sub昨年実績_Get()
            MrsYosan.Focus()  '当月売上　グリッドへカーソル
        Else

            ' Reached only when a check raised mblnERR_On.
            sub画面初期化()

        End If

        With CntFP
            .mcntFPstrMsg = ""
            .cntsubFP_Disp(5)
            .mcntFPintPbar(0) = 0
            .cntsubFP_Disp(6)
            .Refresh()
        End With

    End Sub

    '****************************************************************************
    '*	機能：予算２の入力情報をセット
    '*	戻値：
    '****************************************************************************
    Private Sub subKubn_Bumon()

        '------------------------------------------------------------------
        '   部門マスター読込み
        '------------------------------------------------------------------
        gobjBUMON.sub部門_Clear_All()
        gobjBUMON.mintKaisya = gintIni会社

        ' This range spans every department code; suppliers and staff use wider ranges below.
        gobjBUMON.mintCD_from = CInt("1")
        gobjBUMON.mintCD_to = CInt("99999")

        gobjBUMON.fncBUMON_Select(gintMAXCD)

    End Sub
    '****************************************************************************
    '*	機能：予算２の入力情報をセット
    '*	戻値：
    '****************************************************************************
    Private Sub subKubn_Siire()

        '------------------------------------------------------------------
        '   仕入先マスター　読込み
        '------------------------------------------------------------------
        gobjSIIRE.sub_Clear_All()
        gobjSIIRE.mintKAISYA = gintIni会社

        gobjSIIRE.mintCD_from = CInt("1")
        gobjSIIRE.mintCD_to = CInt("999999")

        gobjSIIRE.fncSIIRE_Select(gintMAXCD)

    End Sub
    '****************************************************************************
    '*	機能：予算２の入力情報をセット
    '*	戻値：
    '****************************************************************************
    Private Sub subKubn_Tanto()
        '------------------------------------------------------------------
        '   担当者マスター読込み
        '------------------------------------------------------------------
        gobjTANTO.sub_Clear_All()
        gobjTANTO.mintKAISYA = gintIni会社

        gobjTANTO.mlngCD_from = CInt("1")
        gobjTANTO.mlngCD_to = CInt("999999999")

        gobjTANTO.fncTANTO_Select(gintMAXCD)

    End Sub
    ''' <summary>
    ''' 店舗毎表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subKubn_tenpo()
        With gobjTENPO
            ' Store mode always has exactly one entry, the chosen store. If fnc店舗_get returns
            ' False the row keeps a placeholder name so the grid still shows it.
            ReDim .mudtTENPO(0)

            .mudtTENPO(0).mintCD = gintTENPO
            .mudtTENPO(0).mintKAISYA = gintIni会社
            If .fnc店舗_get = False Then
                .mudtTENPO(0).mstrNM = "店舗未登録"
            End If

            gintMAXCD = 1
        End With
    End Sub

    '****************************************************************************
    '*	機能：予算用DataTable作成
    '*	戻値：
    '****************************************************************************
    Private Sub subYosan_DataTable_Syokika(ByVal dtmS_Date As Date, ByVal dtme_Date As Date)

        Dim wRow As System.Data.DataRow
        Dim wDate As Date           'テンポラリー日
        Dim intCnt As Integer       'カウント件数
        Dim intLine As Integer      'カウント件数
        Dim intDay_Co As Integer    '日数
        Dim W_Youbi As Integer

        Dim lngCode As Long         '★★0109 コード

        Dim W_str As String

        intCnt = 0
        intLine = 0
        lngCode = 0

        W_str = ""

        ' Both ends count: from the 1st to the 30th, Subtract gives 29 days, plus one is 30.
        intDay_Co = CInt(dtme_Date.Subtract(dtmS_Date).Days) + 1
        gintDay_Co = intDay_Co

        ' Each code gets intDay_Co day rows followed by one summary row, so the table holds
        ' gintMAXCD x (intDay_Co + 1) rows. For example, 3 codes over 30 days give 93 rows.
        For intCnt = 0 To gintMAXCD - 1
            '------------------------------------------------------------------
            '   コード名称設定
            '------------------------------------------------------------------
            Select Case gintKUBN
                Case 1
                    lngCode = gobjBUMON.mudtBUMON(intCnt).mintCD
                    W_str = CStr(gobjBUMON.mudtBUMON(intCnt).mstrNM)
                Case 2
                    lngCode = gobjSIIRE.mudtSIIRE(intCnt).mintCD
                    W_str = CStr(gobjSIIRE.mudtSIIRE(intCnt).mstrNM)
                Case 3
                    lngCode = gobjTANTO.mudtTANTO(intCnt).mlngCD
                    W_str = CStr(gobjTANTO.mudtTANTO(intCnt).mstrNM)
                Case 4
                    ' Store mode keys its single row with code 0 and the store's name.
                    lngCode = 0
                    W_str = "店舗"
                    lngCode = 0
                    W_str = CStr(gobjTENPO.mudtTENPO(intCnt).mstrNM)

                Case 5
                    lngCode = gobjTANTO.mudtTANTO(intCnt).mlngCD
                    W_str = CStr(gobjTANTO.mudtTANTO(intCnt).mstrNM)
            End Select

            For intLine = 0 To intDay_Co - 1

                wDate = dtmS_Date.AddDays(intLine)            '日付保存
                ' Weekday with its default first day gives 1 for Sunday through 7 for Saturday.
                W_Youbi = Weekday(wDate)                ' 曜日取得

                wRow = gdtbYosan.NewRow()
                wRow("CD") = lngCode                    ' コード
                ' Day rows store the date as a yyyyMMdd string while the summary row uses an
                ' integer. Readers compare through CInt, so both forms must stay numeric.
                wRow("DATE") = Format(wDate, "yyyyMMdd") ' 日付
                wRow("NAME") = W_str                    ' 名称
                wRow("LINE") = intLine + 1           'No.
                wRow("YOUBI") = W_Youbi           '曜日()
                gdtbYosan.Rows.Add(wRow)                ' 行追加
            Next

            'テンポラリーデータ
            wRow = gdtbYosan.NewRow()
            wRow("CD") = lngCode                    ' コード'
            wRow("DATE") = 99999999                  ' 日付
            wRow("NAME") = W_str                    ' 名称
            gdtbYosan.Rows.Add(wRow)                ' 行追加

        Next intCnt

    End Sub

    '****************************************************************************
    '*	機能：予算初期化
    '*	戻値：
    '****************************************************************************
    Private Sub sub予算画面初期化()

        Dim iForm_R As Integer              ' フォームループ用カウンター
        Dim iData_R As Integer              ' データループ用カウンター

        ' One grid row per code. Rows are filled in the order the summary rows appear, which
        ' follows the code order of the master.
        MrsYosan.RowCount = gintMAXCD

        iForm_R = 0
        '==========================================================================
        '       画面行数分処理
        '==========================================================================
        For iData_R = 0 To gdtbYosan.Rows.Count - 1
            With gdtbYosan.Rows(iData_R)
                '------------------------------------------------------------------
                '   テンポラリーデータなら、画面設定処理
                '------------------------------------------------------------------
                If CInt(.Item("DATE")) = 99999999 Then
                    '------------------------------------------------------------------
                    '   行、コード、名称設定
                    '------------------------------------------------------------------
                    MrsYosan.Item(iForm_R, "LINE").Value = Format(iForm_R + 1, "0")

                    Select Case gintKUBN
                        Case 4
                            MrsYosan.Item(iForm_R, "CD").Value = Format(CInt(.Item("CD")), "0")
                        Case Else
                            MrsYosan.Item(iForm_R, "CD").Value = Format(CInt(.Item("CD")), "0")
                    End Select
                    MrsYosan.Item(iForm_R, "NM").Value = CStr(.Item("NAME"))

                    iForm_R += 1
                End If

            End With
        Next

        ' Count of summary rows, equal to gintMAXCD when every code got one.
        gintYosan_Co = iForm_R

        ' # コントロールの状態

        txtTENPO.Enabled = False
        ' Store, kind and month are locked once rows exist, since the table and grid were built
        ' for these values.
        cmbKUBN.Enabled = False
        txtYYYYMM.Enabled = False

    End Sub
    '****************************************************************************
    '*	機能：内容表示（売上、粗利、仕入、在庫、返品）
    '*	戻値：
    '****************************************************************************
    Private Sub sub昨年実績_Get()

        Select Case gintKUBN
            Case 1 ':'部門
                subBumon_Yosan()

            Case 2 ':'仕入先
                subSIIRE_Yosan()

            Case 3 ':'担当者
                subTANTO_Yosan()

            Case 4 ':'店舗 '================================20221018
                subTENPO_YOSAN()

            Case 5 ':'ﾊﾞｲﾔｰ
                subBUYER_YOSAN()


        End Select

        ' Store mode reads single-row totals through subLastYear_2; every other kind matches
        ' result rows to grid rows by code.
        Select Case gintKUBN
            Case 4 '20221018
                subLastYear_2()
            Case Else
                subLastYear_1()
        End Select


    End Sub

    Private Sub subLastYear_1()

        Dim w_dat As Integer
        Dim w_dec_1 As Decimal
        Dim w_dec_2 As Decimal
        Dim i As Integer   '=========================================20221018
        Dim j As Integer   '=========================================20221018
        Dim w_cd As Integer
        Dim wRowU As DataRow
        Dim wRowS As DataRow
        Dim wRowZ As DataRow
        Dim wRowB As DataRow

        ' Column 1 of each result row is taken as the code and matched against the grid's CD cell.
        ' The first matching grid row wins, and result rows whose code is not in the grid are
        ' dropped. Grid cells with no result row keep their previous value.
        For i = 0 To mdecRec_Cnt_U - 1
            wRowU = gDBTable1.Rows(i)

            w_dat = CInt(wRowU.Item(1))             '部門ｺｰﾄﾞ
            w_dec_1 = CDec(wRowU.Item("URIALL_DKEI")) '総売上　粗利

            w_dec_2 = CDec(wRowU.Item("URIALL_URKEI")) '売上

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then
                    MrsYosan.Item(j, "URIAGE_ZEN").Value = w_dec_2      '売上
                    ' Gross profit is sales minus URIALL_DKEI, e.g. 1,000,000 - 700,000 = 300,000.
                    MrsYosan.Item(j, "ARARI_ZEN").Value = w_dec_2 - w_dec_1 '粗利
                    Exit For
                End If
            Next
        Next

        '-----------------------------------------------------------------------
        For i = 0 To mdecRec_Cnt_S - 1
            wRowS = gDBTable2.Rows(i)

            w_dat = CInt(wRowS.Item(1))              '部門コード
            w_dec_1 = CDec(wRowS.Item("SIRALL_DKEI")) '総仕入(掛＋現）

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then
                    MrsYosan.Item(j, "SIIRE_ZEN").Value = w_dec_1    '仕入
                    Exit For
                End If
            Next
        Next
        '-----------------------------------------------------------------------
        For i = 0 To mdecRec_Cnt_Z - 1
            wRowZ = gDBTable3.Rows(i)

            w_dat = CInt(wRowZ.Item(1))                  '部門コード
            w_dec_1 = CDec(wRowZ.Item("TOT1_DKEI")) '期末棚卸金額(前)

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then
                    MrsYosan.Item(j, "ZAIKO_ZEN").Value = w_dec_1   '在庫
                    Exit For
                End If
            Next
        Next

        '-----------------------------------------------------------------------
        For i = 0 To mdecRec_Cnt_B - 1
            wRowB = gDBTable4.Rows(i)

            w_dat = CInt(wRowB.Item(1))                   '部門コード
            w_dec_1 = CDec(wRowB.Item("FUR_O_UKEI"))      ' 仕入返品額

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then

                    MrsYosan.Item(j, "BAIHEN_ZEN").Value = w_dec_1   '仕入返品額
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Sub subLastYear_2()

        Dim w_dec_1 As Decimal
        Dim w_dec_2 As Decimal
        Dim w_int As Integer
        Dim j As Integer   '=========================================20221018

        Dim wRowU As DataRow
        Dim wRowS As DataRow
        Dim wRowZ As DataRow
        Dim wRowB As DataRow

        ' Store mode has a single grid row, and j is never assigned here, so every write goes to
        ' row 0. Each figure is written only when its result has exactly one row; zero or several
        ' rows leave the cell as it was.
        If gDBTable1.Rows.Count = 1 Then
            wRowU = gDBTable1.Rows(0)

            w_int = CInt(wRowU.Item(0))             '部門ｺｰﾄﾞ
            w_dec_1 = CDec(wRowU.Item("URIALL_DKEI")) '総売上　粗利

            w_dec_2 = CDec(wRowU.Item("URIALL_URKEI")) '売上

            '-----------------------------
            MrsYosan.Item(j, "URIAGE_ZEN").Value = w_dec_2      '売上
            MrsYosan.Item(j, "ARARI_ZEN").Value = w_dec_2 - w_dec_1 '粗利
        End If

        If gDBTable2.Rows.Count = 1 Then
            wRowS = gDBTable2.Rows(0)

            w_int = CInt(wRowS.Item(0))              '部門コード
            w_dec_1 = CDec(wRowS.Item("SIRALL_DKEI")) '総仕入(掛＋現）

            '-----------------------------
            MrsYosan.Item(j, "SIIRE_ZEN").Value = w_dec_1    '仕入
        End If

        '-----------------------------------------------------------------------
        If gDBTable3.Rows.Count = 1 Then
            wRowZ = gDBTable3.Rows(0)

            w_int = CInt(wRowZ.Item(0))                  '部門コード
            w_dec_1 = CDec(wRowZ.Item("TOT1_DKEI")) '期末棚卸金額(前)


            '-----------------------------
            MrsYosan.Item(j, "ZAIKO_ZEN").Value = w_dec_1   '在庫

        End If

        '-----------------------------------------------------------------------
        If gDBTable4.Rows.Count = 1 Then
            wRowB = gDBTable4.Rows(0)

            w_int = CInt(wRowB.Item(0))                   '部門コード
            w_dec_1 = CDec(wRowB.Item("FUR_O_UKEI"))      ' 仕入返品額


            '-----------------------------
            MrsYosan.Item(j, "BAIHEN_ZEN").Value = w_dec_1   '仕入返品額

        End If

    End Sub

    ''' <summary>
    ''' 売上、粗利、仕入、在庫、返品データーを表示位置にセット
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc本年予算取得() As Boolean

        ' Starts as True and becomes False only when sub判定_Noget or sub判定_Get sets mblnERR_On.
        ' When Fnc予算取得_SN returns False, nothing is merged or shown but the result is still True,
        ' so the caller goes on to last year's figures.
        Fnc本年予算取得 = True
        Dim dtbTable As DataTable = New DataTable

        With gobjYOSAN
            .mintKAISYA = gintIni会社
            .mintTENPO = gintTENPO
            .mintKUBN = gintKUBN
            .mintDate_F = gintDate_F
            .mintDate_T = gintDate_T

            '------------------------------------------------------------------
            '   データ存在
            '------------------------------------------------------------------
            dtbTable.Clear()
            ' Merged gdtbYosan rows get FLAG set to True in subYOYAKU_UpDate.
            If .Fnc予算取得_SN(dtbTable) = True Then

                mblnERR_On = False
                If dtbTable.Rows.Count = 0 Then
                    'メッセージ
                    sub判定_Noget(gintTENPO, CInt(Replace(CStr(txtYYYYMM.Text), "/", "")))
                Else
                    'メッセージ
                    sub判定_Get(gintTENPO, CInt(Replace(CStr(txtYYYYMM.Text), "/", "")))
                End If

                If mblnERR_On = True Then
                    Fnc本年予算取得 = False
                    Exit Function
                End If

                ' 修正
                sub本年予算_To_gdtbYOSAN(dtbTable)
                ' 予算表示
                sub予算内容表示()

            End If

        End With

    End Function

    ''' <summary>
    '''　データーテーブルから予算データテーブル作成（修正）
    ''' </summary>
    Private Sub sub本年予算_To_gdtbYOSAN(ByVal dtbTable As DataTable)

        Dim wRow As DataRow
        Dim lngCD As Long
        Dim intDate As Integer
        Dim i As Integer
        Dim pwrow(1) As Object '検索用キー

        ' データテーブルから一行ずつ挿入
        For i = 0 To dtbTable.Rows.Count - 1

            wRow = dtbTable.Rows(i)
            lngCD = CInt(wRow.Item("CD"))                    ' コード
            intDate = CInt(wRow.Item("YMD"))    ' 日付

            pwrow(0) = lngCD
            pwrow(1) = intDate

            Dim wRowFind As System.Data.DataRow
            ' Rows.Find needs gdtbYosan to carry a primary key of code and date, in this order. A
            ' saved row whose code or date has no row here is skipped without notice.
            wRowFind = gdtbYosan.Rows.Find(pwrow)

            If wRowFind Is Nothing Then
            Else
                subYOYAKU_UpDate(wRow, wRowFind)
            End If

            'テンポラリーデータ
            intDate = 99999999
            ' The same saved row is also folded into the code's 99999999 summary row, which is the
            ' row sub予算内容表示 shows.
            pwrow(0) = lngCD
            pwrow(1) = intDate

            wRowFind = gdtbYosan.Rows.Find(pwrow)
            If wRowFind Is Nothing Then
            Else
                subYOYAKU_UpDate(wRow, wRowFind)
            End If

        Next i

    End Sub

    ''' <summary>
    ''' 予約データー設定（売上、粗利、仕入、在庫、返品）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subYOYAKU_UpDate(ByVal Row As DataRow, ByVal RowFind As DataRow)

        ' Values are added, not assigned. Each saved day row lands once in its own day row and
        ' once in its code's 99999999 row, so the summary row ends with the month total. For
        ' example, saved sales of 100 and 200 on two days give 300 there. Two saved rows with the
        ' same code and date also sum. CDec fails on DBNull, so these gdtbYosan columns must
        ' already hold numbers before the merge.
        RowFind.Item("URIAGE") = CDec(RowFind.Item("URIAGE")) + CDec(Row.Item("URIAGE"))
        RowFind.Item("SIIRE") = CDec(RowFind.Item("SIIRE")) + CDec(Row.Item("SIIRE"))
        RowFind.Item("ZAIKO") = CDec(RowFind.Item("ZAIKO")) + CDec(Row.Item("ZAIKO"))
        RowFind.Item("ARARI") = CDec(RowFind.Item("ARARI")) + CDec(Row.Item("ARARI"))
        RowFind.Item("BAIHEN") = CDec(RowFind.Item("BAIHEN")) + CDec(Row.Item("BAIHEN"))

        RowFind.Item("FLAG") = True

    End Sub
    '****************************************************************************
    '*	機能：予算内容表示
    '*	戻値：
    '****************************************************************************
    Private Sub sub予算内容表示()

        Dim i As Integer
        Dim j As Integer
        Dim lngCD As Long

        '==========================================================================
        '       画面行数分処理
        '==========================================================================
        For i = 0 To gdtbYosan.Rows.Count - 1
            With gdtbYosan.Rows(i)
                '------------------------------------------------------------------
                '   テンポラリーデータなら、画面設定処理
                '------------------------------------------------------------------
                If CInt(.Item("DATE")) = 99999999 Then
                    ' The first grid row with the same code receives the totals.
                    For j = 0 To gintMAXCD - 1
                        lngCD = CLng(MrsYosan.Item(j, "CD").Value)
                        If lngCD = CLng(.Item("CD")) Then         'コードが一致するか

                            ' "#,##0" rounds to whole units with thousands separators, e.g.
                            ' 1234567.6 shows as 1,234,568; the cells then hold text.
                            MrsYosan.Item(j, "URIAGE").Value = Format(CDec(.Item("URIAGE")), "#,##0")     '　売上
                            MrsYosan.Item(j, "SIIRE").Value = Format(CDec(.Item("SIIRE")), "#,##0")       '　仕入
                            MrsYosan.Item(j, "ARARI").Value = Format(CDec(.Item("ARARI")), "#,##0")       '　粗利
                            MrsYosan.Item(j, "ZAIKO").Value = Format(CDec(.Item("ZAIKO")), "#,##0")       '  在庫
                            MrsYosan.Item(j, "BAIHEN").Value = Format(CDec(.Item("BAIHEN")), "#,##0")     '　返品

                            Exit For
                        End If
                    Next
                End If

            End With
        Next

    End Sub

    '***************************************************************  Start
    '***************************************************************
    ' 一覧表用データー取得（取得用  =>　print）
    '***************************************************************
    Private Function subBumon_Yosan() As Boolean

        '***** 取得中メッセージ ****
        With CntFP
            ' mcntFPintPbar(0) is set to 10 at the start and cleared at the end. (1) continues
            ' from step 5 of sub予算_Get_MAIN up to 9 here.
            .mcntFPintPbar(1) = 6
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' １．売上＋粗利
        '=====================================================================================
        subUriake()

        '***** 取得中メッセージ ****
        With CntFP
            .mcntFPintPbar(1) = 7
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' ２．仕入
        '=====================================================================================
        subSiire()

        '***** 取得中メッセージ ****
        With CntFP
            .mcntFPintPbar(1) = 8
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' ３．在庫
        '=====================================================================================
        subZaiko()

        '***** 取得中メッセージ ****
        With CntFP
            .mcntFPintPbar(1) = 9
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' ４．前期仕入返品額
        '=====================================================================================
        SubZANNEN_BAIHEN_Get()

    End Function
    '***************************************************************
    '　売上＋粗利取得
    '***************************************************************
    Private Sub subUriake()

        Dim wFrm集計明細 As mFrm集計明細

        ' Each query works on the shared gFrm集計明細 and calls subPara_new before any parameter is
        ' set. Setting the local variable to Nothing at the end leaves the shared form in place.
        wFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_U = 0

        With wFrm集計明細

            .subPara_new()
            '------------------------------
            ' 売上＋粗利
            .gintBaraType = 0


            .gintDataTableNo = 1

            ' Parameters are edited through gPara基本, gPara明細 and gPara取得 and assigned back to the
            ' form before ShowDialog.
            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '------------------------------------------------------------------
            '基本Para
            '------------------------------------------------------------------

            '日付
            gPara基本(1).blnWhereFlag = True
            ' Last year's month range, computed in sub予算_Get_MAIN.
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            ' 店舗目ソート項目
            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            ' 部門目ソート項目
            gPara基本(6).intGroup = 1
            gPara基本(6).blnWhereFlag = True
            gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
            gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD).mintCD

            '------------------------------------------------------------------
            '取得para   1:商品ｺｰﾄﾞ~9:前期仕入返品額
            '------------------------------------------------------------------

            '商品コード

            gPara明細(2).blnGetFlag = True

            ' 家計簿区分
            gPara明細(4).blnGetFlag = True

            ' 集計値
            gPara取得(51).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得

            '------------------------------
            ' ======================
            .ShowDialog()
            ' ======================
            gDBTable1 = .gudtOutTable_1
            ' Upper bound for the sales loop in subLastYear_1.
            mdecRec_Cnt_U = .gintRowCo
        End With

        wFrm集計明細 = Nothing

    End Sub

    Private Sub subSiire()

        Dim wFrm集計明細 As mFrm集計明細

        wFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_S = 0

        With wFrm集計明細
            .subPara_new()

            .gintBaraType = 0


            ' Table number 2 routes the result to gudtOutTable_2, read below.
            .gintDataTableNo = 2

            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '------------------------------------------------------------------
            '基本Para

            '日付
            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            ' 店舗目ソート項目
            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            '部門目ソート項目
            gPara基本(6).blnWhereFlag = True
            gPara基本(6).intGroup = 1
            gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
            gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD).mintCD

            '------------------------------------------------------------------
            '取得para   1:商品ｺｰﾄﾞ~9:前期仕入返品額

            '商品コード
            gPara明細(2).blnGetFlag = True

            ' 仕入総額
            gPara取得(53).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得

            .ShowDialog()

            ' 取得テーブル退避
            gDBTable2 = .gudtOutTable_2
            mdecRec_Cnt_S = .gintRowCo

        End With
        wFrm集計明細 = Nothing

    End Sub
#End Region

End Class
'***************************************************************  END
