Option Strict Off
Option Explicit On

Imports H8110MT.ModH8110MT_Main
Imports Frm集計明細

Imports System.IO
Imports Oracle.DataAccess.Client
Imports Oracle.DataAccess.Types
Imports GrapeCity.Win.MultiRow
Imports System.Xml.Serialization
Imports System.Xml


Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

    '画面項目データ構造体

    '売上データ件数
    '仕入データ件数
    Private mdecRec_Cnt_S As Decimal
    '在庫データ件数
    '残粗／売変率データ件数
    Private mdecRec_Cnt_B As Decimal

    '画面定義ファイル(h8110_Set.xml)

    '文字コード(Shift_JIS)

    ' *** データベースインスタンス ***

    Private Sub subBUYER_YOSAN()
        '■□集計処理
        '■□今年売上データ■□
        CntFP.mcntFPintPbar(1) = 6
        CntFP.cntsubFP_Disp(6)
        ' The dialog that follows blocks the screen. Refresh paints the new progress step (6 to 9,
        ' in order) before that happens.
        CntFP.Refresh()
        '取得処理
        subUriake_buyer()

        '■□仕入データ■□
        CntFP.mcntFPintPbar(1) = 7
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subSiire_buyer()

        '■□在庫データ■□
        CntFP.mcntFPintPbar(1) = 8
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subZaiko_buyer()

        '■□残粗／売変率データ■□
        CntFP.mcntFPintPbar(1) = 9
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        SubZANNEN_BAIHEN_Get()

    End Sub

    Private Sub subUriake_buyer()
        'いま年売上(1)売上ヘッダから取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_U = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 1      '売上
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        '分類
        gPara基本(34).blnWhereFlag = True
        gPara基本(34).intGroup = 1
        ' The range runs from entry 0 to entry gintMAXCD of the loaded list. gintMAXCD must be a
        ' valid index for that list, or this line throws.
        gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
        gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        gPara明細(4).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(51).blnGetFlag = True

        ' The edited parameter sets are assigned back to the dialog before ShowDialog, which uses
        ' them to build its query.
        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        ' The dialog runs modally. The output table and gintRowCo are read only after it closes.
        FrmFrm集計明細.ShowDialog()
        gDBTable1 = FrmFrm集計明細.gudtOutTable_1
        mdecRec_Cnt_U = CType(FrmFrm集計明細.gintRowCo, Decimal)

        ' This clears only the local reference. The shared gFrm集計明細 is reused by the next step.
        FrmFrm集計明細 = Nothing
    End Sub

    Private Sub subSiire_buyer()
        '当年仕入(3)仕入ヘッダの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_S = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 2    '仕入
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        '分類
        gPara基本(34).blnWhereFlag = True
        gPara基本(34).intGroup = 1
        gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
        gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(53).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable2 = FrmFrm集計明細.gudtOutTable_2
        mdecRec_Cnt_S = CType(FrmFrm集計明細.gintRowCo, Decimal)

        FrmFrm集計明細 = Nothing
    End Sub

    Private Sub subZaiko_buyer()
        '当年在庫データの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_Z = 0

        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 3    '在庫
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '在庫日付　当年 
        gPara基本(3).intGroup = 0
        '日付
        gPara基本(1).blnWhereFlag = False
        ' Only the buyer version sets intGroup on the date entry. The store version leaves the
        ' date grouping as it is.
        gPara基本(1).intGroup = 1
        gPara基本(1).lngFrom = gintLastDate_T
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        '分類
        gPara基本(34).blnWhereFlag = True
        gPara基本(34).intGroup = 1
        gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
        gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

        ' *** 取得項目の設定 ***
        FrmFrm集計明細.gPara取得(41).blnGetFlag = True

        ' *** 表示名称の設定 ***
        FrmFrm集計明細.gPara取得(1).blnGetFlag = True
        FrmFrm集計明細.gPara取得(1).intTotal41 = 1
        FrmFrm集計明細.gPara取得(7).blnGetFlag = True
        FrmFrm集計明細.gPara取得(7).intTotal41 = 1
        FrmFrm集計明細.gPara取得(8).blnGetFlag = True
        FrmFrm集計明細.gPara取得(8).intTotal41 = 1
        FrmFrm集計明細.gPara取得(9).blnGetFlag = True
        FrmFrm集計明細.gPara取得(9).intTotal41 = 1
        FrmFrm集計明細.gPara取得(10).blnGetFlag = True
        FrmFrm集計明細.gPara取得(10).intTotal41 = 1
        FrmFrm集計明細.gPara取得(11).blnGetFlag = True
        FrmFrm集計明細.gPara取得(11).intTotal41 = -1
        FrmFrm集計明細.gPara取得(12).blnGetFlag = True
        FrmFrm集計明細.gPara取得(12).intTotal41 = 1

        gPara明細(2).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable3 = FrmFrm集計明細.gudtOutTable_3
        mdecRec_Cnt_Z = CType(FrmFrm集計明細.gintRowCo, Decimal)

        FrmFrm集計明細 = Nothing
    End Sub

    Private Sub subXml_画面定義_Read()
        Dim stream1 As StreamReader

        With gobjCommDB
            If .gintSYS_TYPE = 1 Then
                mstrXml画面定義_File = .mstrSYSTEM_DIR + mstr画面定義_File
                ' System type 1 prefers the system folder and falls back to the application
                ' folder. Every other type uses only the application folder.
                If File.Exists(mstrXml画面定義_File) = False Then
                    mstrXml画面定義_File = gstrAPL_PATH + mstr画面定義_File
                End If
            Else
                mstrXml画面定義_File = gstrAPL_PATH + mstr画面定義_File
            End If
        End With

        If File.Exists(mstrXml画面定義_File) = True Then
            ' The file is read and written as Shift_JIS. Both sides must use the same encoding, or
            ' the Japanese labels will not match.
            stream1 = New StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try
                mXml画面定義 = CType(serializer.Deserialize(stream1), XmlData)
                stream1.Close()

                subXml_to_項目Data()
            Catch ex As Exception
                stream1.Close()
                ' A file that cannot be deserialized or converted closes the form. It is not
                ' replaced with defaults.
                Me.Close()
            End Try

        Else
            ' If the system folder was tried and the file was not there, the path has already
            ' fallen back to gstrAPL_PATH. In that case the defaults are written to the
            ' application folder.
            subXML_NoFile()

            subXml_to_項目Data()

        End If

    End Sub


    '****************************************
    '画面定義(XML)が無かった時の既定値
    '****************************************
    Private Sub subXML_NoFile()
        ' This header row is stored but never parsed. Only the four records below are split into
        ' item data.
        mXml画面定義.Xml名称 = "        Name ,leve,Tag,line,pos1,pos2,pos3,pos4,inde,tabs,Home,Set   ,Memo1,                                                                  ,memo2,"
        mXml画面定義.Xml店舗 = "       店舗*:,0000,001,0100,0009,0165,0000,0000,0000,0001,0003,000000,店舗コードを設定してください　１－９９９                                ,     ,"
        mXml画面定義.XmlTENPO = "      店舗*:,0009,002,0100,0000,0113,0163,0000,0002,0001,0003,000000,店舗コードを設定してください　１－９９９                                ,     ,"
        mXml画面定義.XmlKUBN = "       区分 :,0009,003,0100,0514,0000,0000,0000,0003,0000,0000,     1,予算区分を設定してください。1：部門  2：仕入先  3：担当者               ,     ,"
        mXml画面定義.XmlYYYYMM = " 予算年月 :,0009,004,0100,0766,0884,0000,0000,0004,0001,0021,000001,年月を6桁で設定してください。                                           ,     ,"

        '書き出し
        Dim stream1 As StreamWriter = New StreamWriter(mstrXml画面定義_File, False, Shift_JIS)

        ' ファイルに書き込む
        serializer.Serialize(stream1, mXml画面定義)
        stream1.Close()
    End Sub

    Private Sub subXml_to_項目Data()
        Dim strItem() As String = Nothing

        ' Slot 0 only gets mintHome. Slots 1 to 4 come from the four records, so mudt項目Data needs
        ' at least five elements.
        mudt項目Data(0).mintHome = 14

        strItem = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strItem, 1)

        strItem = Split(mXml画面定義.XmlTENPO, ",")
        Call sub各項目定義変換処理(strItem, 2)

        strItem = Split(mXml画面定義.XmlKUBN, ",")
        Call sub各項目定義変換処理(strItem, 3)

        strItem = Split(mXml画面定義.XmlYYYYMM, ",")
        Call sub各項目定義変換処理(strItem, 4)

    End Sub

    '**************************************
    '各項目初期値設定
    '**************************************
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Each record must split into at least 14 fields, and fields 1 to 10 must be numeric. A
        ' shorter record throws on the index, and text that CInt cannot convert throws from CInt.
        ' When the file was read, either error reaches the Catch in subXml_画面定義_Read, which closes
        ' the form.
        With mudt項目Data(intI)
            .mstrName = Trim(strData(0))
            .mintLevel = CInt(strData(1))
            .mintTag = CInt(strData(2))
            .mintLine = CInt(strData(3))
            .mintPos1 = CInt(strData(4))
            .mintPos2 = CInt(strData(5))
            .mintPos3 = CInt(strData(6))
            .mintPos4 = CInt(strData(7))
            .mintIndex = CInt(strData(8))
            .mintTabStop = CInt(strData(9))
            .mintHome = CInt(strData(10))
            ' Fields 11 to 13 are kept untrimmed, so their padding survives. In the default KUBN
            ' record, mstrNewSet is "     1" and mstrMemo2 is "     ". Only the name in field 0 is
            ' trimmed.
            .mstrNewSet = strData(11)
            .mstrMemo1 = strData(12)
            .mstrMemo2 = strData(13)
        End With
    End Sub

    '********************************************************************************
    '　関数名    : Read_Exec_SQLの実行                                   (A)
    '　機能      : 引数のSQLを実行し、結果をテーブルへ格納する          (A)
    '　備考      :                                                       (A)
    '********************************************************************************
    Private Function FncSQL_Read_Exec(ByVal strSQL As String, ByRef dtbTable As DataTable) As Boolean
        FncSQL_Read_Exec = True
        Try
            With mcmdMate
                .CommandText = strSQL
                .Connection = mcnnMate
            End With

            'SQLステートメントをデータベースに対して実行し、取得した結果セットをOracleDataReaderに格納する
            mdrdMate = mcmdMate.ExecuteReader

            ' The table is cleared only after ExecuteReader succeeds. A query that fails to
            ' execute leaves the previous rows in place.
            dtbTable.Clear()

            dtbTable.Load(mdrdMate, LoadOption.OverwriteChanges)

            FncSQL_Read_Exec = True
        Catch oExcept As Exception
            'エラー処理
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            FncSQL_Read_Exec = False
        End Try

        'リーダークローズ
        If mdrdMate IsNot Nothing Then
            ' The reader is closed on both success and failure, so the shared command can run the
            ' next statement.
            mdrdMate.Close()
        End If

    End Function

    ' *******************************************************
    ' Description: WRITE処理
    ' 　　　　　　  内部のSQL文を実行 (UPDATE,INSERT,DELETE他)
    ' *******************************************************
    Private Function FncSQL_write_Exec(ByVal strSQL As String) As Integer
        Dim intRst As Integer = 0
        Try
            With mcmdMate
                .CommandType = CommandType.Text
                .CommandText = strSQL
                .Connection = mcnnMate
            End With
            ' The command object is shared with the read functions, so the transaction is set
            ' again on every write. Commit and rollback are left to the caller.
            mcmdMate.Transaction = mtrnOracle
            'UPDATE処理実行
            intRst = mcmdMate.ExecuteNonQuery()
        Catch oExcept As Exception
            'エラー処理
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            ' -1 means the statement failed and its SQL was logged. Other values come from
            ' ExecuteNonQuery.
            intRst = -1
        End Try

        Return intRst
    End Function

    '********************************************************************************
    '　関数名    : Read_sql_Execの実行                                   (A)
    '　機能      : 引数のSQLを実行し、結果をテーブルへ格納する          (A)
    '　備考      :                                                       (A)
    '********************************************************************************
    Private Function FncSQL_Read_Exec_Table(ByVal strSQL As String, ByRef dtbTable As DataTable) As Boolean
        FncSQL_Read_Exec_Table = True
        Try
            With mcmdMate
                .CommandText = strSQL
                .Connection = mcnnMate
            End With

            'SQLステートメントをデータベースに対して実行し、取得した結果セットをOracleDataReaderに格納する
            mdrdMate = mcmdMate.ExecuteReader

            dtbTable.Clear()

            dtbTable.Load(mdrdMate, LoadOption.OverwriteChanges)

            FncSQL_Read_Exec_Table = True
        Catch oExcept As Exception
            'エラー処理
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            FncSQL_Read_Exec_Table = False
        End Try

        'リーダークローズ
        If mdrdMate IsNot Nothing Then
            mdrdMate.Close()
        End If

    End Function

    Private Sub subTENPO_YOSAN()
        '■□集計処理
        '■□今年売上データ■□
        CntFP.mcntFPintPbar(1) = 6
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subUriake_Tenpo()

        '■□仕入データ■□
        CntFP.mcntFPintPbar(1) = 7
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subSiire_Tenpo()

        '■□在庫データ■□
        CntFP.mcntFPintPbar(1) = 8
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subZaiko_Tenpo()

        '■□残粗／売変率データ■□
        CntFP.mcntFPintPbar(1) = 9
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        SubZANNEN_BAIHEN_Get()

    End Sub

    Private Sub subUriake_Tenpo()
        'いま年売上(1)売上ヘッダから取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_U = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 1      '売上
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        gPara明細(4).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(51).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable1 = FrmFrm集計明細.gudtOutTable_1
        mdecRec_Cnt_U = CType(FrmFrm集計明細.gintRowCo, Decimal)

        FrmFrm集計明細 = Nothing
    End Sub

    Private Sub subSiire_Tenpo()
        '当年仕入(2)仕入ヘッダの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_S = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 2      '仕入
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(53).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable2 = FrmFrm集計明細.gudtOutTable_2
        mdecRec_Cnt_S = CType(FrmFrm集計明細.gintRowCo, Decimal)

        FrmFrm集計明細 = Nothing
    End Sub

    Private Sub subZaiko_Tenpo()
        '当年在庫(3)データの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_Z = 0

        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 3    '在庫
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '在庫日付　当年 
        '日付
        gPara基本(1).blnWhereFlag = False
        ' Stock turns off the date filter flag, unlike sales and purchases. Both bounds are still
        ' set to the period end, gintLastDate_T.
        gPara基本(1).lngFrom = gintLastDate_T
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' *** 取得項目の設定 ***
        FrmFrm集計明細.gPara取得(41).blnGetFlag = True

        ' *** 表示名称の設定 ***
        FrmFrm集計明細.gPara取得(1).blnGetFlag = True
        FrmFrm集計明細.gPara取得(1).intTotal41 = 1
        FrmFrm集計明細.gPara取得(7).blnGetFlag = True
        FrmFrm集計明細.gPara取得(7).intTotal41 = 1
        FrmFrm集計明細.gPara取得(8).blnGetFlag = True
        FrmFrm集計明細.gPara取得(8).intTotal41 = 1
        FrmFrm集計明細.gPara取得(9).blnGetFlag = True
        FrmFrm集計明細.gPara取得(9).intTotal41 = 1
        FrmFrm集計明細.gPara取得(10).blnGetFlag = True
        FrmFrm集計明細.gPara取得(10).intTotal41 = 1
        FrmFrm集計明細.gPara取得(11).blnGetFlag = True
        ' Item 11 is the only item given -1. The other stock items get 1. Keep this weight the
        ' same in subZaiko_buyer and subZaiko_Tenpo.
        FrmFrm集計明細.gPara取得(11).intTotal41 = -1
        FrmFrm集計明細.gPara取得(12).blnGetFlag = True
        FrmFrm集計明細.gPara取得(12).intTotal41 = 1


        gPara明細(2).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable3 = FrmFrm集計明細.gudtOutTable_3
        mdecRec_Cnt_Z = CType(FrmFrm集計明細.gintRowCo, Decimal)

        FrmFrm集計明細 = Nothing
    End Sub

    Private Sub subdtbYosanDataTable_Set()

        ' Clear removes rows but not columns. A second call on the same table would add CD again
        ' and throw, so this runs once per table.
        gdtbYosan.Clear()

        ' *** 主キー
        Dim pk(1) As DataColumn
        pk(0) = gdtbYosan.Columns.Add("CD", GetType(Long))                                     'CD
        pk(1) = gdtbYosan.Columns.Add("DATE", GetType(Integer))                                     '日付
        gdtbYosan.Columns("CD").DefaultValue = CType(0, Long)
        gdtbYosan.Columns("DATE").DefaultValue = CType(0, Integer)
        ' CD and DATE together form the key, so adding a second row with the same pair throws.
        gdtbYosan.PrimaryKey = pk
        ' *** 通常項目 ***
        gdtbYosan.Columns.Add("NAME", GetType(String))                                     '名称
        gdtbYosan.Columns("NAME").DefaultValue = CType("", String)
        gdtbYosan.Columns.Add("LINE", GetType(Integer))                                     '通算;
        gdtbYosan.Columns("LINE").DefaultValue = CType(0, Integer)
        gdtbYosan.Columns.Add("YOUBI", GetType(Integer))                                     '曜日
        gdtbYosan.Columns("YOUBI").DefaultValue = CType(0, Integer)
        gdtbYosan.Columns.Add("URIAGE", GetType(Decimal))                                     '売上金額
        gdtbYosan.Columns("URIAGE").DefaultValue = CType(0, Decimal)
        gdtbYosan.Columns.Add("SIIRE", GetType(Decimal))                                     '仕入金額
        gdtbYosan.Columns("SIIRE").DefaultValue = CType(0, Decimal)
        gdtbYosan.Columns.Add("ARARI", GetType(Decimal))                                     '粗利額
        gdtbYosan.Columns("ARARI").DefaultValue = CType(0, Decimal)
        gdtbYosan.Columns.Add("ZAIKO", GetType(Decimal))                                     '在庫金額
        gdtbYosan.Columns("ZAIKO").DefaultValue = CType(0, Decimal)
        gdtbYosan.Columns.Add("ARITU", GetType(Decimal))                                     '粗利率
        gdtbYosan.Columns("ARITU").DefaultValue = CType(0, Decimal)
        gdtbYosan.Columns.Add("FLAG", GetType(Boolean))                                     '0:予算書, 1:First処理
        gdtbYosan.Columns("FLAG").DefaultValue = CType(False, Boolean)
        gdtbYosan.Columns.Add("BAIHEN", GetType(Decimal))                                     '売変額ロス額
        gdtbYosan.Columns("BAIHEN").DefaultValue = CType(0, Decimal)

    End Sub

    Private Sub SubZANNEN_BAIHEN_Get()

        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_B = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        ' Remaining-margin and markdown figures are taken from the sales table. Because of that,
        ' the dialog returns them in gudtOutTable_1, and they are copied here into gDBTable4.
        FrmFrm集計明細.gintDataTableNo = 1
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '売上日付　当年 
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' Kind 4, and any value not listed here, adds no filter beyond the store and date.
        Select Case gintKUBN
            Case 1 'Ａ．部門別
                gPara基本(6).intGroup = 1
                gPara基本(6).blnWhereFlag = True
                gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
                gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD).mintCD

            Case 2 'Ｂ．仕入先別
                gPara基本(7).intGroup = 1
                gPara基本(7).blnWhereFlag = True
                gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
                gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD).mintCD

            Case 3 'Ｃ．担当者別
                gPara基本(11).intGroup = 1
                gPara基本(11).blnWhereFlag = True
                gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
                gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

            Case 4 'Ｄ．店舗別

            Case 5 'Ｅ．バイヤー別予算書
                '分類
                gPara基本(34).blnWhereFlag = True
                gPara基本(34).intGroup = 1
                gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
                gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD).mlngCD

        End Select

        ' *** 取得項目の設定 ***
        gPara明細(3).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(19).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        ' Table number 1 was chosen above, so the result arrives in table slot 1 even though it is
        ' stored as the fourth table.
        gDBTable4 = FrmFrm集計明細.gudtOutTable_1
        mdecRec_Cnt_B = CType(FrmFrm集計明細.gintRowCo, Decimal)

        FrmFrm集計明細 = Nothing
    End Sub

End Class
