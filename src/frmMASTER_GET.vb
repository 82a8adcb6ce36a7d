Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.frmMASTER_GET

    ''' <summary>
    ''' マスター検索画面(Home キーで開く)。mintInMaster 3:店舗(TENPO) 14:担当者(TANTO) の
    ''' 会社 mintInKaisya のコードと名称(21:予算 は予算のある年月度と店舗名)を一覧し、選んだ行を mlngOutCD / mstrOutNM で返す。
    ''' 条件1・2 はフラグが立っている時だけ表示し、コードをその範囲に絞る。
    ''' 表を持たないマスター番号では一覧は空。同じインスタンスを何度でも ShowDialog できる。
    ''' </summary>
    Public Class mfrmMASTER_GET
        Inherits Form

        'in
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' Database helper whose pfcSQL_Read runs each list query on mcnnMate; both must be set
        ''' before the form is shown, because the list is read on every show.
        ''' </summary>
        Public mobjCmn As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Selects the source: 3 and 14 read a code and name table, 21 lists budget periods, and
        ''' any other value leaves the list empty.
        ''' </summary>
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String = ""
        ''' <summary>
        ''' Range that is written into the text boxes on every show and used again whenever a box
        ''' does not hold a whole number.
        ''' </summary>
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String = ""
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        'out
        Public mblnOutFlag As Boolean
        ''' <summary>
        ''' Read these only when mblnOutFlag is True; every show, cancel or non-OK close resets them
        ''' to False, 0 and an empty string.
        ''' </summary>
        Public mlngOutCD As Long
        Public mstrOutNM As String = ""

        ''' <summary>
        ''' Height of one condition row; it spaces the rows and sizes pnlCond.
        ''' </summary>
        Private Const C_intRow高 As Integer = 28

        Friend WithEvents pnlCond As New Panel
        Friend WithEvents lblCond1 As New Label
        Friend WithEvents txtCond1_From As New TextBox
        Friend WithEvents lblCond1_Kara As New Label
        Friend WithEvents txtCond1_To As New TextBox
        Friend WithEvents lblCond2 As New Label
        Friend WithEvents txtCond2_From As New TextBox
        Friend WithEvents lblCond2_Kara As New Label
        Friend WithEvents txtCond2_To As New TextBox
        Friend WithEvents dgvList As New DataGridView
        Friend WithEvents pnlButton As New Panel
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnCancel As New Button

#Region " 画面作成 "
        Public Sub New()
            Name = "mfrmMASTER_GET"
            Text = "マスター検索"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(440, 460)

            '条件行(1 行目 条件1、2 行目 条件2)
            pnlCond.Name = "pnlCond"
            pnlCond.Dock = DockStyle.Top
            subCond_Row作成(0, lblCond1, txtCond1_From, lblCond1_Kara, txtCond1_To, "1")
            subCond_Row作成(1, lblCond2, txtCond2_From, lblCond2_Kara, txtCond2_To, "2")

            With dgvList
                .Name = "dgvList"
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .RowHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AutoGenerateColumns = False
                .Columns.Add("CD", "コード")
                .Columns.Add("NM", "名称")
                .Columns("CD").Width = 90
                .Columns("CD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("NM").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .TabIndex = 0
            End With

            pnlButton.Name = "pnlButton"
            pnlButton.Dock = DockStyle.Bottom
            ' Button positions come from the client width at construction, and the right anchor
            ' keeps their distance to the right edge if the width changes.
            pnlButton.Size = New Size(ClientSize.Width, 44)         'ボタンは右端に付ける
            With btnOK
                .Name = "btnOK"
                .Text = "OK"
                .Size = New Size(90, 28)
                .Location = New Point(ClientSize.Width - 204, 8)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Right
                .TabIndex = 1
            End With
            With btnCancel
                .Name = "btnCancel"
                .Text = "キャンセル"
                .Size = New Size(90, 28)
                .Location = New Point(ClientSize.Width - 106, 8)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Right
                .TabIndex = 2
            End With
            pnlButton.Controls.AddRange(New Control() {btnOK, btnCancel})

            'Fill は最初に追加(Dock は後ろから配置される)
            Controls.AddRange(New Control() {dgvList, pnlCond, pnlButton})
            ' Esc is also caught in ProcessCmdKey; both routes end in sub取消.
            CancelButton = btnCancel
        End Sub

        Private Sub subCond_Row作成(ByVal intRow As Integer, ByVal lblName As Label, ByVal txtFrom As TextBox,
                                   ByVal lblKara As Label, ByVal txtTo As TextBox, ByVal strNo As String)
            ' Row 0 starts at y = 4 and row 1 at y = 32; labels sit 3 pixels lower so they line up
            ' with the text inside the boxes.
            Dim intTop As Integer = 4 + intRow * C_intRow高

            lblName.Name = "lblCond" & strNo
            lblName.Location = New Point(8, intTop + 3)
            lblName.Size = New Size(100, 20)
            txtFrom.Name = "txtCond" & strNo & "_From"
            txtFrom.Location = New Point(112, intTop)
            txtFrom.Size = New Size(110, 23)
            txtFrom.TextAlign = HorizontalAlignment.Right
            lblKara.Name = "lblCond" & strNo & "_Kara"
            lblKara.Text = "～"
            lblKara.Location = New Point(228, intTop + 3)
            lblKara.Size = New Size(20, 20)
            txtTo.Name = "txtCond" & strNo & "_To"
            txtTo.Location = New Point(252, intTop)
            txtTo.Size = New Size(110, 23)
            txtTo.TextAlign = HorizontalAlignment.Right
            pnlCond.Controls.AddRange(New Control() {lblName, txtFrom, lblKara, txtTo})
        End Sub
#End Region

#Region " 表示 "
        '表示の度に条件と一覧を作り直す(閉じても破棄しないので再表示できる)
        Private Sub mfrmMASTER_GET_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
            ' Hiding also raises VisibleChanged, so only the change to visible rebuilds the
            ' screen.
            If Not Visible Then Exit Sub

            ' Outputs are cleared first so a value from a previous show cannot carry into this
            ' one.
            mblnOutFlag = False
            mlngOutCD = 0
            mstrOutNM = ""
            Select Case mintInMaster
                Case 3 : Text = "店舗マスター検索"
                Case 14 : Text = "担当者マスター検索"
                Case 21 : Text = "予算マスター検索"
                Case Else : Text = "マスター検索"
            End Select

            ' Each show rewrites the boxes from the stored ranges, discarding any edits the user
            ' made last time.
            subCond_Row表示(mblnInCond1_Flag, mstrInCond1_Name, mlngInCond1_From, mlngInCond1_To, lblCond1, txtCond1_From, lblCond1_Kara, txtCond1_To)
            subCond_Row表示(mblnInCond2_Flag, mstrInCond2_Name, mlngInCond2_From, mlngInCond2_To, lblCond2, txtCond2_From, lblCond2_Kara, txtCond2_To)
            ' Panel height is 8 + 2 × 28 = 64 with both conditions and 36 with one; with neither
            ' it is hidden below, so the height does not matter.
            If mblnInCond1_Flag AndAlso mblnInCond2_Flag Then
                pnlCond.Height = 8 + 2 * C_intRow高
            Else
                pnlCond.Height = 8 + C_intRow高
            End If
            '条件2 だけの時は 1 行目へ寄せる
            Dim intTop2 As Integer = 4 + If(mblnInCond1_Flag, C_intRow高, 0)
            ' Only the condition 2 controls move: to 32 when condition 1 is shown, otherwise to 4,
            ' the slot condition 1 would have used.
            txtCond2_From.Top = intTop2
            txtCond2_To.Top = intTop2
            lblCond2.Top = intTop2 + 3
            lblCond2_Kara.Top = intTop2 + 3
            pnlCond.Visible = mblnInCond1_Flag OrElse mblnInCond2_Flag

            ' The list is read after the boxes are filled, because the query takes its range from
            ' the box text.
            subList_Get()
            ' Focus on the grid makes Enter select a row instead of re-running the query.
            ActiveControl = dgvList
        End Sub

        Private Sub subCond_Row表示(ByVal blnFlag As Boolean, ByVal strName As String, ByVal lngFrom As Long, ByVal lngTo As Long,
                                   ByVal lblName As Label, ByVal txtFrom As TextBox, ByVal lblKara As Label, ByVal txtTo As TextBox)
            lblName.Text = strName
            ' CStr gives plain digits, so FncCond_Value parses them back to the same value.
            txtFrom.Text = CStr(lngFrom)
            txtTo.Text = CStr(lngTo)
            lblName.Visible = blnFlag
            txtFrom.Visible = blnFlag
            lblKara.Visible = blnFlag
            txtTo.Visible = blnFlag
        End Sub
#End Region

#Region " 一覧読込み "
        '**********************************************************
        '*　処理概要： マスターのコードと名称を一覧へ(条件フラグが立っていればコードを範囲で絞る)
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Private Function subList_Get() As Boolean
            Dim strTable As String
            Dim strSQL As String

            ' Rows are cleared before the branch so a failed read or a table-less master leaves an
            ' empty list rather than stale rows.
            dgvList.Rows.Clear()
            Select Case mintInMaster
                Case 3 : strTable = "TENPO"
                Case 14 : strTable = "TANTO"
                Case 21 : Return FncYOSAN_List()
                Case Else : Return True         '表の無いマスターは空の一覧
            End Select

            ' The table name comes only from the fixed cases above, while the company and the
            ' ranges go in as bind variables; BETWEEN includes both ends, so 100 to 200 keeps
            ' codes 100 and 200.
            strSQL = "SELECT CD, NM FROM " & strTable & " WHERE KAISYA = :KAISYA"
            If mblnInCond1_Flag Then strSQL &= " AND CD BETWEEN :COND1_FROM AND :COND1_TO"
            If mblnInCond2_Flag Then strSQL &= " AND CD BETWEEN :COND2_FROM AND :COND2_TO"
            strSQL &= " ORDER BY CD"
            '条件の立っていない変数は Nothing(渡さない)
            Dim dtbRead As DataTable = mobjCmn.pfcSQL_Read(mcnnMate, "frmMASTER_GET.subList_Get", strSQL,
                New OracleParameter("KAISYA", mintInKaisya),
                If(mblnInCond1_Flag, New OracleParameter("COND1_FROM", FncCond_Value(txtCond1_From, mlngInCond1_From)), Nothing),
                If(mblnInCond1_Flag, New OracleParameter("COND1_TO", FncCond_Value(txtCond1_To, mlngInCond1_To)), Nothing),
                If(mblnInCond2_Flag, New OracleParameter("COND2_FROM", FncCond_Value(txtCond2_From, mlngInCond2_From)), Nothing),
                If(mblnInCond2_Flag, New OracleParameter("COND2_TO", FncCond_Value(txtCond2_To, mlngInCond2_To)), Nothing))
            ' Nothing signals a failed read; the list stays empty.
            If dtbRead Is Nothing Then Return False

            For Each drwRead As DataRow In dtbRead.Rows
                dgvList.Rows.Add(CLng(drwRead("CD")), drwRead("NM").ToString())       'NULL の名称は ""
            Next

            ' Making the first row current lets Enter or OK pick it without a click.
            If dgvList.Rows.Count > 0 Then dgvList.CurrentCell = dgvList.Rows(0).Cells(0)
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 予算(マスター 21)のある店舗と年月度を一行ずつ一覧へ。コードは年月度(yyyyMM)、名称は店舗名
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Private Function FncYOSAN_List() As Boolean
            ' The key packs period and store so the list sorts by period and then by store: period
            ' 202404 with store 12 gives 20240400012, and integer division by 100000 returns
            ' 202404. Store codes must stay below 100000 for keys to stay distinct.
            Dim lst一覧 As New SortedList(Of Long, String)      '年月度 * 100000 + 店舗 → 店舗名

            ' The company's date object converts each budget date to its period; it is fetched
            ' before the query on the same connection.
            Dim obj日付 As cls共通.mCls日付管理 = clsSYSTM.mclsSYSTM.Fnc日付管理_Get(mcnnMate, mobjCmn, mintInKaisya)
            ' LEFT JOIN keeps budgets whose store has no TENPO row; their NULL name becomes an
            ' empty string through ToString.
            Dim dtbRead As DataTable = mobjCmn.pfcSQL_Read(mcnnMate, "frmMASTER_GET.FncYOSAN_List",
                "SELECT DISTINCT Y.TENPO, Y.YMD, T.NM FROM YOSAN Y LEFT JOIN TENPO T ON T.KAISYA = Y.KAISYA AND T.CD = Y.TENPO" &
                " WHERE Y.KAISYA = :KAISYA", New OracleParameter("KAISYA", mintInKaisya))
            If dtbRead Is Nothing Then Return False

            For Each drwRead As DataRow In dtbRead.Rows
                ' Several daily rows of one store and period map to the same key, so assigning by
                ' key leaves one entry, holding the name from the last such row.
                lst一覧(obj日付.Fnc年月度取得(CInt(drwRead("YMD"))) * 100000L + CInt(drwRead("TENPO"))) = drwRead("NM").ToString()
            Next
            For Each kvp As KeyValuePair(Of Long, String) In lst一覧
                ' Only the period goes to the code column, so rows of different stores in one
                ' period share a code and differ only by name.
                dgvList.Rows.Add(kvp.Key \ 100000, kvp.Value)
            Next

            If dgvList.Rows.Count > 0 Then dgvList.CurrentCell = dgvList.Rows(0).Cells(0)
            Return True
        End Function

        '条件欄の値(数字でなければ呼出し側の値)
        Private Shared Function FncCond_Value(ByVal txtBox As TextBox, ByVal lngDefault As Long) As Long
            Dim lngValue As Long
            ' Blank or non-numeric text, or a number beyond Long range, fails TryParse.
            If Long.TryParse(txtBox.Text.Trim(), lngValue) Then Return lngValue
            ' The box is reset to the stored value so the screen shows the range actually queried;
            ' for example, text abc with a stored From of 100 becomes 100.
            txtBox.Text = CStr(lngDefault)
            Return lngDefault
        End Function
#End Region

#Region " 選択・取消し "
        '選択中の行を返して閉じる
        Private Sub sub選択()
            Dim dgrRow As DataGridViewRow = dgvList.CurrentRow

            ' CurrentRow can be Nothing with an empty grid or before any cell is current; the
            ' selected row is tried next.
            If dgrRow Is Nothing AndAlso dgvList.SelectedRows.Count > 0 Then dgrRow = dgvList.SelectedRows(0)
            If dgrRow Is Nothing OrElse dgrRow.Index < 0 Then Exit Sub
            mlngOutCD = CLng(dgrRow.Cells("CD").Value)
            ' For budget rows the name is the store name and the code is the period.
            mstrOutNM = CStr(dgrRow.Cells("NM").Value)
            mblnOutFlag = True
            ' Setting DialogResult ends a modal ShowDialog; a form shown modelessly is hidden
            ' instead, so it is not disposed and can be shown again.
            DialogResult = DialogResult.OK
            If Not Modal Then Hide()
        End Sub

        Private Sub sub取消()
            mblnOutFlag = False
            mlngOutCD = 0
            mstrOutNM = ""
            DialogResult = DialogResult.Cancel
            If Not Modal Then Hide()
        End Sub

        'Enter: 条件欄なら一覧を絞り直し、一覧なら選択 / Esc: 取消し
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Enter
                    ' A condition box re-runs the query with the typed range and returns focus to
                    ' the list; the cancel button cancels, and any other control selects.
                    If TypeOf ActiveControl Is TextBox Then
                        subList_Get()
                        ActiveControl = dgvList
                    ElseIf ActiveControl Is btnCancel Then
                        sub取消()
                    Else
                        sub選択()
                    End If
                    ' Returning True consumes Enter so the grid does not also move to the next
                    ' row.
                    Return True
                Case Keys.Escape
                    sub取消()
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private Sub dgvList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
            If e.RowIndex >= 0 Then
                ' The clicked row is made current first because sub選択 reads CurrentRow; header
                ' clicks have RowIndex -1 and are ignored.
                dgvList.CurrentCell = dgvList.Rows(e.RowIndex).Cells(0)
                sub選択()
            End If
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            sub選択()
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            sub取消()
        End Sub

        '× で閉じた時は取消し扱い
        Private Sub mfrmMASTER_GET_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            ' sub選択 sets OK before the form closes, so its outputs survive; every other close
            ' path, including the × button, clears them.
            If DialogResult <> DialogResult.OK Then
                mblnOutFlag = False
                mlngOutCD = 0
                mstrOutNM = ""
            End If
        End Sub
#End Region

    End Class

End Namespace
