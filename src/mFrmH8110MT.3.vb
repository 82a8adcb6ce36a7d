Imports GrapeCity.Win.MultiRow
Imports Oracle.DataAccess.Client
Imports Oracle.DataAccess.Types
Imports NnsTextBox


Partial Public Class mFrmH8110MT
    Inherits Form

    '-----------------------------------------------------------------------------------
    '   キー制御処理
    '-----------------------------------------------------------------------------------
    Private Sub subHome_Key_Down(intTag As Integer)
        Dim intKey_No As Integer

        '   グリッドにデータが無い場合
        If MrsYosan.RowCount <= 0 Then
            If 0 < MrsYosan.RowCount Then
                intKey_No = Keys.Return
            Else
                ' Tag 15 is passed through as master number 15. Other tags map through
                ' mudt項目Data(tag).mintHome.
                If intTag = 15 Then
                    intKey_No = 15
                Else
                    intKey_No = mudt項目Data(intTag).mintHome
                End If
            End If
            ' Master 15 with gintIni検索 = 1 opens the budget search in place of the generic master
            ' lookup. The store range is 0 to 99999, the category 1 to 3, and the dates gintDate_F
            ' to gintDate_T.
            If intKey_No = 15 And gintIni検索 = 1 Then
                Dim frmOut As New frmYOSAN_Out.mFrmYOSAN_OUT
                With frmOut                    '20150323
                    .mblnInCond1_Flag = True        '""以降引数 caption
                    .mstrInCond1_Name = "店舗:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 99999
                    .mblnInCond2_Flag = True        '        "" caption
                    .mstrInCond2_Name = "区分"
                    .mlngInCond2_From = 1
                    .mlngInCond2_To = 3
                    .mlngInCond3_From = gintDate_F
                    .mlngInCond3_To = gintDate_T
                    .mintInMode = 0
                    .mintInMaster = intKey_No
                    .mintInKaisya = gintIni会社
                    ' The flag is set before the dialog opens, so the LostFocus check fired as
                    ' focus leaves the form is skipped.
                    mblnChk_Cancel = True
                    .mblnIn有効 = mbln有効
                    .mbln選択 = True
                    .ShowDialog()
                    frmOut = Nothing
                    .mbln選択 = False
                    If .mblnOutFlag Then
                    End If
                End With
                mintBoxNo = 3
            Else
                Dim frm As New frmMASTER_GET.mfrmMASTER_GET
                With frm
                    .mobjCmn = gobjCommDB
                    .mcnnMate = gobjCommDB.mcnnMate

                    .mblnInCond1_Flag = False           '""以降引数 caption
                    .mstrInCond1_Name = ""
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 0
                    '20141215復活
                    .mblnInCond2_Flag = False           '        "" 発注日
                    .mstrInCond2_Name = ""
                    .mlngInCond2_From = 0
                    .mlngInCond2_To = 0

                    .mintInMaster = intKey_No
                    .mintInKaisya = gintIni会社

                    ' This is set before ShowDialog for the same reason as the budget search.
                    mblnChk_Cancel = True
                    Select Case .mintInMaster
                        Case 5      'カテゴリマスタ
                            .mblnInCond1_Flag = True            '""以降引数 caption
                            .mstrInCond1_Name = "分類:"
                            .mlngInCond1_From = 0
                            .mlngInCond1_To = 9999
                        Case Else
                    End Select

                    ' The dialog grows for its condition rows: 500 with one, 525 with two.
                    If (.mblnInCond1_Flag) Then
                        .Height = 500
                        If .mblnInCond2_Flag Then

                            .Height = 525
                        End If

                    End If

                    '   ヘルプ画面のShow
                    .ShowDialog()
                    '   呼び出し元へのデータ設定処理
                    If .mblnOutFlag = True Then
                        Select Case .mintInMaster
                            Case 3            '店舗マスタ
                                ' The store code is shown with four digits, e.g. 12 becomes
                                ' "0012".
                                txtTENPO.Text = Format(.mlngOutCD, "0000")
                                txtNM.Text = .mstrOutNM
                                SelectNextControl(ActiveControl, True, True, True, True)
                            Case 14             '担当者
                                CntHP.mcntHP_NAME(8) = Format(.mlngOutCD, "0000")
                                ' The flag is cleared so that subTANTO_Get(True) runs its check,
                                ' including the password prompt.
                                mblnChk_Cancel = False
                                subTANTO_Get(True)
                                SelectNextControl(ActiveControl, True, True, True, True)
                                subFkey_Function()
                                txtTENPO.Focus()
                        End Select
                    Else
                        If intTag = 0 Then
                            subFkey_Function()
                        End If
                    End If
                    frm = Nothing
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' This checks the staff code held in header field 8. With blnCheck True, a staff member with a
    ''' non-zero password must enter it. Each failure calls subHome_Key_Down(0) to reopen the
    ''' lookup, which can call back here until a valid code is given or the lookup is cancelled.
    ''' </summary>
    Private Sub subTANTO_Get(blnCheck As Boolean)
        Dim lngTANTO As Long
        Dim blnDAT As Boolean
        Dim intRENUM As Integer

        mblnERR_On = True
        If mblnChk_Cancel = False Then
            lngTANTO = CntHP.mcntHP_NAME(8)
            gobjTANTO.mintKAISYA = gintIni会社
            gobjTANTO.mlngCD = lngTANTO
            blnDAT = gobjTANTO.fncTANTO_Check()

            If blnDAT = True Then
                If blnCheck = False Then
                    subTANTO_OK(lngTANTO)
                Else
                    If gobjTANTO.mintPassWord = 0 Then
                        subTANTO_OK(lngTANTO)
                    Else
                        gobjPassWord.ShowDialog()
                        If gobjTANTO.mintPassWord = gobjPassWord.mintPassWord Then
                            subTANTO_OK(lngTANTO)
                        Else
                            MsgBox("パスワードが違います。担当者入力できません")
                            mblnERR_On = True
                            subHome_Key_Down(0)
                        End If
                    End If
                End If
            Else
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                subHome_Key_Down(0)
            End If
        End If
        ' The header is redrawn and the cancel flag cleared on every path.
        CntHP.mcntHP_Disp()
        mblnChk_Cancel = False
    End Sub

    Private Sub subTANTO_OK(lngTANTO As Long)
        ' The staff code is shown with five digits, and the global staff and level are set only
        ' once the check passes.
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTANTO.mstrTANTO_Name
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTANTO.mintLevel
        mblnERR_On = False
        ' A disabled store box cannot take focus, so focus moves to the next control.
        If txtTENPO.Enabled = True Then
            txtTENPO.Focus()
        Else
            SelectNextControl(txtTENPO, True, True, True, True)
        End If

        '画面項目セット
        sub画面項目セット処理()

    End Sub
    '-----------------------------------------------------------------------------------
    '       　フォーカス喪失時処理
    '-----------------------------------------------------------------------------------
    Private Sub subTextBox_LostFocus(sender As Object, e As EventArgs) Handles txtTENPO.LostFocus, txtYYYYMM.LostFocus, txtKUBN.LostFocus
        Dim intChk_No As Integer
        Dim txtBox As NnsTextBox.NnsTextBox
        Dim intIX As Integer = 2
        Dim intDX As Integer = 3
        Dim intDX_X As Integer = 4

        '********************************
        ' TAG値の取得
        '********************************
        txtBox = CType(sender, NnsTextBox.NnsTextBox)
        ' The Tag picks the field: 2 is the store, 3 the category, 4 the month. Tags 0 and 1 are
        ' ignored.
        intChk_No = txtBox.Tag
        If intChk_No <= 1 Then
            Exit Sub
        End If
        '********************************
        '対象TAG値のアイテムの対象項目が未入力の場合は処理しない
        '********************************
        If cntTextBox(intChk_No).Text = "" Then
            Exit Sub
        End If
        '********************************
        '対象TAG値のアイテムの項目処理実行
        '********************************
        Select Case intChk_No
            Case intIX
                subTENPO_Get(False)
            Case intDX
                subKUBN_Get(False)
            Case intDX_X
                subYMD_Get(False)
                ' Leaving the month loads the budget, so the store and category must already be
                ' set.
                sub予算_Get_MAIN()
        End Select
    End Sub
    Private Sub subTENPO_Get(ERR_OK As Boolean)
        Dim intTENPO As Integer
        Dim blnDAT As Boolean

        mblnERR_On = True
        ' mblnChk_Cancel skips the check while a lookup is open, and NnsErrValue skips it when the
        ' box has already flagged its input.
        If mblnChk_Cancel = True Or txtTENPO.NnsErrValue Then
        ElseIf txtTENPO.Text = Nothing Then
            txtTENPO.Focus()
            mblnERR_On = True
        Else
            ' gintTENPO takes the typed code before the master check, so it holds that code even
            ' when the store is not found.
            gintTENPO = CInt(txtTENPO.Text)
            gobjTENPO.mintKAISYA = gintIni会社
            gobjTENPO.mintCD = gintTENPO
            blnDAT = gobjTENPO.fncTENPO_Check()
            If blnDAT = True Then
                txtNM.Text = gobjTENPO.mstrTENPO_Name
                mblnERR_On = False
            Else
                txtNM.Text = "店舗未登録"
                txtTENPO.SelectAll()
            End If
        End If

        mblnChk_Cancel = False
    End Sub
    Private Sub cmbKUBN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKUBN.SelectedIndexChanged
        subKUBN_Get(True)
        txtYYYYMM.Focus()
    End Sub
    Private Sub subKUBN_Get(ERR_OK As Boolean)
        ' List positions 0 to 4 map to categories 1 to 5. Text typed as "1" to "5" then overrides
        ' the selection, and any other text with no selection leaves gintKUBN unchanged.
        Select Case cmbKUBN.SelectedIndex
            Case 0
                gintKUBN = 1
            Case 1
                gintKUBN = 2
            Case 2
                gintKUBN = 3
            Case 3
                gintKUBN = 4
            Case 4
                gintKUBN = 5
        End Select
        If cmbKUBN.Text = "1" Then
            gintKUBN = 1
        End If
        If cmbKUBN.Text = "2" Then
            gintKUBN = 2
        End If
        If cmbKUBN.Text = "3" Then
            gintKUBN = 3
        End If
        If cmbKUBN.Text = "4" Then
            gintKUBN = 4
        End If
        If cmbKUBN.Text = "5" Then
            gintKUBN = 5
        End If
    End Sub
    Private Sub subYMD_Get(ERR_OK As Boolean)

        mblnERR_On = True


        ' An empty month defaults to the current month before validation.
        If txtYYYYMM.Text = "" Then
            txtYYYYMM.Text = Format(Now, "yyyy/MM")
        End If

        ' While a lookup dialog holds focus, mblnChk_Cancel skips this check. It is cleared on
        ' every path, so it suppresses only one check.
        If mblnChk_Cancel = True Or txtYYYYMM.NnsErrValue Then
        ElseIf txtYYYYMM.Text = Nothing Then
            txtYYYYMM.Focus()
            mblnERR_On = True
        Else
            ' The text is stored as a yyyyMM integer. "####/##" then puts the slash back before
            ' the last two digits.
            gintYYYYMM = txtYYYYMM.Text.Replace("/", "")
            txtYYYYMM.Text = Format(gintYYYYMM, "####/##")
        End If
        mblnChk_Cancel = False
    End Sub

    Private Function fncYOSAN_Rec_Chk() As Boolean
        Dim ret As Boolean
        Dim lngCnt As Integer
        Dim resint2 As Integer         '処理区分
        Dim lngResint As Long
        Dim lngRECCNT As Long
        Dim lngGyo As Long
        Dim resint As Integer

        ' Whether a record already exists decides the mode. Found goes to sub判定_Get, which edits
        ' the existing budget. Not found goes to sub判定_Noget, which enters a new one.
        ret = gobjYOSAN.fncYOSAN_Check(0)
        ' ReDim without Preserve drops all earlier lines before the result is used, so the no-data
        ' path also starts from an empty array. It holds entries 0 to gintMAXCD+1, while the loop
        ' fills 0 to gintMAXCD.
        ReDim gobjYOSAN.mudtYOSAN(gintMAXCD + 1)

        If ret = True Then
            Call sub判定_Get(gintTENPO, gintYYYYMM)
            ' One budget line is built per master entry, and gintKUBN picks the master array that
            ' supplies the code.
            For lngCnt = 0 To gintMAXCD
                Select Case gintKUBN
                    Case 1  '部門マスタ入力
                        gobjYOSAN.mlngCD = gobjBUMON.mudtBUMON(lngCnt).mintCD
                    Case 2  '仕入先マスタ入力
                        gobjYOSAN.mlngCD = gobjSIIRE.mudtSIIRE(lngCnt).mintCD
                    Case 3  '担当者マスタ入力
                        gobjYOSAN.mlngCD = gobjTANTO.mudtTANTO(lngCnt).mlngCD
                    Case 4  '店舗マスタ入力
                        gobjYOSAN.mlngCD = gobjTENPO.mudtTENPO(lngCnt).mintCD
                    Case 5  'カテゴリーマスタ
                        gobjYOSAN.mlngCD = gobjTANTO.mudtTANTO(lngCnt).mlngCD
                End Select
                gobjYOSAN.fnc予算_get(lngCnt)
            Next
            fncYOSAN_Rec_Chk = True

        Else
            Call sub判定_Noget(gintTENPO, gintYYYYMM)
            fncYOSAN_Rec_Chk = False
        End If

    End Function
    '予算データ処理区分判定処理
    Private Sub sub判定_Get(intTENPO As Integer, intYYYYMM As Integer)
        Dim strMode As String
        Dim strMSG As String
        ' The intYYYYMM argument is replaced by the text box value. Stripping "/" turns yyyy/MM
        ' text into a yyyyMM integer.
        intYYYYMM = txtYYYYMM.Text.Replace("/", "")

        gobjYOSAN.mintKAISYA = gintIni会社
        gobjYOSAN.mintTENPO = CInt(txtTENPO.Text)
        gobjYOSAN.mintKUBN = gintKUBN
        gobjYOSAN.mintYYYYMM = intYYYYMM

        '20150323
        If mint処理区分 = 0 Or mint処理区分 = 2 Or mint処理区分 = 3 Then

            If mint処理区分 = 0 Then
                mint処理区分 = 2
            End If
            Call sub処理区分画面設定()
            ' The Fkey flags must be set before subFkey_Function, which applies them to the
            ' function keys.
            Fkey(3) = True
            Fkey(7) = True
            Fkey(8) = True
            Fkey(12) = True

            Fkey(1) = False
            Fkey(5) = False
            Fkey(6) = False
            Fkey(9) = False
            Fkey(11) = False
            Fkey(13) = False
            Fkey(17) = False

            subFkey_Function()
            mblnERR_On = False
            ' Store, category and month are locked once the lines are loaded, so the key fields
            ' cannot change under them.
            txtTENPO.Enabled = False
            cmbKUBN.Enabled = False
            txtYYYYMM.Enabled = False

            gintTENPO = intTENPO
        Else
            MsgBox("すでに予算登録済みです。", , "注意")
            mblnERR_On = True
            txtTENPO.Text = ""
            txtTENPO.Focus()

        End If
    End Sub
    Private Sub sub判定_Noget(intTENPO As Integer, intYYYYMM As Integer)
        Dim strMode As String
        Dim strMSG As String

        ' Only mode 0 or 1 may start a new entry. Modes 2 and 3 are refused as not registered.
        If mint処理区分 = 0 Or mint処理区分 = 1 Then
            mint処理区分 = 1
            Call sub処理区分画面設定()

            Fkey(3) = True
            Fkey(12) = True

            Fkey(1) = False
            Fkey(5) = False
            Fkey(6) = False
            Fkey(7) = False
            Fkey(8) = False
            Fkey(9) = False
            Fkey(11) = False
            Fkey(13) = False
            Fkey(17) = False

            mblnERR_On = False
            txtTENPO.Enabled = False
            txtNM.Enabled = False
            txtYYYYMM.Enabled = False

            subFkey_Function()
            txtTENPO.Focus()
            gintTENPO = intTENPO
        Else
            MsgBox("予算は未登録です。", , "注意")
            mblnERR_On = True
            txtTENPO.Focus()
        End If
    End Sub

    Private Sub MrsYosan_CellValidated(sender As Object, e As CellEventArgs) Handles MrsYosan.CellValidated
        Dim lngLine As Integer
        Dim strName As String
        Dim lngNO As Long
        Dim i As Integer
        Dim decDATA1 As Decimal
        Dim decDATA2 As Decimal


        lngLine = MrsYosan.CurrentRow.Index
        strName = MrsYosan.CurrentCell.Name
        i = 0
        lngNO = 0
        decDATA1 = 0
        decDATA2 = 0

        MrsYosan.HideSelection = False

        ' A negative row index leaves before any cell is read.
        If lngLine < 0 Then Exit Sub

        i = lngLine

        With gobjYOSAN.mudtYOSAN(i)
            ' Each *_YSO ratio cell is paired with its amount cell through the matching *_ZEN
            ' prior-year cell. Editing either one rewrites the other by the same two rules as the
            ' URIAGE pair.
            Select Case strName
                Case "URIAGE_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "URIAGE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            ' The amount is the prior-year value times the ratio percent over 100,
                            ' e.g. a prior year of 200000 at ratio 110 gives 220000. It only runs
                            ' when the prior year is above zero and the ratio is non-zero;
                            ' otherwise the amount is left as it was.
                            MrsYosan.Item(lngLine, "URIAGE").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If
                Case "SIIRE_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "SIIRE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "SIIRE").Value = (decDATA1 * decDATA2) / 100
                        End If

                    End If

                Case "ARARI_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "ARARI_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ARARI").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If
                Case "ZAIKO_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "ZAIKO_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ZAIKO").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If
                Case "BAIHEN_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "BAIHEN_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "BAIHEN").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If

                Case "URIAGE"
                    decDATA1 = MrsYosan.Item(lngLine, "URIAGE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            ' The ratio is the amount over the prior year, times 100, e.g. 220000
                            ' against 200000 gives 110. Requiring a prior year above zero keeps
                            ' this from dividing by zero. A zero amount leaves the ratio
                            ' unchanged.
                            MrsYosan.Item(lngLine, "URIAGE_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case "SIIRE"
                    decDATA1 = MrsYosan.Item(lngLine, "SIIRE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "SIIRE_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If

                Case "ARARI"
                    decDATA1 = MrsYosan.Item(lngLine, "ARARI_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ARARI_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case "ZAIKO"
                    decDATA1 = MrsYosan.Item(lngLine, "ZAIKO_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ZAIKO_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case "BAIHEN"
                    decDATA1 = MrsYosan.Item(lngLine, "BAIHEN_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "BAIHEN_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case Else
            End Select
        End With
    End Sub

    Private Sub MrsYosan_CellMouseClick(sender As Object, e As CellMouseEventArgs) Handles MrsYosan.CellMouseClick
        Dim lngLine As Integer
        Dim strName As String

        ' An empty grid has no row to open a daily breakdown for.
        If MrsYosan.RowCount <= 0 Then Exit Sub
        lngLine = MrsYosan.CurrentRow.Index
        strName = MrsYosan.CurrentCell.Name
        Select Case strName
            Case "HIWARI"
                ' 日別　画面へ行く                                '2015/09/01
                Dim frmH8111MT_Day_In As New FrmH8110MT_Day

                ' Store and row values go to the daily form through globals. After it closes, the
                ' row is reloaded from the same globals, so the daily form returns its totals in
                ' gdec*.
                gintTENPO = Me.txtTENPO.Text
                gstrTENPONM = Me.txtNM.Text
                '店舗明細　表示用日別データへ
                glngCD = MrsYosan(lngLine, "CD").Value   '区分CD 2014.5.2 S_Code→CD　
                gstrCDNM = MrsYosan(lngLine, "NM").Value       '区分明 2014.5.2 S_Name→NM　

                gdecURIAGE = MrsYosan(lngLine, "URIAGE").Value
                gdecSIIRE = MrsYosan(lngLine, "SIIRE").Value
                gdecARARI = MrsYosan(lngLine, "ARARI").Value
                gdecZAIKO = MrsYosan(lngLine, "ZAIKO").Value
                gdecBAIHEN = MrsYosan(lngLine, "BAIHEN").Value
                frmH8111MT_Day_In.ShowDialog()
                With frmH8111MT_Day_In
                    MrsYosan(lngLine, "URIAGE").Value = gdecURIAGE
                    MrsYosan(lngLine, "SIIRE").Value = gdecSIIRE
                    MrsYosan(lngLine, "ARARI").Value = gdecARARI
                    MrsYosan(lngLine, "ZAIKO").Value = gdecZAIKO
                    MrsYosan(lngLine, "BAIHEN").Value = gdecBAIHEN
                End With
        End Select
    End Sub

    ''' <summary>
    ''' gdtbTenpoS is keyed by SCD and gdtbTenpo by CD. Clear removes rows only, and adding a column
    ''' name that already exists throws, so the columns must be added only once per table.
    ''' </summary>
    Private Sub SubDataTable_Set()
        Dim ColPK(0) As DataColumn

        gdtbTenpoS.Clear()                                      '店舗変換用
        ColPK(0) = gdtbTenpoS.Columns.Add("SCD", GetType(Integer))
        gdtbTenpoS.Columns("SCD").DefaultValue = 0
        gdtbTenpoS.PrimaryKey = ColPK
        gdtbTenpoS.Columns.Add("CD", GetType(Integer))
        gdtbTenpoS.Columns("CD").DefaultValue = 0
        gdtbTenpoS.Columns.Add("NM", GetType(String))
        gdtbTenpoS.Columns("NM").DefaultValue = ""

        gdtbTenpo.Clear()                                      '店舗変換用
        ColPK(0) = gdtbTenpo.Columns.Add("CD", GetType(Integer))
        gdtbTenpo.Columns("CD").DefaultValue = 0
        gdtbTenpo.PrimaryKey = ColPK
        gdtbTenpo.Columns.Add("SCD", GetType(Integer))
        gdtbTenpo.Columns("SCD").DefaultValue = 0
        gdtbTenpo.Columns.Add("NM", GetType(String))
        gdtbTenpo.Columns("NM").DefaultValue = ""

    End Sub
    Private Sub sub店舗変換_Get()
        Dim strSQL As String = ""
        Dim strSQL2 As String = ""

        strSQL = ""
        strSQL = strSQL & "SELECT "
        ' GROUP BY gives one row per SCD, with the smallest CD and NM, so SCD stays unique for the
        ' primary key. NVL maps nulls to 0 or ' '.
        strSQL = strSQL & "  NVL(A.SCD      ,0  ) as SCD "
        strSQL = strSQL & " ,NVL(MIN(A.CD ) ,0  ) as CD"
        strSQL = strSQL & " ,NVL(MIN(A.NM ) ,' ') as NM"
        strSQL = strSQL & " FROM TENPO A "
        strSQL = strSQL & " WHERE A.KAISYA = " & gintIni会社
        strSQL = strSQL & " GROUP BY SCD "
        strSQL = strSQL & " ORDER BY 1 "

        ' テーブルへの書き込み実行
        gdtbTenpoS.Clear()
        Call FncSQL_Read_Exec(strSQL, gdtbTenpoS)

        strSQL = ""
        strSQL = strSQL & "SELECT "
        strSQL = strSQL & "  NVL(A.CD  ,0  ) as CD "
        strSQL = strSQL & " ,NVL(A.SCD ,0  ) as SCD"
        strSQL = strSQL & " ,NVL(A.NM  ,' ') as NM"
        strSQL = strSQL & " FROM TENPO A "
        strSQL = strSQL & " WHERE A.KAISYA = " & gintIni会社
        strSQL = strSQL & " ORDER BY 1 "

        ' テーブルへの書き込み実行
        gdtbTenpo.Clear()
        Call FncSQL_Read_Exec(strSQL, gdtbTenpo)
    End Sub

End Class
