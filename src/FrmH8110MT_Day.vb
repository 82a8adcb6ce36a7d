' Edits one month's budget for a single code as one grid row per day, with the monthly totals in
' separate text boxes. When the form is shown it sets up the header and function-key panel and
' builds the rows from the shared month values and the shared table gdtbYosan. F6 and F8 spread
' the monthly totals over the days or put them back into one row, and validating a cell re-totals
' its column into the matching monthly box. The F実行 key checks every day column against its
' monthly box; only when all match does it copy the monthly values to the globals, write the daily
' values into gdtbYosan and close. ZAIKO is not summed: its monthly value is the last positive
' daily value, and its default goes on the last day.
Option Strict On
Option Explicit On

Public Class FrmH8110MT_Day

    Private mintMax_項目 As Integer = 5

    Private Fkey(cntFkeyPanel.cntFkeyPanel.C_intMAX) As Boolean 'X29.04.22 INT ⇒ BOOLEAN
    Private mblnChk_Cancel As Boolean
    Private mblnERR_On As Boolean
    Private mblnFButton_On As Boolean

    Private mconCONTROL As New Control
    Private mlbl処理区分 As New Label
    Private mintTENPO As Integer
    Private mintKUBN As Integer
    Private mintYYYYMM As Integer
    Private mintCD As Integer
    Private mintBoxNo As Integer

    Private mintLAST_DD As Integer

    Private cntTextBox(mintMax_項目) As NnsTextBox.NnsTextBox
    Private cntlbl(mintMax_項目) As Label
    Private cntlbl2(mintMax_項目) As Label

    Public mdecURIAGE_Month As Decimal
    Public mdecSIIRE_Month As Decimal
    Public mdecARARI_Month As Decimal
    Public mdecZAIKO_Month As Decimal

    ''' <summary>
    ''' True while the mouse is over the function-key panel. CellValidated then skips re-totalling
    ''' when focus leaves the grid because a key was clicked. It is cleared on MouseLeave and at the
    ''' end of every CellValidated.
    ''' </summary>
    Private mblnCntFP As Boolean

#Region "終了処理"
    Private Sub FrmH8110MT_Day_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub
#End Region

    ''' <summary>
    ''' Setup runs in this order: header, panel flags, then sub画面初期化, which overwrites some of the
    ''' flags set in the With block below. The grid is emptied to zero rows before Sub日予算_初期_表示, so
    ''' the rows are always rebuilt from scratch.
    ''' </summary>
    Private Sub Frm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        gintMODE = c_日別   '更新日付を更新する

        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()

        With CntHP
            .mcntHP_NAME(0) = "予算マスター メンテナンス "
            .mcntHP_NAME(1) = gstrName
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = CStr(gintIni店舗)
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = CStr(gintIni端末)
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = CStr(glngIni担当者)
            .mcntHP_Disp()
        End With

        With CntFP
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True
            .mcntFPstrL_NAME(1) = "F1"
            .mcntFPstrB_NAME(1) = "戻る"
            .mcntFPcolBColor(1) = Color.LightCoral
            .mcntFPcolFColor(1) = Color.Black
            .mcntFPintF_FUNC(3) = False
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = Color.LightPink
            .mcntFPcolFColor(3) = Color.Red
            .mcntFPintF_FUNC(5) = True
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "フリー"
            .mcntFPcolBColor(5) = gcolBフリー
            .mcntFPcolFColor(5) = gcolFフリー
            .mcntFPintF_FUNC(6) = True
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "日分割"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規
            .mcntFPintF_FUNC(7) = True
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "日分割"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更
            .mcntFPintF_FUNC(8) = True
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "分割ｸﾘｱ"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除
            .mcntFPintF_FUNC(9) = True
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
            .mcntFPstrB_NAME(12) = "確定"
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen

            '担当者選択を可変に
            .mcntFPintF_FUNC(13) = True
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black

            '設定をファンクションキーに
            .mcntFPintF_FUNC(17) = True
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black

        End With

        ' Arrays are reference types, so this assignment shares the panel's flag array rather than
        ' copying it.
        Fkey = CntFP.mcntFPintF_FUNC
        CntFP.cntsubFP_Disp(1)


        With MrsYosan_Day
            .ScrollBars = ScrollBars.Vertical

            ' Enter moves to the next cell, so values can be typed day after day without the
            ' mouse.
            MrsYosan_Day.ShortcutKeyManager.Register(GrapeCity.Win.MultiRow.SelectionActions.MoveToNextCell, Keys.Enter)
            .AutoSize = False
        End With

        mconCONTROL = txtYYYYMM
        mint処理区分 = フリー
        Call sub画面初期化()

        mblnChk_Cancel = False

        txtTENPO.Text = Format(gintTENPO, "0")
        txtTenpoNM.Text = gstrTENPONM

        ' The integer year-month is shown with a separator, e.g. 202404 becomes "2024/04".
        txtYYYYMM.Text = Format(gintYYYYMM, "####/##")

        ' A gintKUBN value that matches no case leaves lblCDnm with its designer text.
        Select Case gintKUBN
            Case C_int部門
                lblCDnm.Text = "部門"
            Case C_int仕入先
                lblCDnm.Text = "仕入先"
            Case C_int担当者
                lblCDnm.Text = "担当者"
            Case C_int店舗
                lblCDnm.Text = "店舗"
            Case C_intバイヤー
                lblCDnm.Text = "バイヤー"

        End Select

        txtCD.Text = Format(glngCD, "0")
        txtCDNM.Text = gstrCDNM
        CntHP.mcntHP_Disp()

        MrsYosan_Day.RowCount = 0

        Call Sub日予算_初期_表示()


    End Sub

#Region " Fkeyｾｯﾄ/ｸﾘｱ"
    '*********************************************************************************
    '機能：ファンクションキーセット処理
    '引数：なし
    '戻値：なし
    '機能：ファンクションキーにコレクションセットする。
    '   ：その後ファンクションキーの使用可・不可状態を初期化する。
    '   ：ファンクションファンクションキーパネルに再表示する。
    '備考：
    '*********************************************************************************
    Private Sub subFkey_Function()

        CntFP.mcntFPintF_FUNC = Fkey
        CntFP.cntsubFP_Disp(1)

    End Sub
#End Region

    ''' <summary>
    ''' Enables end, cancel and execute, plus keys 6 (spread) and 8 (clear), and disables key 7,
    ''' free, output, search, staff and settings. mint処理区分 takes gintIniメンテMode only when that value
    ''' is below 削除.
    ''' </summary>
    Private Sub sub画面初期化()
        Fkey(F終了) = True
        Fkey(F中止) = True
        Fkey(F実行) = True

        Fkey(Fフリー) = False
        Fkey(6) = True
        Fkey(7) = False
        Fkey(8) = True
        Fkey(F出力) = False
        Fkey(F検索) = False
        Fkey(F担当) = False
        Fkey(F設定) = False
        Call subFkey_Function()

        mblnChk_Cancel = False

        If gintIniメンテMode < 削除 Then mint処理区分 = gintIniメンテMode
    End Sub

    Private Sub Frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Maps F1..F24 to 1..24 (F5 gives 5) and lets the panel decide whether the key is enabled
        ' and raise cntFkey_Down.
        If (e.KeyCode >= System.Windows.Forms.Keys.F1) And (e.KeyCode <= System.Windows.Forms.Keys.F24) Then

            ' ファンクションキー確認・・ｑ
            CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)

        End If
    End Sub

    Private Sub CntFP_cntFkey_Mouse(ByVal blnOn As Boolean, ByVal intKey As Integer) Handles CntFP.cntFkey_Mouse
        'cntFkeyPanel上にMouseがありますから 全てのフォーカスを無効にする処理を行います
        mblnCntFP = True
    End Sub

    'cntFkeyPanelよりMouseLeaveしたことを教えてもらう処理
    Private Sub CntFP_MouseLeave(sender As Object, e As EventArgs) Handles CntFP.MouseLeave
        mblnCntFP = False
    End Sub

    ''' <summary>
    ''' Runs for both keyboard presses and panel clicks; the values are the panel's key numbers.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal intKey As Integer) Handles CntFP.cntFkey_Down

        Select Case intKey

            '終了
            Case F終了
                Me.Close()

            '別のコード又は、別の年月でチェック
            Case F中止
                ' F3 resets the function key states, clears the rows as the load does and reloads
                ' the grid from the shared month values and gdtbYosan, dropping unsaved edits.
                Call sub画面初期化()

                MrsYosan_Day.RowCount = 0

                Call Sub日予算_初期_表示()

            Case 6
                Call Sub自動_日分配()

            Case 8
                Call Sub自動_日分配削除()

            Case F実行

                ' On a mismatch the check has already shown its messages, and the form stays open
                ' with nothing written.
                If Fnc日別内容_Check() = True Then
                    gdecURIAGE = CDec(txtURIAGE_Month.Text)
                    gdecSIIRE = CDec(txtSIIRE_Month.Text)
                    gdecARARI = CDec(txtARARI_Month.Text)
                    gdecZAIKO = CDec(txtZAIKO_Month.Text)
                    gdecBAIHEN = CDec(txtBAIHEN_Month.Text)

                    ' The monthly globals are updated first, then each day's grid values are
                    ' copied into the matching gdtbYosan rows, and only then is the form closed.
                    sub予算日確定()

                    Close()

                End If

        End Select

    End Sub

#Region "コントロール取得"
    ''' <summary>
    ''' Builds gintDay_Co rows starting from gintDate_F. Each row's values come from the gdtbYosan
    ''' row whose key is glngCD plus the date as a yyyyMMdd string. The monthly boxes are filled
    ''' from the globals before the rows, because the final check compares the rows against them.
    ''' </summary>
    Private Sub Sub日予算_初期_表示()

        Dim blnURI As Boolean
        Dim blnSIR As Boolean
        Dim blnARA As Boolean
        Dim blnZAI As Boolean
        Dim blnBAI As Boolean

        Dim dtmDAY As Date
        Dim intI As Integer
        Dim intYoubi As Integer

        Dim objKey(1) As Object
        Dim drYosan As DataRow

        txtURIAGE_Month.Text = Format(gdecURIAGE, "#,##0")
        txtSIIRE_Month.Text = Format(gdecSIIRE, "#,##0")
        txtARARI_Month.Text = Format(gdecARARI, "#,##0")
        txtZAIKO_Month.Text = Format(gdecZAIKO, "#,##0")
        txtBAIHEN_Month.Text = Format(gdecBAIHEN, "#,##0")

        ' gintDay_Co sets the row count; every loop in this form relies on it matching the number
        ' of grid rows.
        MrsYosan_Day.RowCount = gintDay_Co


        For intI = 0 To (gintDay_Co - 1)

            ' gintDate_F is a yyyymmdd integer, so 20240401 becomes "2024/04/01"; adding intI
            ' gives each later day and correctly crosses month ends.
            dtmDAY = CDate(Format(gintDate_F, "0000/00/00")).AddDays(intI)
            intYoubi = Weekday(dtmDAY)

            MrsYosan_Day(intI, "YMD").Value = Format(dtmDAY, "yyyy/MM/dd")
            MrsYosan_Day(intI, "YOUBI").Value = FncYoubi_Get(intYoubi)

            '土日祝の色分け
            Select Case intYoubi
                Case vbSaturday
                    MrsYosan_Day(intI, "YOUBI").Style.BackColor = Color.PeachPuff
                    MrsYosan_Day(intI, "YOUBI").Style.ForeColor = Color.Black

                Case vbSunday
                    MrsYosan_Day(intI, "YOUBI").Style.BackColor = Color.Red
                    MrsYosan_Day(intI, "YOUBI").Style.ForeColor = Color.White

                Case Else
                    MrsYosan_Day(intI, "YOUBI").Style.BackColor = Color.Ivory
                    MrsYosan_Day(intI, "YOUBI").Style.ForeColor = Color.Black

            End Select

            objKey(0) = glngCD
            objKey(1) = Format(dtmDAY, "yyyyMMdd")

            drYosan = gdtbYosan.Rows.Find(objKey)

            ' A day with no table row keeps the grid's default cell values.
            If drYosan Is Nothing Then GoTo NextRec

            'デ－タセット
            MrsYosan_Day(intI, "URIAGE").Value = Format(CDec(drYosan("URIAGE")), "#,##0")
            MrsYosan_Day(intI, "SIIRE").Value = Format(CDec(drYosan("SIIRE")), "#,##0")
            MrsYosan_Day(intI, "ARARI").Value = Format(CDec(drYosan("ARARI")), "#,##0")
            MrsYosan_Day(intI, "ZAIKO").Value = Format(CDec(drYosan("ZAIKO")), "#,##0")
            MrsYosan_Day(intI, "BAIHEN").Value = Format(CDec(drYosan("BAIHEN")), "#,##0")

NextRec:
        Next

        ' If a whole column is zero after loading, its monthly value goes into one row so the days
        ' add up to the month. For example, URIAGE 300,000 with no daily data puts 300,000 on the
        ' first day. ZAIKO goes on the last day instead, because its monthly value is read from
        ' the last positive day.
        blnURI = False
        blnSIR = False
        blnARA = False
        blnZAI = False
        blnBAI = False

        For intI = 0 To (gintDay_Co - 1)
            If CDec(MrsYosan_Day(intI, "URIAGE").Value) <> 0 Then
                blnURI = True
            End If
            If CDec(MrsYosan_Day(intI, "SIIRE").Value) <> 0 Then
                blnSIR = True
            End If
            If CDec(MrsYosan_Day(intI, "ARARI").Value) <> 0 Then
                blnARA = True
            End If
            If CDec(MrsYosan_Day(intI, "ZAIKO").Value) <> 0 Then
                blnZAI = True
            End If
            If CDec(MrsYosan_Day(intI, "BAIHEN").Value) <> 0 Then
                blnBAI = True
            End If
        Next

        If blnURI = False Then
            MrsYosan_Day(0, "URIAGE").Value = Format(gdecURIAGE, "#,##0")
        End If

        If blnSIR = False Then
            MrsYosan_Day(0, "SIIRE").Value = Format(gdecSIIRE, "#,##0")
        End If

        If blnARA = False Then
            MrsYosan_Day(0, "ARARI").Value = Format(gdecARARI, "#,##0")
        End If

        If blnZAI = False Then
            MrsYosan_Day(MrsYosan_Day.RowCount - 1, "ZAIKO").Value = Format(gdecZAIKO, "#,##0")
        End If

        If blnBAI = False Then
            MrsYosan_Day(0, "BAIHEN").Value = Format(gdecBAIHEN, "#,##0")
        End If

        ' The result is ignored here; any mismatch at load only shows the messages.
        Call Fnc日別内容_Check()

    End Sub
#End Region

#Region "その他処理"
    ''' <summary>
    ''' Turns a Weekday number into its one-character kanji; values outside Sunday..Saturday give an
    ''' empty string.
    ''' </summary>
    Private Function FncYoubi_Get(ByVal intYoubi As Integer) As String
        Dim strYoubi As String = ""

        Select Case intYoubi
            Case vbSunday
                strYoubi = "日"
            Case vbMonday
                strYoubi = "月"
            Case vbTuesday
                strYoubi = "火"
            Case vbWednesday
                strYoubi = "水"
            Case vbThursday
                strYoubi = "木"
            Case vbFriday
                strYoubi = "金"
            Case vbSaturday
                strYoubi = "土"
        End Select

        Return strYoubi

    End Function
#End Region

    ''' <summary>
    ''' Splits each summed monthly value evenly and gives the remainder to the first day. Int floors
    ''' the quotient, so 100,000 over 30 days gives 3,333 on days 2..30 (96,657 in total) and 3,343
    ''' on day 1. ZAIKO is zeroed on every day except the last, which gets the monthly value.
    ''' gintDay_Co must be above zero, or the Decimal division throws.
    ''' </summary>
    Private Sub Sub自動_日分配()

        Dim intI As Integer
        Dim decURIAGE As Decimal
        Dim decSIIRE As Decimal
        Dim decARARI As Decimal
        Dim decBAIHEN As Decimal

        decURIAGE = Int(CDec(txtURIAGE_Month.Text) / gintDay_Co)
        decSIIRE = Int(CDec(txtSIIRE_Month.Text) / gintDay_Co)
        decARARI = Int(CDec(txtARARI_Month.Text) / gintDay_Co)
        decBAIHEN = Int(CDec(txtBAIHEN_Month.Text) / gintDay_Co)

        MrsYosan_Day(0, "URIAGE").Value = 0
        MrsYosan_Day(0, "SIIRE").Value = 0
        MrsYosan_Day(0, "ARARI").Value = 0
        MrsYosan_Day(0, "BAIHEN").Value = 0

        For intI = 1 To (gintDay_Co - 1)
            MrsYosan_Day(intI, "URIAGE").Value = decURIAGE
            MrsYosan_Day(intI, "SIIRE").Value = decSIIRE
            MrsYosan_Day(intI, "ARARI").Value = decARARI
            MrsYosan_Day(intI, "ZAIKO").Value = 0
            MrsYosan_Day(intI, "BAIHEN").Value = decBAIHEN
        Next

        ' Row 0 is computed last so that it absorbs whatever the floored share leaves over.
        MrsYosan_Day(0, "URIAGE").Value = CDec(txtURIAGE_Month.Text) - (decURIAGE * (gintDay_Co - 1))
        MrsYosan_Day(0, "SIIRE").Value = CDec(txtSIIRE_Month.Text) - (decSIIRE * (gintDay_Co - 1))
        MrsYosan_Day(0, "ARARI").Value = CDec(txtARARI_Month.Text) - (decARARI * (gintDay_Co - 1))
        MrsYosan_Day(0, "ZAIKO").Value = 0

        MrsYosan_Day(MrsYosan_Day.RowCount - 1, "ZAIKO").Value = txtZAIKO_Month.Text

        MrsYosan_Day(0, "BAIHEN").Value = CDec(txtBAIHEN_Month.Text) - (decBAIHEN * (gintDay_Co - 1))


    End Sub
    ''' <summary>
    ''' Undoes a spread: zeroes days 2..N, then puts each summed monthly value back on day 1 and
    ''' ZAIKO on the last day, so the totals still match the monthly boxes.
    ''' </summary>
    Private Sub Sub自動_日分配削除()

        Dim intI As Integer

        For intI = 1 To (gintDay_Co - 1)

            MrsYosan_Day(intI, "URIAGE").Value = 0
            MrsYosan_Day(intI, "SIIRE").Value = 0
            MrsYosan_Day(intI, "ARARI").Value = 0
            MrsYosan_Day(intI, "ZAIKO").Value = 0
            MrsYosan_Day(intI, "BAIHEN").Value = 0

        Next

        MrsYosan_Day(0, "URIAGE").Value = CDec(txtURIAGE_Month.Text)
        MrsYosan_Day(0, "SIIRE").Value = CDec(txtSIIRE_Month.Text)
        MrsYosan_Day(0, "ARARI").Value = CDec(txtARARI_Month.Text)
        MrsYosan_Day(0, "ZAIKO").Value = 0

        MrsYosan_Day(MrsYosan_Day.RowCount - 1, "ZAIKO").Value = CDec(txtZAIKO_Month.Text)

        MrsYosan_Day(0, "BAIHEN").Value = CDec(txtBAIHEN_Month.Text)

    End Sub

    ''' <summary>
    ''' Recomputes only the monthly box for the column just edited. URIAGE, SIIRE, ARARI and BAIHEN
    ''' are summed over all days. For ZAIKO, the scan keeps the last positive value going down the
    ''' rows, so 500 on day 10 and 800 on day 20 give 800.
    ''' </summary>
    Private Sub MrsYosan_Day_CellValidated(sender As Object, e As GrapeCity.Win.MultiRow.CellEventArgs) Handles MrsYosan_Day.CellValidated

        Dim intRow As Integer

        Dim curTotal As Decimal
        Dim strColName As String

        ' The column is taken from the current cell, not from the event arguments.
        strColName = MrsYosan_Day.CurrentCell.Name

        If mblnCntFP = False Then

            Select Case strColName
                Case "URIAGE"
                    curTotal = 0
                    For intRow = 0 To (gintDay_Co - 1)
                        curTotal += CDec(MrsYosan_Day(intRow, "URIAGE").Value)
                    Next intRow
                    txtURIAGE_Month.Text = Format(curTotal, "#,##0")

                Case "SIIRE"
                    curTotal = 0
                    For intRow = 0 To (gintDay_Co - 1)
                        curTotal += CDec(MrsYosan_Day(intRow, "SIIRE").Value)
                    Next intRow
                    txtSIIRE_Month.Text = Format(curTotal, "#,##0")

                Case "ARARI"
                    curTotal = 0
                    For intRow = 0 To (gintDay_Co - 1)
                        curTotal += CDec(MrsYosan_Day(intRow, "ARARI").Value)
                    Next intRow
                    txtARARI_Month.Text = Format(curTotal, "#,##0")

                Case "ZAIKO"
                    curTotal = 0
                    For intRow = 0 To (gintDay_Co - 1)
                        If CDec(MrsYosan_Day(intRow, "ZAIKO").Value) > 0 Then
                            curTotal = CDec(MrsYosan_Day(intRow, "ZAIKO").Value)
                        End If
                    Next intRow
                    txtZAIKO_Month.Text = Format(curTotal, "#,##0")

                Case "BAIHEN"
                    curTotal = 0
                    For intRow = 0 To (gintDay_Co - 1)
                        curTotal += CDec(MrsYosan_Day(intRow, "BAIHEN").Value)
                    Next intRow
                    txtBAIHEN_Month.Text = Format(curTotal, "#,##0")

            End Select

        End If

        ' Reset even when the re-total was skipped, so only the one validation caused by a panel
        ' click is suppressed.
        mblnCntFP = False
    End Sub

    ''' <summary>
    ''' Writes each day's five values back into gdtbYosan. The key is glngCD plus the row date
    ''' turned into an integer, e.g. "2024/04/01" becomes 20240401. Days with no matching table row
    ''' are skipped; no rows are added.
    ''' </summary>
    Private Sub sub予算日確定()

        Dim intI As Integer
        Dim objKey(1) As Object
        Dim drYosan As DataRow

        For intI = 0 To (gintDay_Co - 1)
            objKey(0) = glngCD
            objKey(1) = CInt(Replace(CStr(MrsYosan_Day(intI, "YMD").Value), "/", ""))
            drYosan = gdtbYosan.Rows.Find(objKey)

            If drYosan Is Nothing Then GoTo NextRec

            drYosan("URIAGE") = CDec(MrsYosan_Day(intI, "URIAGE").Value)
            drYosan("SIIRE") = CDec(MrsYosan_Day(intI, "SIIRE").Value)
            drYosan("ARARI") = CDec(MrsYosan_Day(intI, "ARARI").Value)
            drYosan("ZAIKO") = CDec(MrsYosan_Day(intI, "ZAIKO").Value)
            drYosan("BAIHEN") = CDec(MrsYosan_Day(intI, "BAIHEN").Value)

NextRec:
        Next intI

    End Sub

    ''' <summary>
    ''' Totals each day column the same way CellValidated does (ZAIKO as the last positive day) and
    ''' compares it exactly with the monthly box. Each mismatch shows its own message, so up to five
    ''' boxes can appear in one call. The result is False if any column differs.
    ''' </summary>
    Private Function Fnc日別内容_Check() As Boolean

        Dim intI As Integer

        Fnc日別内容_Check = True

        Dim decURIAGE As Decimal
        Dim decSIIRE As Decimal
        Dim decARARI As Decimal
        Dim decZAIKO As Decimal
        Dim decBAIHEN As Decimal

        decURIAGE = 0
        decSIIRE = 0
        decARARI = 0
        decZAIKO = 0
        decBAIHEN = 0

        '各項目毎に月と日の合計をチェック
        For intI = 0 To (gintDay_Co - 1)
            decURIAGE += CDec(MrsYosan_Day(intI, "URIAGE").Value)
            decSIIRE += CDec(MrsYosan_Day(intI, "SIIRE").Value)
            decARARI += CDec(MrsYosan_Day(intI, "ARARI").Value)
            If CDec(MrsYosan_Day(intI, "ZAIKO").Value) > 0 Then
                decZAIKO = CDec(MrsYosan_Day(intI, "ZAIKO").Value)
            End If
            decBAIHEN += CDec(MrsYosan_Day(intI, "BAIHEN").Value)
        Next intI

        '売上
        If decURIAGE <> CDec(txtURIAGE_Month.Text) Then
            MsgBox("売上の月と日別合計が違います。")
            Fnc日別内容_Check = False
        End If

        '仕入
        If decSIIRE <> CDec(txtSIIRE_Month.Text) Then
            MsgBox("仕入の月と日別合計が違います。")
            Fnc日別内容_Check = False
        End If

        '粗利
        If decARARI <> CDec(txtARARI_Month.Text) Then
            MsgBox("粗利の月と日別合計が違います。")
            Fnc日別内容_Check = False
        End If

        '在庫
        If decZAIKO <> CDec(txtZAIKO_Month.Text) Then
            MsgBox("在庫の月と日別合計が違います。")
            Fnc日別内容_Check = False
        End If

        '売変
        If decBAIHEN <> CDec(txtBAIHEN_Month.Text) Then
            MsgBox("売変の月と日別合計が違います。")
            Fnc日別内容_Check = False
        End If

    End Function 'OK:True NG:False

End Class
