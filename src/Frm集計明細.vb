Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client
Imports H8110MT.ModH8110MT_Main

Namespace Global.Frm集計明細

    '**********************************************************
    '*　処理概要： 集計明細(売上・仕入・在庫の実績集計)
    '*　　　　　　 呼出側が gPara基本(条件・キー), gPara明細(金額種類), gPara取得(項目) を
    '*　　　　　　 設定して ShowDialog すると、集計を実行して自動で閉じる。
    '*　　　　　　 結果は gudtOutTable_n(n = gintDataTableNo) と gintRowCo。
    '**********************************************************
    Public Class mFrm集計明細
        Inherits System.Windows.Forms.Form

#Region " 定義 "
        '* 基本項目(条件・キー): 1 日付, 3 店舗, 6 部門, 7 仕入先, 11 担当者, 34 バイヤー
        Public Structure 基本項目
            ''' <summary>
            ''' When True, the column gets an inclusive From–To condition. For every item except the
            ''' date (1), the column also becomes a GROUP BY and ORDER BY key, so each flagged item
            ''' adds one grouping level.
            ''' </summary>
            Public blnWhereFlag As Boolean      '条件有り(日付以外はキーにもなる)
            Public intGroup As Integer          'グループ区分
            ''' <summary>
            ''' Both bounds go through CInt when bound, so they must fit in Integer. A value outside
            ''' that range throws inside FncSQL作成, and the run then ends with 0 rows.
            ''' </summary>
            Public lngFrom As Long              '範囲(自)
            Public lngTo As Long                '範囲(至)
        End Structure

        '* 明細項目(金額種類): 2 原価(_DKEI), 3 売価(_UKEI), 4 売上(_URKEI)
        Public Structure 明細項目
            Public blnGetFlag As Boolean
        End Structure

        '* 取得項目: 51 総売上, 53 総仕入, 19 売変, 41 在庫合計(= Σ 項目 × intTotal41), 1, 7～12 在庫項目
        Public Structure 取得項目
            ''' <summary>
            ''' Picks which item columns are summed. Each selected item is paired with each selected
            ''' amount kind, so 2 items and 2 kinds give 4 columns.
            ''' </summary>
            Public blnGetFlag As Boolean
            ''' <summary>
            ''' Read for item 41 even when this item's own blnGetFlag is False. The sign gives + or
            ''' -, and a magnitude other than 1 becomes a multiplier, so -2 on item 8 yields "- 2 *
            ''' A.ZAI08_DKEI".
            ''' </summary>
            Public intTotal41 As Integer        '在庫合計(41)への符号(1 / -1, 0 は対象外)
        End Structure

        ' 呼出側はこの配列をそのまま受け取って編集し、戻してから ShowDialog する。
        ' subPara_new は配列を作り直さずに中身だけ消す(受け取った参照をそのまま使う呼出があるため)。
        Public gPara基本(34) As 基本項目
        Public gPara明細(20) As 明細項目
        Public gPara取得(70) As 取得項目

        Public gintBaraType As Integer              '0:集計(これのみ)
        ''' <summary>
        ''' Besides choosing the table, this decides the date column (ZDATE for stock, YMD
        ''' otherwise), the stock balance rule for item 1, and which gudtOutTable_n receives the
        ''' result. Any other value gives an empty SQL and 0 rows.
        ''' </summary>
        Public gintDataTableNo As Integer           '1:売上 2:仕入 3:在庫
        Public gintRowCo As Integer                 '取得件数
        Public gudtOutTable_1 As New DataTable      '売上の集計結果
        Public gudtOutTable_2 As New DataTable      '仕入の集計結果
        Public gudtOutTable_3 As New DataTable      '在庫の集計結果

        Private Const C_strPGM As String = "Frm集計明細"
        Private mlbl As New Label
#End Region

#Region " 初期処理 "
        ''' <summary>
        ''' The layout is built in code with a fixed border and no control box, so the user cannot
        ''' close the dialog. Only sub集計実行 closes it, once the query is over.
        ''' </summary>
        Public Sub New()
            Me.SuspendLayout()
            mlbl.Dock = DockStyle.Fill
            mlbl.TextAlign = ContentAlignment.MiddleCenter
            mlbl.Text = "集計中です。しばらくお待ちください。"
            Me.Controls.Add(mlbl)
            Me.ClientSize = New Size(320, 80)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ControlBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Text = "集計明細"
            Me.ResumeLayout(False)
        End Sub

        '**********************************************************
        '*　処理概要： パラメータと結果のクリア(配列は同じ参照のまま中身を消す)
        '**********************************************************
        Public Sub subPara_new()
            ' Array.Clear sets every element back to False / 0 while keeping the same array
            ' object.
            Array.Clear(gPara基本, 0, gPara基本.Length)
            Array.Clear(gPara明細, 0, gPara明細.Length)
            Array.Clear(gPara取得, 0, gPara取得.Length)
            gintBaraType = 0
            gintDataTableNo = 0
            gintRowCo = 0
            ' 前回渡した表は呼出側が保持しているので、消さずに新しい表にする
            gudtOutTable_1 = New DataTable
            gudtOutTable_2 = New DataTable
            gudtOutTable_3 = New DataTable
        End Sub
#End Region

#Region " 表示・実行 "
        ' Shown は最初の表示でしか来ないため、表示の度に来る VisibleChanged から実行を予約する
        Private Sub Frm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
            ' BeginInvoke queues the run until this handler returns and the dialog is up, so the
            ' wait label shows before the blocking query. Close sets Visible to False, which
            ' schedules nothing.
            If Me.Visible Then Me.BeginInvoke(New MethodInvoker(AddressOf sub集計実行))
        End Sub

        '**********************************************************
        '*　処理概要： 集計 SQL を実行して gudtOutTable_n に格納し、画面を閉じる
        '**********************************************************
        Private Sub sub集計実行()
            Dim dtbOut As DataTable = Nothing
            Dim lstPara As New List(Of OracleParameter)
            Dim strSQL As String = ""
            ' A new instance is made per run, so the profile is read and a connection is opened
            ' each time the dialog is shown.
            Dim objCommDB As New clsCommDB.mclsCommDB

            ' Paints the wait message now, since the query below blocks the UI thread until it
            ' ends.
            Me.Refresh()
            Me.Cursor = Cursors.WaitCursor
            Try
                strSQL = FncSQL作成(lstPara)
                objCommDB.mstrPATH = gstrAPL_PATH
                ' AndAlso stops at the first failing step, so an empty SQL never touches the
                ' profile or the database. Profile and connect failures are logged inside those
                ' methods and leave dtbOut Nothing.
                If strSQL <> "" AndAlso objCommDB.pfc共通開始() AndAlso objCommDB.pfcDBOpen() Then
                    ' pfcSQL_Read catches its own errors and returns Nothing after logging, so SQL
                    ' errors do not reach the Catch below.
                    dtbOut = objCommDB.pfcSQL_Read(objCommDB.mcnnMate, C_strPGM, strSQL, lstPara.ToArray())
                    objCommDB.mcnnMate.Close()
                End If
            Catch ex As Exception
                objCommDB.psbログ出力ERR(C_strPGM, strSQL, ex)       'SQL が作れない時
            End Try
            Me.Cursor = Cursors.Default
            ' The replacement table has neither rows nor columns, so callers see gintRowCo = 0.
            If dtbOut Is Nothing Then dtbOut = New DataTable            '作れない・読めない時は 0 件

            gintRowCo = dtbOut.Rows.Count
            ' With gintDataTableNo outside 1 to 3, no output table is replaced, leaving the ones
            ' set by subPara_new or by a previous run.
            Select Case gintDataTableNo
                Case 1 : gudtOutTable_1 = dtbOut
                Case 2 : gudtOutTable_2 = dtbOut
                Case 3 : gudtOutTable_3 = dtbOut
            End Select
            ' Close ends ShowDialog; the caller reads gintRowCo and the output table after it
            ' returns.
            Me.Close()
        End Sub
#End Region

#Region " SQL作成 "
        '**********************************************************
        '*　処理概要： 集計 SQL の作成
        '*　　　　　　 SELECT キー(基本項目順), 項目_金額 … FROM 表 WHERE 条件 GROUP BY キー ORDER BY キー
        '*　戻　り値： SQL(作れない時は "")、lstPara にバインド変数
        '**********************************************************
        Private Function FncSQL作成(ByVal lstPara As List(Of OracleParameter)) As String
            Dim strTable As String = Fnc表名()
            Dim strKey As String = ""           'キー列
            Dim strSel As String = ""           '集計列
            ' The company condition is always first. Parameters are added in the same order as
            ' their placeholders appear in the text, which keeps a positional bind correct as well
            ' as a named one.
            Dim strWhere As String = " WHERE A.KAISYA = :KAISYA"
            Dim strCol As String, strItem As String, strMei As String, strExp As String
            Dim i As Integer, j As Integer, k As Integer

            ' Returning before KAISYA is added leaves lstPara empty for an unknown table.
            If strTable = "" Then Return ""
            lstPara.Add(New OracleParameter("KAISYA", gintIni会社))

            '* 基本項目: 条件(自～至)、日付以外はキー
            For i = 0 To UBound(gPara基本)
                strCol = Fnc基本列(i)
                If strCol = "" Then Continue For
                With gPara基本(i)
                    ' For stock, the date is a balance date. ZDATE = :T01 is always added using
                    ' lngTo, even when blnWhereFlag is False, so the caller must set lngTo.
                    ' lngFrom is not used here, and the date never becomes a key.
                    If i = 1 AndAlso gintDataTableNo = 3 Then
                        ' 在庫は残高: 条件フラグに関係なく 在庫日付 = 至 の値
                        strWhere &= " AND A." & strCol & " = :T01"
                        lstPara.Add(New OracleParameter("T01", CInt(.lngTo)))
                    ElseIf .blnWhereFlag Then
                        ' Placeholders carry the two-digit index. For example, store (3) with From
                        ' 10 and To 20 adds " AND A.TENPO >= :F03 AND A.TENPO <= :T03", binds 10
                        ' and 20, and strKey gains ", A.TENPO".
                        strWhere &= " AND A." & strCol & " >= :F" & Format(i, "00") & " AND A." & strCol & " <= :T" & Format(i, "00")
                        lstPara.Add(New OracleParameter("F" & Format(i, "00"), CInt(.lngFrom)))
                        lstPara.Add(New OracleParameter("T" & Format(i, "00"), CInt(.lngTo)))
                        If i <> 1 Then strKey &= ", A." & strCol
                    End If
                End With
            Next

            '* 取得項目 × 明細項目 → 列 項目_金額(在庫合計 41 は各項目 × intTotal41 の和)
            For i = 0 To UBound(gPara取得)
                strItem = Fnc取得名(i)
                If Not gPara取得(i).blnGetFlag OrElse strItem = "" Then Continue For
                For j = 0 To UBound(gPara明細)
                    strMei = Fnc明細名(j)
                    If Not gPara明細(j).blnGetFlag OrElse strMei = "" Then Continue For
                    ' Item 41 is not read as one column; it is summed from the other named items,
                    ' weighted by intTotal41.
                    If i = 41 Then
                        strExp = ""
                        For k = 0 To UBound(gPara取得)
                            With gPara取得(k)
                                If k = 41 OrElse .intTotal41 = 0 OrElse Fnc取得名(k) = "" Then Continue For
                                strExp &= If(.intTotal41 < 0, " - ", " + ") &
                                    If(Math.Abs(.intTotal41) <> 1, CStr(Math.Abs(.intTotal41)) & " * ", "") &
                                    "A." & Fnc取得名(k) & "_" & strMei
                            End With
                        Next
                        ' When no item has a weight, the result is " + 0", which the next line
                        ' turns into "0".
                        If strExp = "" Then strExp = " + 0"
                        ' Example: intTotal41 of 1 on item 1, -1 on item 7 and 2 on item 8, with
                        ' DKEI, builds " + A.ZAI01_DKEI - A.ZAI07_DKEI + 2 * A.ZAI08_DKEI". The
                        ' leading " + " is cut, giving "A.ZAI01_DKEI - …"; a leading " - " would
                        ' instead become "-A.ZAI07_DKEI …".
                        strExp = If(strExp.StartsWith(" + ", StringComparison.Ordinal), Mid(strExp, 4), "-" & Mid(strExp, 4))
                    Else
                        strExp = "A." & strItem & "_" & strMei
                    End If
                    ' COALESCE turns a NULL sum (no rows, or only NULLs) into 0. The alias keeps
                    ' the item_kind name even for 41, e.g. TOT1_DKEI.
                    strSel &= ", COALESCE(SUM(" & strExp & "), 0) AS " & strItem & "_" & strMei
                Next
            Next

            ' Nothing to select means no SQL, which sub集計実行 treats as 0 rows.
            If strKey & strSel = "" Then Return ""
            ' Mid(…, 3) drops the leading ", " of the first piece. Example: key ", A.TENPO" with
            ' select ", COALESCE(SUM(A.URIALL_URKEI), 0) AS URIALL_URKEI" on sales gives "SELECT
            ' A.TENPO, COALESCE(…) AS URIALL_URKEI FROM URIAGE_JSK A WHERE … GROUP BY A.TENPO
            ' ORDER BY A.TENPO".
            FncSQL作成 = "SELECT " & Mid(strKey & strSel, 3) & " FROM " & strTable & " A" & strWhere
            ' Without keys, the aggregates run over all matching rows and return a single row.
            If strKey <> "" Then
                FncSQL作成 &= " GROUP BY " & Mid(strKey, 3) & " ORDER BY " & Mid(strKey, 3)
            End If
        End Function

        ' 集計する表
        Private Function Fnc表名() As String
            Select Case gintDataTableNo
                Case 1 : Return "URIAGE_JSK"
                Case 2 : Return "SIIRE_JSK"
                Case 3 : Return "ZAIKO_JSK"
            End Select
            Return ""
        End Function

        ' 基本項目の列名
        Private Function Fnc基本列(ByVal intNo As Integer) As String
            Select Case intNo
                ' The date column name depends on the table, so this must be called after
                ' gintDataTableNo is set.
                Case 1 : Return If(gintDataTableNo = 3, "ZDATE", "YMD")
                Case 3 : Return "TENPO"
                Case 6 : Return "BUMON"
                Case 7 : Return "SIIRE"
                Case 11 : Return "TANTO"
                Case 34 : Return "BUYER"
            End Select
            Return ""
        End Function

        ' 取得項目の名称(列名の前半)
        Private Function Fnc取得名(ByVal intNo As Integer) As String
            Select Case intNo
                ' Format pads to two digits: 1 gives ZAI01 and 12 gives ZAI12.
                Case 1, 7 To 12 : Return "ZAI" & Format(intNo, "00")
                Case 19 : Return "FUR_O"
                Case 41 : Return "TOT1"
                Case 51 : Return "URIALL"
                Case 53 : Return "SIRALL"
            End Select
            Return ""
        End Function

        ' 明細項目の名称(列名の後半)
        Private Function Fnc明細名(ByVal intNo As Integer) As String
            Select Case intNo
                Case 2 : Return "DKEI"
                Case 3 : Return "UKEI"
                Case 4 : Return "URKEI"
            End Select
            Return ""
        End Function
#End Region

    End Class

End Namespace
