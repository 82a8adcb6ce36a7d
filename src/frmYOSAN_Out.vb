Option Strict On
Option Explicit On

Imports System.IO
Imports Oracle.DataAccess.Client
Imports H8110MT

Namespace Global.frmYOSAN_Out

    '**********************************************************
    '*　予算一覧(検索・出力) 画面
    '*　mintInMode 1:出力(CSV 書出し) / mbln選択 True:検索(行を選択)
    '**********************************************************
    Public Class mFrmYOSAN_OUT
        Inherits Form

#Region " 引数 "
        ''' <summary>
        ''' Mode 1 writes the CSV as soon as the list loads, and it disables selection in sub選択, in
        ''' the Enter key handler and on the OK button.
        ''' </summary>
        Public mintInMode As Integer            '0:検索・照会 1:出力
        Public mintInMaster As Integer          '15:検索 21:出力
        Public mintInKaisya As Integer          '会社
        Public mblnIn有効(50) As Boolean

        Public mblnInCond1_Flag As Boolean      '条件1(店舗)
        Public mstrInCond1_Name As String = ""
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean      '条件2(区分)
        Public mstrInCond2_Name As String = ""
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        ''' <summary>
        ''' Date range as yyyyMMdd numbers; the filter applies when either end is non-zero, and a To
        ''' of 0 then means no upper limit.
        ''' </summary>
        Public mlngInCond3_From As Long         '条件3(日付) 0,0 は指定なし
        Public mlngInCond3_To As Long

        ''' <summary>
        ''' Selection works only when this is True and mintInMode is not 1.
        ''' </summary>
        Public mbln選択 As Boolean              'True:検索(選択)モード
        ''' <summary>
        ''' Only this flag and DialogResult report a choice; the chosen row itself is not copied to
        ''' a field.
        ''' </summary>
        Public mblnOutFlag As Boolean           'True:選択された
#End Region

#Region " 画面項目 "
        Friend lblCond1 As New Label
        Friend lblCond2 As New Label
        Friend lblCond3 As New Label
        Public WithEvents dgvYOSAN As New DataGridView
        Friend lblMSG As New Label
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnCancel As New Button

        ''' <summary>
        ''' Monthly totals keyed by store, class, period and code; the grid and the CSV are both
        ''' filled from its sorted DefaultView.
        ''' </summary>
        Private mdtb一覧 As New DataTable
        ' 列名, 見出し, 金額列
        Private ReadOnly mstr列() As String = {"TENPO", "KUBN", "YYYYMM", "CD", "URIAGE", "SIIRE", "ARARI", "ZAIKO", "BAIHEN"}
        Private ReadOnly mstr見出し() As String = {"店舗", "区分", "年月", "コード", "売上", "仕入", "粗利", "在庫", "売変"}
#End Region

#Region " 画面作成 "
        Public Sub New()
            Dim intY As Integer = 8
            Me.Text = "予算一覧"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ClientSize = New Size(900, 560)
            Me.Font = New Font("MS UI Gothic", 11.0F)

            ' Condition labels stack at y = 8, 32 and 56, above the grid at 84.
            For Each lbl As Label In {lblCond1, lblCond2, lblCond3}
                lbl.SetBounds(12, intY, 600, 22)
                intY += 24
            Next
            lblCond1.Name = "lblCond1" : lblCond2.Name = "lblCond2" : lblCond3.Name = "lblCond3"

            With dgvYOSAN
                .Name = "dgvYOSAN"
                .SetBounds(12, 84, 876, 410)
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersVisible = False
                For i As Integer = 0 To mstr列.Length - 1
                    Dim intCol As Integer = .Columns.Add(mstr列(i), mstr見出し(i))
                    .Columns(intCol).SortMode = DataGridViewColumnSortMode.NotSortable
                    ' Amount columns get thousands separators in the grid only; the CSV writes raw
                    ' values.
                    If i >= 4 Then
                        .Columns(intCol).Width = 110
                        .Columns(intCol).DefaultCellStyle.Format = "#,##0"
                        .Columns(intCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        .Columns(intCol).Width = 80
                    End If
                Next
            End With

            lblMSG.Name = "lblMSG"
            lblMSG.SetBounds(12, 502, 660, 48)
            btnOK.Name = "btnOK"
            btnOK.SetBounds(684, 510, 96, 36)
            btnOK.Text = "選択"
            btnCancel.Name = "btnCancel"
            btnCancel.SetBounds(792, 510, 96, 36)
            btnCancel.Text = "閉じる"
            Me.CancelButton = btnCancel

            Me.Controls.AddRange(New Control() {lblCond1, lblCond2, lblCond3, dgvYOSAN, lblMSG, btnOK, btnCancel})

            For i As Integer = 0 To mstr列.Length - 1
                ' Key columns are Integer and amounts Decimal, matching the types fnc一覧取得 converts
                ' to before Find and before summing.
                mdtb一覧.Columns.Add(mstr列(i), If(i >= 4, GetType(Decimal), GetType(Integer)))
            Next
            ' The four-column key lets Rows.Find locate an existing month row in fnc一覧取得, and
            ' adding a duplicate key raises an error.
            mdtb一覧.PrimaryKey = {mdtb一覧.Columns(0), mdtb一覧.Columns(1), mdtb一覧.Columns(2), mdtb一覧.Columns(3)}
            ' Sorting the view rather than the table gives key order to both the grid fill and the
            ' CSV.
            mdtb一覧.DefaultView.Sort = "TENPO, KUBN, YYYYMM, CD"
        End Sub
#End Region

#Region " フォーム load "
        Private Sub mFrmYOSAN_OUT_Load(sender As Object, e As EventArgs) Handles Me.Load
            mblnOutFlag = False

            ' Output mode takes the title when both output and select mode are set.
            Select Case True
                Case mintInMode = 1 : Me.Text = "予算一覧 出力"
                Case mbln選択 : Me.Text = "予算検索"
            End Select
            btnOK.Visible = mbln選択 And mintInMode <> 1

            lblCond1.Text = If(mblnInCond1_Flag, mstrInCond1_Name & " " & mlngInCond1_From & " ～ " & mlngInCond1_To, "")
            lblCond2.Text = If(mblnInCond2_Flag, mstrInCond2_Name & " " & mlngInCond2_From & " ～ " & mlngInCond2_To, "")
            ' The custom format inserts slashes into the number, so 20240415 shows as 2024/04/15.
            lblCond3.Text = If(fncCond3有(), "日付: " & Format(mlngInCond3_From, "0000/00/00") & " ～ " & Format(mlngInCond3_To, "0000/00/00"), "")

            ' On failure lblMSG already holds the reason, so no CSV is written and the empty-list
            ' message does not replace it.
            If fnc一覧取得() = False Then Exit Sub

            If mintInMode = 1 Then
                fncCSV出力()
            ElseIf mdtb一覧.Rows.Count = 0 Then
                lblMSG.Text = "該当する予算はありません。"
            End If
        End Sub
#End Region

#Region " 一覧取得 "
        Private Function fncCond3有() As Boolean
            Return mlngInCond3_From <> 0 Or mlngInCond3_To <> 0
        End Function

        '**********************************************************
        '*　処理概要： 条件内の予算を 店舗, 区分, 年月(会社の締日で区切った年月度), コード で月集計して一覧へ
        '*　　　　　　 在庫は月末日にだけ保存されるので、月の合計がそのまま月末在庫
        '**********************************************************
        Private Function fnc一覧取得() As Boolean
            Dim strSQL As String = "SELECT TENPO, KUBN, YMD, CD, URIAGE, SIIRE, ARARI, ZAIKO, URIAGE1 AS BAIHEN" &
                " FROM YOSAN WHERE KAISYA = :KAISYA"
            If mblnInCond1_Flag Then strSQL &= " AND TENPO BETWEEN :TENPO_F AND :TENPO_T"
            If mblnInCond2_Flag Then strSQL &= " AND KUBN BETWEEN :KUBN_F AND :KUBN_T"
            ' With only a From date, the upper bound becomes 99999999 in the parameters, so every
            ' later date matches; the Long ranges pass through CInt, which raises an overflow
            ' error outside Integer range.
            If fncCond3有() Then strSQL &= " AND YMD BETWEEN :YMD_F AND :YMD_T"

            Dim objCommDB As New clsCommDB.mclsCommDB
            ' A new helper is made on each load with the application path, falling back to the
            ' startup folder when gstrAPL_PATH is empty.
            objCommDB.mstrPATH = If(String.IsNullOrEmpty(gstrAPL_PATH), Application.StartupPath, gstrAPL_PATH)
            mdtb一覧.Rows.Clear()
            dgvYOSAN.Rows.Clear()
            ' OrElse skips the open when the common start fails; either failure leaves both lists
            ' empty.
            If objCommDB.pfc共通開始() = False OrElse objCommDB.pfcDBOpen() = False Then
                lblMSG.Text = "データベースに接続できませんでした。"
                Return False
            End If
            ' The date object is fetched before the connection closes; the period conversion in
            ' the loop below runs after the close.
            Dim obj日付 As cls共通.mCls日付管理 = clsSYSTM.mclsSYSTM.Fnc日付管理_Get(objCommDB.mcnnMate, objCommDB, mintInKaisya)
            '条件の無い変数は Nothing(渡さない)
            Dim dtbRead As DataTable = objCommDB.pfcSQL_Read(objCommDB.mcnnMate, "frmYOSAN_Out.fnc一覧取得", strSQL,
                New OracleParameter("KAISYA", mintInKaisya),
                If(mblnInCond1_Flag, New OracleParameter("TENPO_F", CInt(mlngInCond1_From)), Nothing),
                If(mblnInCond1_Flag, New OracleParameter("TENPO_T", CInt(mlngInCond1_To)), Nothing),
                If(mblnInCond2_Flag, New OracleParameter("KUBN_F", CInt(mlngInCond2_From)), Nothing),
                If(mblnInCond2_Flag, New OracleParameter("KUBN_T", CInt(mlngInCond2_To)), Nothing),
                If(fncCond3有(), New OracleParameter("YMD_F", CInt(mlngInCond3_From)), Nothing),
                If(fncCond3有(), New OracleParameter("YMD_T", CInt(If(mlngInCond3_To = 0, 99999999, mlngInCond3_To))), Nothing))
            ' The connection is closed before the result is checked so it is released on both the
            ' success and the failure path.
            objCommDB.mcnnMate.Close()
            If dtbRead Is Nothing Then
                lblMSG.Text = "予算を読み込めませんでした。" & objCommDB.mstrSQL_ERR
                Return False
            End If

            '日別の行を 店舗, 区分, 年月度, コード の行へ足し込む
            For Each drwRead As DataRow In dtbRead.Rows
                ' A new row starts with zero amounts so the loop below can add into it whether it
                ' was just created or found.
                Dim objRow() As Object = {Convert.ToInt32(drwRead("TENPO")), Convert.ToInt32(drwRead("KUBN")),
                    obj日付.Fnc年月度取得(Convert.ToInt32(drwRead("YMD"))), Convert.ToInt32(drwRead("CD")), 0D, 0D, 0D, 0D, 0D}
                Dim drwSum As DataRow = mdtb一覧.Rows.Find(New Object() {objRow(0), objRow(1), objRow(2), objRow(3)})
                If drwSum Is Nothing Then drwSum = mdtb一覧.Rows.Add(objRow)
                For i As Integer = 4 To mstr列.Length - 1
                    ' Daily amounts accumulate per key: URIAGE 1000 and 2500 for the same store,
                    ' class, period and code give one row with 3500.
                    drwSum(i) = CDec(drwSum(i)) + Convert.ToDecimal(drwRead(mstr列(i)))
                Next
            Next
            For Each drv As DataRowView In mdtb一覧.DefaultView
                ' ItemArray follows mstr列 order, which is also the grid's column order.
                dgvYOSAN.Rows.Add(drv.Row.ItemArray)
            Next
            Return True
        End Function
#End Region

#Region " CSV 出力 "
        '**********************************************************
        '*　処理概要： 一覧を CSV(Shift_JIS) でプロファイルの CSV 書出しフォルダーへ
        '**********************************************************
        Private Function fncCSV出力() As Boolean
            Dim strFile As String = ""
            Try
                '書出しフォルダーは起動時にプロファイルからフルパスにしたもの
                Directory.CreateDirectory(gstrIniCSV_WRITE_PATH)
                ' The name has second precision, so two exports in the same second write the same
                ' file and the later one replaces the earlier.
                strFile = Path.Combine(gstrIniCSV_WRITE_PATH, "YOSAN_" & Format(Now, "yyyyMMddHHmmss") & ".csv")

                Dim sb As New System.Text.StringBuilder
                sb.Append(String.Join(",", mstr見出し)).Append(vbCrLf)
                For Each drv As DataRowView In mdtb一覧.DefaultView
                    ' Invariant culture gives a dot as the decimal point and no thousands
                    ' separators, so no field contains a comma.
                    sb.Append(String.Join(",", Array.ConvertAll(drv.Row.ItemArray, Function(o) Convert.ToString(o, Globalization.CultureInfo.InvariantCulture)))).Append(vbCrLf)
                Next
                File.WriteAllText(strFile, sb.ToString(), System.Text.Encoding.GetEncoding("Shift_JIS"))
                lblMSG.Text = "CSV 出力しました(" & mdtb一覧.Rows.Count & " 件): " & strFile
                Return True
            Catch ex As Exception
                ' strFile is still empty if the failure happened before the path was built.
                lblMSG.Text = "CSV 出力できませんでした: " & strFile & " " & ex.Message
                Return False
            End Try
        End Function
#End Region

#Region " 選択・キー "
        Private Sub sub選択()
            ' Rejected in search-only or output mode and when the grid has no current row.
            If Not mbln選択 OrElse mintInMode = 1 OrElse dgvYOSAN.CurrentRow Is Nothing Then Exit Sub
            mblnOutFlag = True
            Me.DialogResult = DialogResult.OK
            ' Close after setting DialogResult ends ShowDialog with OK.
            Me.Close()
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            sub選択()
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            mblnOutFlag = False
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Sub

        Private Sub dgvYOSAN_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvYOSAN.CellDoubleClick
            If e.RowIndex >= 0 Then sub選択()
        End Sub

        ' Enter は一覧の行移動より先に選択、Esc は閉じる
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = Keys.Escape Then
                ' PerformClick routes Esc through the same handler as the close button, clearing
                ' mblnOutFlag.
                btnCancel.PerformClick()
                Return True
            End If
            ' On a focused button Enter goes to the base handling so the button itself acts;
            ' outside selection mode Enter also falls through.
            If keyData = Keys.Enter AndAlso Not TypeOf ActiveControl Is Button AndAlso mbln選択 AndAlso mintInMode <> 1 Then
                sub選択()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
#End Region

    End Class

End Namespace
