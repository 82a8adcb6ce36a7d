Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

#Region " private 変数  定義 "

    '売上データテーブル

#End Region

#Region " フォーム closed "
    '**********************************************************
    '*　処理概要： フォーム closed
    '*　戻　り値： None
    '**********************************************************
    Private Sub mFrmH8110MT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Only staff, staff level and the last CSV write path are written back on close. The staff
        ' number is padded to five digits, for example 42 becomes "00042".
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        gobjCommDB.psb共通終了()
        ' Every data object received this same connection in Load, so closing it here cuts off all
        ' of them. psb共通終了 runs first, while the connection is still open.
        gobjCommDB.mcnnMate.Close()

        ' After these are cleared, any later use of these globals throws.
        gobjCommDB = Nothing
        gobjSYSTM = Nothing
        gobjTENPO = Nothing
        gobjTANTO = Nothing
        gobjYOSAN = Nothing
        gobjBUMON = Nothing
        gobjSIIRE = Nothing
        gFrmMs_Get = Nothing

    End Sub
#End Region

#Region " フォーム load "
    '**********************************************************
    '*　処理概要： フォーム load
    '*　戻　り値： None
    '*　互換性　： con_フォームロード  HH8010/SubFrmLoad
    '**********************************************************
    Private Sub mFrmH8110MT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ﾊﾞｰｼﾞｮﾝ
        gstrVER = "Ver " & Me.ProductVersion
        'アプリパス
        gstrAPL_PATH = System.Windows.Forms.Application.StartupPath

        gobjCommDB.mstrPATH = gstrAPL_PATH

        'Commonステータス が正常の場合実行
        If gobjCommDB.pfc共通開始() = False Then
            MsgBox("プログラム開始できませんでした。強制終了します。")
            Exit Sub
        End If

        If gobjCommDB.pfcDBOpen() = False Then
            MsgBox("データベースに接続できませんでした。強制終了します。")
            Exit Sub
        End If
        ' The screen and every data object below share one connection instance.
        mcnnMate = gobjCommDB.mcnnMate

        'クラスに共通DB設定
        gobjSYSTM.mcnnMate = gobjCommDB.mcnnMate
        gobjTENPO.mcnnMate = gobjCommDB.mcnnMate
        gobjTANTO.mcnnMate = gobjCommDB.mcnnMate
        gobjYOSAN.mcnnMate = gobjCommDB.mcnnMate
        gobjBUMON.mcnnMate = gobjCommDB.mcnnMate
        gobjSIIRE.mcnnMate = gobjCommDB.mcnnMate
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate

        gobjSYSTM.mobjcommDB = gobjCommDB
        gobjTENPO.mobjcommDB = gobjCommDB
        gobjTANTO.mobjcommDB = gobjCommDB
        gobjYOSAN.mobjcommDB = gobjCommDB
        gobjBUMON.mobjcommDB = gobjCommDB
        gobjSIIRE.mobjcommDB = gobjCommDB
        gFrmMs_Get.mobjCmn = gobjCommDB

        ' The start date and time are captured once at load.
        gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動

        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル

        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG

        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索

        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        Call SubDataTable_Set()

        '店舗関連ADDが呼び出し
        Call sub店舗変換_Get()

    End Sub
#End Region

#Region " フォーム  LOC設定 "
    '**********************************************************
    '*　処理概要： フォーム LOC設定
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/SubFrmShow
    '**********************************************************
    Private Sub Frm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim intCnt As Integer

        cntTextBox(2) = txtTENPO
        cntTextBox(3) = txtKUBN
        cntTextBox(4) = txtYYYYMM

        cntlbl(2) = lblTENPO
        cntlbl(3) = lblKUBN
        cntlbl(4) = lblYYYYMM

        ' Tags 2 to mintMax_項目 must all be filled above, because AddHandler on an empty slot
        ' throws. The handlers are attached in Shown, which fires once per form, so they are never
        ' doubled.
        For intCnt = 2 To mintMax_項目
            AddHandler cntTextBox(intCnt).Leave, AddressOf subTextBox_Leave
            AddHandler cntTextBox(intCnt).GotFocus, AddressOf subTextBox_GotFocus
        Next intCnt

        'コントロール初期化------------------------------------------------------
        Call CntHP.mcntHP_Init()
        Call CntFP.mcntFP_Init()
        '------------------------------------------------------------------------

        'フォームタイトル設定----------------------------------------------------
        Me.Text = " "
        With CntHP
            .mcntHP_NAME(0) = "予算マスター メンテナンス"
            .mcntHP_NAME(1) = gstrPGMID
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者
            .mcntHP_Disp()
        End With
        '------------------------------------------------------------------------

        'Key制御(0:=OFF,1:=ON)
        With CntFP

            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True

            'Keyのコントロール
            .mcntFPstrL_NAME(1) = "F1"
            .mcntFPstrB_NAME(1) = "終了"
            .mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
            .mcntFPcolFColor(1) = System.Drawing.Color.Black

            ' F3 starts off here, but sub画面初期化 runs later in Shown and turns it on, so its Fkey
            ' values decide the first screen.
            .mcntFPintF_FUNC(3) = False
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = System.Drawing.Color.LightPink
            .mcntFPcolFColor(3) = System.Drawing.Color.Red

            'Key5でフリーモードに切り替える。＋＋＋＞ 177
            .mcntFPintF_FUNC(5) = True
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "フリー"
            .mcntFPcolBColor(5) = gcolBフリー
            .mcntFPcolFColor(5) = gcolFフリー

            .mcntFPintF_FUNC(6) = True
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "新規"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規

            .mcntFPintF_FUNC(7) = True
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "変更"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更

            .mcntFPintF_FUNC(8) = True
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "削除"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除

            .mcntFPintF_FUNC(9) = False
            .mcntFPstrL_NAME(9) = "F9"
            .mcntFPstrB_NAME(9) = "出力"
            .mcntFPcolBColor(9) = gcolB印字
            .mcntFPcolFColor(9) = gcolF印字

            .mcntFPintF_FUNC(11) = False
            .mcntFPstrL_NAME(11) = "F11"
            .mcntFPstrB_NAME(11) = "検索"
            .mcntFPcolBColor(11) = Color.LightGray
            .mcntFPcolFColor(11) = Color.Black

            .mcntFPintF_FUNC(12) = False
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = "実行"
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen

            .mcntFPintF_FUNC(13) = False
            ' Slots 13 and up are labelled as the Shift variants of F1 to F12 (13 = 12 + 1, 17 =
            ' 12 + 5). The trailing space keeps the label distinct from slot 1.
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black

            .mcntFPintF_FUNC(17) = False
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black


        End With

        ' Writes to Fkey reach the panel only when subFkey_Function assigns the array back and
        ' redraws it.
        Fkey = CntFP.mcntFPintF_FUNC

        CntFP.cntsubFP_Disp(1)

        With MrsYosan
            .ScrollBars = ScrollBars.Vertical
            '「Enter ⇒ 右」のショートカットカスタマイズ
            Me.MrsYosan.ShortcutKeyManager.Register(GrapeCity.Win.MultiRow.SelectionActions.MoveToNextCell, Keys.Enter)
            .AutoSize = False
        End With


        '画面⇔項目の連動性
        mint処理区分 = 0
        Call sub処理区分画面設定()

        'ｲﾌﾞﾆﾝｸﾞ-------------------------------------------------------------------------------
        Call subXml_画面定義_Read()
        '画面初期化
        Call sub画面初期化()
        '------------------------------------------------------------------------------------

        'ステータス行の設定
        'ﾌﾟﾛｸﾞﾗﾑ起動時に一度だけ表示する
        mblnChk_Cancel = False
        Call subTANTO_Get(False)
        With CntHP
            .mcntHP_NAME(8) = glngIni担当者
            ' The staff prompt repeats until header slot 8 holds a number above zero. CLng throws
            ' if that slot is not numeric.
            Do While CLng(.mcntHP_NAME(8)) <= 0
                Call subTANTO_Get(False)
            Loop
            .mcntHP_Disp()
        End With

        ' The combo must already have at least five items, since setting a missing index throws.
        ' Each type code is the SelectedIndex + 1 (index 0 gives 1, index 4 gives 5), matching the
        ' 1 to 5 range passed to the export dialog.
        cmbKUBN.Items(0) = "1：部門予算"
        cmbKUBN.Items(1) = "2：仕入先予算"
        cmbKUBN.Items(2) = "3：担当者予算"
        cmbKUBN.Items(3) = "4：店舗予算"
        cmbKUBN.Items(4) = "5：バイヤー予算"

        Call subdtbYosanDataTable_Set()

        gobjSYSTM.subシステム_Clear_All()

        ' The company goes into slot 0 after the clear and before the fetch, so the fetch reads
        ' that company.
        gobjSYSTM.mudtSYSTM(0).mintKAISYA = gintIni会社
        gobjSYSTM.fncシステム_get()

    End Sub
#End Region

#Region " Fun キー 制御 "
    '**********************************************************
    '*　処理概要： Fun キー 制御
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subFkey_Function
    '**********************************************************
    Private Sub subFkey_Function()

        CntFP.mcntFPintF_FUNC = Fkey
        CntFP.cntsubFP_Disp(1)

    End Sub

#End Region

#Region " フォーカス取得時  サブルーチン "
    '**********************************************************
    '*　処理概要： Text  フォーカス取得時
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subTextBox_GotFocus
    '**********************************************************
    Private Sub subTextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TextBoxTAG As Integer

        '対象のTAGを取得
        TextBoxTAG = CType(CType(sender, NnsTextBox.NnsTextBox).Tag, Integer)

        lblMemo1.Text = mudt項目Data(TextBoxTAG).mstrMemo1
        ' This remembers which item currently has focus.
        mintBoxNo = TextBoxTAG

    End Sub
#End Region

#Region " フォーカス消失時  サブルーチン "
    '**********************************************************
    '*　処理概要： Text  フォーカス消失時
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subTextBox_Leave
    '**********************************************************
    Private Sub subTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This stores the form's active control at the moment of leaving, and sub処理区分画面設定
        ' refocuses it.
        mconCONTROL = Me.ActiveControl

    End Sub
#End Region

#Region " 画面項目のセット処理  サブルーチン "
    '**********************************************************
    '*　処理概要： 画面項目のセット処理
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subSet_DISPLAY_Value
    '**********************************************************
    Private Sub sub画面項目セット処理()
        Dim intMAXcnt As Integer
        Dim intLINK As Integer
        Dim intCnt As Integer
        intLINK = 0

        intCnt = 2

        'ラベル設定
        lblTENPO.Visible = True
        lblTENPO.Text = mudt項目Data(intCnt).mstrName
        lblTENPO.Top = mudt項目Data(intCnt).mintLine
        lblTENPO.Left = mudt項目Data(intCnt).mintPos1
        ' Label size is fixed at 107 by 22 whatever mudt項目Data holds.
        lblTENPO.Width = 107
        lblTENPO.Height = 22

        'テキストボックス設定
        With txtTENPO
            .Visible = True
            .Top = mudt項目Data(intCnt).mintLine
            .Left = mudt項目Data(intCnt).mintPos2
            .TabIndex = mudt項目Data(intCnt).mintIndex
            .Tag = mudt項目Data(intCnt).mintTag
            .TabStop = CBool(mudt項目Data(intCnt).mintTabStop)

        End With

        With txtNM
            .Visible = True
            .Top = mudt項目Data(intCnt).mintLine
            .Left = mudt項目Data(intCnt).mintPos3
            ' The name box shares the store row and is skipped by Tab.
            .TabStop = False

        End With

        mbln有効(intCnt) = True  'True:有効 False:無効

        intCnt = 3

        'ラベル設定
        lblKUBN.Visible = True
        lblKUBN.Text = mudt項目Data(intCnt).mstrName
        lblKUBN.Top = mudt項目Data(intCnt).mintLine + intLINK
        lblKUBN.Left = mudt項目Data(intCnt).mintPos1
        lblKUBN.Width = 107
        lblKUBN.Height = 22

        mbln有効(intCnt) = True

        intCnt = 4

        'ラベル設定
        lblYYYYMM.Visible = True
        lblYYYYMM.Text = mudt項目Data(intCnt).mstrName
        lblYYYYMM.Top = mudt項目Data(intCnt).mintLine + intLINK
        lblYYYYMM.Left = mudt項目Data(intCnt).mintPos1
        lblYYYYMM.Width = 107
        lblYYYYMM.Height = 22

        'テキストボックス設定
        With txtYYYYMM
            .Visible = True
            .Top = mudt項目Data(intCnt).mintLine
            .Left = mudt項目Data(intCnt).mintPos2
            .TabIndex = mudt項目Data(intCnt).mintIndex
            .Tag = mudt項目Data(intCnt).mintTag
            .TabStop = CBool(mudt項目Data(intCnt).mintTabStop)
        End With

        mbln有効(intCnt) = True

        '-------------------------------------------------------------------
        intMAXcnt = 10

        For intCnt = 5 To intMAXcnt

            ' mbln有効 must have an upper bound of at least 10.
            mbln有効(intCnt) = True  'True:有効 False:無効

        Next intCnt

        'グローバル変数データを
        '画面項目のセット処理に移送する
        gobjYOSAN.mbln有効 = mbln有効

    End Sub
#End Region

#Region " 画面初期化  サブルーチン "
    '**********************************************************
    '*　処理概要： 画面初期化
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/sub着荷消込画面初期化
    '**********************************************************
    Private Sub sub画面初期化()

        Fkey(1) = True
        Fkey(3) = True

        'Key5でフリーモードに切り替える。＋＋＋＞ 177
        Fkey(5) = True
        Fkey(6) = True
        Fkey(7) = True
        Fkey(8) = True

        Fkey(9) = False
        Fkey(11) = False
        Fkey(12) = False
        Fkey(13) = False
        Fkey(17) = False

        '画面⇔項目の連動性
        mint処理区分 = 0
        Call sub処理区分画面設定()


        ''キー制御
        Call subFkey_Function()

        '処理区分No設定
        mblnChk_Cancel = False
        ' Only modes 0 to 2 (free, new, change) can be the starting mode. Delete (3) or higher
        ' never starts preselected.
        If gintIniメンテMode < 3 Then
            mint処理区分 = gintIniメンテMode
            Call sub処理区分画面設定()
        End If

        ' These reset the selected type and year-month to 0 until new input is given.
        gintKUBN = 0
        gintYYYYMM = 0

        'm_ｽﾄｯｸ=規定値で初期化
        mint処理区分Stock = 0

        cmbKUBN.Enabled = True
        txtYYYYMM.Text = ""

        ' An index of -1 clears the selection so no budget type is preselected.
        cmbKUBN.SelectedIndex = -1
        cmbKUBN.Enabled = True
        txtYYYYMM.Enabled = True

        Call subiniTENPO()

        ' Rows from the previous budget are dropped.
        Me.MrsYosan.RowCount = 0

    End Sub
#End Region


#Region " 店舗-初期表示項目設定 サブルーチン "
    '**********************************************************
    '*　処理概要： 店舗-初期表示項目設定
    '*　戻　り値： None
    '*　互換性　：
    '**********************************************************
    Private Sub subiniTENPO()

        '画面表示
        If gintIni処理店舗 = 99999 Then
            'フリー入力可能
            txtTENPO.Enabled = True
            gintTENPO = 0
            txtTENPO.Focus()
            mconCONTROL = txtTENPO
        Else
            ' The store name is fetched again for the fixed store.
            txtTENPO.Text = gintIni処理店舗
            '運用を開始したときに担当できる店舗なので店舗名を再表示する
            Call subTENPO_Get(False)
            txtTENPO.Enabled = False
            cmbKUBN.Focus()
            mconCONTROL = cmbKUBN
        End If

    End Sub
#End Region

#Region " Key Down  処理"
    '**********************************************************
    '*　処理概要： Key Down キー 処理
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subKey_Down
    '**********************************************************
    Private Sub Frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim intTAG1 As Integer
        Dim strHome As String

        'KeyDown の時 Shiftｷｰが押されていたらShift用のファンクションキーを表示する
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            ' The Shift page of function-key labels is shown while Shift is held, and KeyUp
            ' restores page 1.
            CntFP.cntsubFP_Disp(2)
            Exit Sub
        End If

        'ファンクションキーが押された場合の処理
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            ' Keys.F1 to Keys.F24 are consecutive values, so F1 maps to 1 and F12 to 12.
            CntFP.cntFkey_Down_Chk((e.KeyCode - Keys.F1) + 1)
            Exit Sub
        End If


        '*************************************************************************
        If e.KeyCode = Keys.Home Then
            ' A control with no Tag converts to 0, so mudt項目Data(0).mintHome decides for it. Only
            ' items with mintHome above 0 get the Home-key lookup.
            intTAG1 = CType(ActiveControl.Tag, Integer)
            strHome = Nothing
            If mudt項目Data(intTAG1).mintHome > 0 Then
                Call subHome_Key_Down(intTAG1)
            End If
            Exit Sub
        End If

    End Sub
#End Region

#Region " Key  Up  処理"
    '**********************************************************
    '*　処理概要： Key Up キー 処理
    '*　戻　り値： None
    '*　互換性　：
    '**********************************************************
    Private Sub Frm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        'KeyUp の時 Shiftｷｰが押されていたらShift用のファンクションキー表示を戻す
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            CntFP.cntsubFP_Disp(1)
            Exit Sub
        End If

    End Sub
#End Region

#Region " Fun キー 制御 "
    '**********************************************************
    '*　処理概要： Fun キー 制御
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/cntFkey_Down
    '**********************************************************
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        'F1キーが押された場合の処理
        If e = 1 Then
            Me.Close()
            Exit Sub
        End If

        'F3キーが押された場合の処理
        If e = 3 Then

            '***********************************************************************************
            Call subResetErr() '警告はあるかも知れないが....先にエラーチェックを解除しておく
            '************************************************************************************
            Call sub画面初期化()
            Exit Sub
        End If

        'F5キーが押された場合の処理
        If e = 5 Then

            ' F5 to F8 select modes 0 to 3 (free, new, change, delete).
            mint処理区分 = 0

            Call sub処理区分画面設定()
            Exit Sub
        End If
        'F6キーが押された場合の処理
        If e = 6 Then

            mint処理区分 = 1
            Call sub処理区分画面設定()
            Exit Sub
        End If
        'F7キーが押された場合の処理
        If e = 7 Then

            mint処理区分 = 2
            Call sub処理区分画面設定()
            Exit Sub
        End If
        'F8キーが押された場合の処理
        If e = 8 Then

            mint処理区分 = 3
            Call sub処理区分画面設定()
            Exit Sub
        End If

        'F9キーが押された場合の処理
        If e = 9 Then
            Dim intCnt As Integer
            Dim frmOUT As New frmYOSAN_Out.mFrmYOSAN_OUT

            With frmOUT
                .mintInMode = 1
                .mintInMaster = 21
                .mintInKaisya = gintIni会社
                mblnChk_Cancel = True

                ' The dialog's mblnIn有効 must have an upper bound of at least 50.
                For intCnt = 1 To 50
                    .mblnIn有効(intCnt) = True
                Next intCnt

                .mblnInCond1_Flag = True
                .mstrInCond1_Name = "店舗:"
                ' Store range 1 to 99999, which matches the 99999 "any store" value used by
                ' subiniTENPO.
                .mlngInCond1_From = 1
                .mlngInCond1_To = 99999

                .mblnInCond2_Flag = True
                .mstrInCond2_Name = "区分:"
                .mlngInCond2_From = 1
                .mlngInCond2_To = 5

                .ShowDialog()
                frmOUT = Nothing
                .mintInMode = 0
            End With

            Exit Sub
        End If

        'F11キーが押された場合の処理 担当者
        If e = 11 Then

            ' Item 15 is passed as the Home-key item number.
            Call subHome_Key_Down(15)
            Exit Sub
        End If

        'F12キーが押された場合の処理
        If e = 12 Then

            '***********************************************************************************
            Call subResetErr() 'エラー項目のリセットで判定
            '************************************************************************************
            If NnsTextBox.NnsTextBox.NnsErrValueSh = True Then

                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Else

                Call sub実行処理()

            End If

            Exit Sub

        End If

        e = 0

    End Sub
#End Region


#Region " エラーRESET処理  サブルーチン "
    '**********************************************************
    '*　処理概要： エラーRESET処理
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subResetErr
    '**********************************************************
    Private Sub subResetErr()

        If mblnERR_On Then

            mblnERR_On = False
            Exit Sub

        End If

    End Sub


#End Region
#Region " 画面⇔項目の連動性 "

    '**********************************************************
    '*　処理概要： 画面⇔項目の連動性
    '*　戻　り値： None
    '*　互換性　： HH8010
    '**********************************************************
    Private Sub sub処理区分画面設定()

        ' A mode outside 0 to 4 matches no case and leaves the colours and label as they were.
        Select Case mint処理区分

            Case 0 '空白
                BackColor = gcolBフリー
                lbl処理区分.ForeColor = gcolFフリー
                lbl処理区分.Text = gstrフリー処理

            Case 1 '1:=新規
                BackColor = gcolB新規
                lbl処理区分.ForeColor = gcolF新規
                lbl処理区分.Text = gstr新規処理

            Case 2   '2:=変更
                BackColor = gcolB変更
                lbl処理区分.ForeColor = gcolF変更
                lbl処理区分.Text = gstr変更処理

            Case 3  '3:=削除
                BackColor = gcolB削除
                lbl処理区分.ForeColor = gcolF削除
                lbl処理区分.Text = gstr削除処理

            Case 4  '4:=印字
                BackColor = gcolB印字
                lbl処理区分.ForeColor = gcolF印字
                lbl処理区分.Text = gstr印字処理

        End Select

        ' mconCONTROL must already hold a control or this throws. Only subiniTENPO and the Leave
        ' handler set it, so anything that calls this first depends on one of them having run.
        mconCONTROL.Focus()

    End Sub
#End Region


End Class
