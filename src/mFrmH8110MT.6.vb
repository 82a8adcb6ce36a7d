Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads inventory totals for the store, limited to the department code range, into gDBTable3.
    ''' </summary>
    Private Sub subZaiko()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_Z = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint在庫 ' DBﾃｰﾌﾞﾙ№


            ' The condition arrays are taken from the dialog after subPara_new has reset them,
            ' edited here, then handed back before ShowDialog, which reads them.
            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '■編集用(得意先･店舗･商品)





            gPara基本(1).blnWhereFlag = False
            ' The date condition is off for inventory, so these bounds are not used as a filter;
            ' both hold the end date.
            gPara基本(1).lngFrom = gintLastDate_T
            gPara基本(1).lngTo = gintLastDate_T


            ' Every fetch keeps only the current store.
            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(6).blnWhereFlag = True
            gPara基本(6).intGroup = 1
            ' The range runs from entry 0 to entry gintMAXCD. It covers every code only if the
            ' list is in code order, and it throws if there are fewer than gintMAXCD + 1 entries.
            gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
            gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD).mintCD
            '■明細
            .gPara取得(41).blnGetFlag = True
            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1
            .gPara取得(12).blnGetFlag = True
            .gPara取得(12).intTotal41 = 1
            gPara明細(2).blnGetFlag = True


            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            ' The result is read only after the modal dialog closes, so its table and row count
            ' belong to this run.
            gDBTable3 = .gudtOutTable_3
            mdecRec_Cnt_Z = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Runs the sales, purchase and inventory fetches for the supplier budget in that order. The
    ''' bar is set to steps 6 to 9 before each step so the user sees progress.
    ''' </summary>
    Private Function subSIIRE_Yosan() As Boolean




        With CntFP
            .mcntFPintPbar(1) = 6
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subUriake_S()

        With CntFP
            .mcntFPintPbar(1) = 7
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subSiire_S()


        With CntFP
            .mcntFPintPbar(1) = 8
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subZaiko_S()
        With CntFP
            .mcntFPintPbar(1) = 9
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '前年情報取得(SELECT)
        Call SubZANNEN_BAIHEN_Get()


    End Function
    ''' <summary>
    ''' Loads receivables for the store and the supplier code range, from the start date to the end
    ''' date, into gDBTable1.
    ''' </summary>
    Private Sub subUriake_S()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------

            mdecRec_Cnt_U = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint売掛 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            ' Unlike inventory, this filters on the full period from gintLastDate_F to
            ' gintLastDate_T.
            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO


            gPara基本(7).intGroup = 1
            gPara基本(7).blnWhereFlag = True
            gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
            gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD).mintCD

            '■明細
            gPara明細(2).blnGetFlag = True
            gPara明細(4).blnGetFlag = True

            gPara取得(51).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable1 = .gudtOutTable_1
            mdecRec_Cnt_U = .gintRowCo


            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Loads purchases for the store and the supplier code range into gDBTable2.
    ''' </summary>
    Private Sub subSiire_S()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_S = 0 ' レコード　クリア

            ' After subPara_new, the arrays are not read back from the dialog here; the indexes
            ' below are set on the arrays already held in the module.
            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint仕入 ' DBﾃｰﾌﾞﾙ№

            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(7).intGroup = 1
            gPara基本(7).blnWhereFlag = True
            gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
            gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD).mintCD


            '■明細
            gPara明細(2).blnGetFlag = True
            gPara取得(53).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable2 = .gudtOutTable_2
            mdecRec_Cnt_S = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Same as subZaiko, but the inventory is limited by the supplier code range instead of the
    ''' department range.
    ''' </summary>
    Private Sub subZaiko_S()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_Z = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint在庫 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '■編集用(得意先･店舗･商品)
            gPara基本(1).blnWhereFlag = False
            gPara基本(1).lngFrom = gintLastDate_T
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(7).blnWhereFlag = True
            gPara基本(7).intGroup = 1
            gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
            gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD).mintCD

            '■明細
            .gPara取得(41).blnGetFlag = True
            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1
            .gPara取得(12).blnGetFlag = True
            .gPara取得(12).intTotal41 = 1
            gPara明細(2).blnGetFlag = True


            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable3 = .gudtOutTable_3
            mdecRec_Cnt_Z = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Same order and progress steps as subSIIRE_Yosan, but every fetch is limited by the staff
    ''' code range.
    ''' </summary>
    Private Function subTANTO_Yosan() As Boolean

        '担当者


        With CntFP
            .mcntFPintPbar(1) = 6
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subUriake_t()

        With CntFP
            .mcntFPintPbar(1) = 7
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subSiire_t()


        With CntFP
            .mcntFPintPbar(1) = 8
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subZaiko_T()
        With CntFP
            .mcntFPintPbar(1) = 9
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '前年情報取得(SELECT)
        Call SubZANNEN_BAIHEN_Get()


    End Function
    ''' <summary>
    ''' Receivables for the store and the staff code range go into gDBTable1.
    ''' </summary>
    Private Sub subUriake_t()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------

            mdecRec_Cnt_U = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint売掛 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO


            gPara基本(11).intGroup = 1
            gPara基本(11).blnWhereFlag = True
            ' Staff codes are read from mlngCD, not mintCD.
            gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
            gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

            '■明細
            gPara明細(2).blnGetFlag = True
            gPara明細(4).blnGetFlag = True

            gPara取得(51).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable1 = .gudtOutTable_1
            mdecRec_Cnt_U = .gintRowCo


            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Purchases for the store and the staff code range go into gDBTable2.
    ''' </summary>
    Private Sub subSiire_t()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_S = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint仕入 ' DBﾃｰﾌﾞﾙ№

            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(11).intGroup = 1
            gPara基本(11).blnWhereFlag = True
            gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
            gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

            '■明細
            gPara明細(2).blnGetFlag = True
            gPara取得(53).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable2 = .gudtOutTable_2
            mdecRec_Cnt_S = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Inventory for the store and the staff code range goes into gDBTable3, with the date
    ''' condition off.
    ''' </summary>
    Private Sub subZaiko_T()
        Const cstr売掛 As String = "売掛"
        Const cstr仕入 As String = "仕入"
        Const cstr在庫 As String = "在庫"
        Const cint売掛 As Integer = 1
        Const cint仕入 As Integer = 2
        Const cint在庫 As Integer = 3

        Dim strKUBUN As String
        Dim intZENTOU As Integer
        Dim intZENMATU As Integer
        Dim int予算年月Befor As Integer
        Dim int予算年月Before As Integer


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_Z = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint在庫 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '■編集用(得意先･店舗･商品)

            gPara基本(1).blnWhereFlag = False
            gPara基本(1).lngFrom = gintLastDate_T
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(11).blnWhereFlag = True
            gPara基本(11).intGroup = 1
            gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
            gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD
            '■明細
            .gPara取得(41).blnGetFlag = True
            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1
            .gPara取得(12).blnGetFlag = True
            .gPara取得(12).intTotal41 = 1
            gPara明細(2).blnGetFlag = True


            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable3 = .gudtOutTable_3
            mdecRec_Cnt_Z = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Only codes 1 to 3 load a name list; any other value leaves every list unchanged.
    ''' </summary>
    Private Sub subGetNM(ByVal gintKUBN As Integer)

        Select Case gintKUBN

            Case 1
                Call subGetBUMON_NM()
            Case 2
                Call subGetSIIRE_NM()
            Case 3
                Call subGetTANTO_NM()
        End Select



    End Sub

    Private Sub subGetBUMON_NM()

        Dim dcKEY(0) As DataColumn
        Dim strSQL As String = ""

        dcKEY = New DataColumn(0) {}
        ' The schema is built only on the first call and reused after that. CD is the primary key,
        ' so the table keeps at most one row per code.
        If gdtbBUMON.Columns.Count = 0 Then
            dcKEY(0) = gdtbBUMON.Columns.Add("CD", GetType(Integer))
            gdtbBUMON.PrimaryKey = dcKEY
            gdtbBUMON.Columns.Add("NM", GetType(String))

        End If
        With gobjBUMON
            ' The company code must be set before the load, because the query reads it.
            .mintKaisya = gintIni会社
            .fncSQL_DataTable_DataGridIndex_Get(gdtbBUMON)
        End With

    End Sub

    Private Sub subGetSIIRE_NM()

        Dim dcKEY(0) As DataColumn
        Dim strSQL As String = ""

        dcKEY = New DataColumn(0) {}
        ' The schema is built once, keyed on CD, as in subGetBUMON_NM.
        If gdtbSIIRE.Columns.Count = 0 Then
            dcKEY(0) = gdtbSIIRE.Columns.Add("CD", GetType(Integer))
            gdtbSIIRE.PrimaryKey = dcKEY
            gdtbSIIRE.Columns.Add("NM", GetType(String))

        End If
        With gobjSIIRE
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_DataGridIndex_Get(gdtbSIIRE)
        End With

    End Sub

    Private Sub subGetTANTO_NM()

        Dim dcKEY(0) As DataColumn
        Dim strSQL As String = ""

        dcKEY = New DataColumn(0) {}
        ' The schema is built once, keyed on CD, as in subGetBUMON_NM.
        If gdtbTANTO.Columns.Count = 0 Then
            dcKEY(0) = gdtbTANTO.Columns.Add("CD", GetType(Integer))
            gdtbTANTO.PrimaryKey = dcKEY
            gdtbTANTO.Columns.Add("NM", GetType(String))

        End If
        With gobjTANTO
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_DataGridIndex_Get(gdtbTANTO)
        End With

    End Sub

    Private Sub sub実行処理()
        Dim blnRet As Boolean = True
        Dim resDialog As DialogResult
        Dim strMSG As String = ""
        Dim strKUBUN As String = ""


        ' The slash is stripped before conversion, so "2024/05" becomes 202405; an empty or
        ' non-numeric entry makes CInt throw.
        gintYYYYMM = CInt(Me.txtYYYYMM.Text.Replace("/", ""))
        ' A zero category falls back to the stored value, so the checks and messages below always
        ' see the last category chosen.
        If mint処理区分 = 0 Then
            mint処理区分 = mint処理区分Stock


        End If


        ' Nothing is written when the check fails, and the grid stays as it is.
        If Fnc実行チェック() = False Then
            Exit Sub
        End If
        ' The confirmation prompt appears only when this setting is on; otherwise the run goes
        ' ahead without asking.
        If gblnIni実行chk = False Then

        Else


            '連動チェックOK
            If (mint処理区分 = 1) Then
                strMSG = "　新規登録処理　を実行してもいいですか？　"
            ElseIf (mint処理区分 = 2) Then
                strMSG = "　変更登録処理　を実行してもいいですか？　"
            ElseIf (mint処理区分 = 3) Then
                strMSG = "　削除処理　を実行してもいいですか？　"
            End If
            ' Any category other than 1 to 3 leaves the message empty, so the prompt appears
            ' blank.
            resDialog = MessageBox.Show(strMSG, _
                             "確認", _
                             MessageBoxButtons.YesNo)
            If resDialog = DialogResult.No Then
                Exit Sub
            End If
        End If


        ' Deletion first prepares the budget table, so this must run before the main run.
        If (mint処理区分 = 3) Then
            Call subgdtbYosan_Del_Set()
        End If
        If Fnc予算実行_main() = True Then        '予算実行

            ' A code outside 1 to 5 leaves the label empty, and the message and log still go out
            ' without it.
            Select Case gintKUBN
                Case 1
                    strKUBUN = " 1:部門"
                Case 2
                    strKUBUN = " 2:仕入"
                Case 3
                    strKUBUN = " 3:担当者"
                Case 4
                    strKUBUN = " 4:店舗"
                Case 5
                    strKUBUN = " 5:バイヤー"

            End Select


            Select Case mint処理区分
                Case 1 ' 新規 
                    ' The format puts the slash back, so 202405 is shown as "2024/05".
                    Me.CntFP.mcntFPstrMsg = "店舗 : " & gintTENPO & _
                                                ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                                " を,新規登録しました。"

                    'LOGS
                    Call gobjCommDB.psbログ出力(gstrPGMID & ",店舗 : " & gintTENPO & _
                                   ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                   " を,新規登録しました。" + ", 担当者:" & glngIni担当者)

                Case 2 ' 変更
                    Me.CntFP.mcntFPstrMsg = "店舗 : " & gintTENPO & _
                                                ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                                " を,変更登録しました。"
                    'LOGS
                    Call gobjCommDB.psbログ出力(gstrPGMID & ",店舗 : " & gintTENPO & _
                                   ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                   " を,変更登録しました。" + ", 担当者:" & glngIni担当者)

                Case 3 ' 削除
                    Me.CntFP.mcntFPstrMsg = "店舗 : " & gintTENPO & _
                                                ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                                " を,削除しました。"

                    'LOGS
                    Call gobjCommDB.psbログ出力(gstrPGMID & ",店舗 : " & gintTENPO & _
                                   ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                   " を,削除登録しました。" + ", 担当者:" & glngIni担当者)

            End Select

            'FORM
            Call Me.CntFP.cntsubFP_Disp(5)

        Else
            ' On failure only this box is shown; no log line is written.
            MsgBox("予算年月 : " & Format(gintYYYYMM, "####/##") & " の登録(削除)に失敗しました。")
        End If


        ' The grid is enabled again and the screen reset whether the run worked or failed.
        Me.MrsYosan.Enabled = True

        Call sub画面初期化()

    End Sub
End Class
