''' <summary>予算一覧(frmYOSAN_Out): 呼出側の範囲内の予算を一覧し、出力モードでは CSV(Shift_JIS) に書く</summary>
Public Class SearchOutputTests

    ''' <summary>会社 960 の予算(範囲の内と外)と、別会社 961 の予算</summary>
    Private Shared Sub SeedBudgets()
        ' Seed clears and rebuilds only company 960, so budgets left under company 961 by an
        ' earlier run are deleted separately before that row is inserted again.
        Seed(960)
        Exec("DELETE FROM YOSAN WHERE KAISYA = 961")
        ' For store 1, division 1, code 10, the May days 1000 + 500 and the 31st's stock 700
        ' should collapse into one May row; the June day, store 2, division 2 and company 961 land
        ' elsewhere or nowhere.
        Exec("INSERT INTO YOSAN (KAISYA, TENPO, KUBN, CD, YMD, URIAGE, ZAIKO) VALUES" &
             " (960, 1, 1, 10, 20240501, 1000, 0), (960, 1, 1, 10, 20240502, 500, 0), (960, 1, 1, 10, 20240531, 0, 700)," &
             " (960, 1, 1, 10, 20240601, 800, 0), (960, 2, 1, 10, 20240501, 300, 0), (960, 1, 2, 100, 20240501, 200, 0)," &
             " (961, 1, 1, 10, 20240501, 999, 0)")
    End Sub

    ''' <summary>
    ''' Each grid row becomes its cell values joined by commas, so whole rows compare as strings
    ''' such as 1,1,202405,10,1500,0,0,700,0; a null cell becomes an empty field.
    ''' </summary>
    Private Shared Function Rows(f As Form) As String()
        Return Ctl(Of DataGridView)(f, "dgvYOSAN").Rows.Cast(Of DataGridViewRow)().
            Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    ''' <summary>一覧の行と知らせを読んで閉じる</summary>
    Private Shared Sub ReadAndClose(f As Form, ByRef strRows() As String, ByRef strMsg As String)
        ' Rows and the message are read before Cancel, while the dialog is still open; ByRef hands
        ' them out of the handler lambda to the test.
        strRows = Rows(f)
        strMsg = Ctl(Of Label)(f, "lblMSG").Text
        Ctl(Of Button)(f, "btnCancel").PerformClick()
    End Sub

    ''' <summary>知らせにある CSV 書出しフォルダーのファイルが、見出しと strAll の行だけを持つ(読んだら消す)</summary>
    Private Shared Sub AssertCsv(strMsg As String, strAll() As String)
        Assert.StartsWith("CSV 出力しました(" & strAll.Length & " 件): ", strMsg)
        ' The path is everything after the first colon-space, which follows the count; for
        ' example, 4 rows give CSV 出力しました(4 件): and then the full file path.
        Dim strFile = strMsg.Substring(strMsg.IndexOf(": ") + 2)
        Assert.Equal(IO.Path.GetFullPath(IO.Path.Combine(Dir, "CSV")), IO.Path.GetDirectoryName(strFile))
        Dim strCsv = IO.File.ReadAllText(strFile, Text.Encoding.GetEncoding("Shift_JIS"))
        ' The file is deleted before the content check, so a failing comparison leaves no CSV
        ' behind.
        IO.File.Delete(strFile)
        ' Every line, the last included, must end in CRLF, with the header first and the rows in
        ' grid order.
        Assert.Equal("店舗,区分,年月,コード,売上,仕入,粗利,在庫,売変" & vbCrLf & String.Join(vbCrLf, strAll) & vbCrLf, strCsv)
    End Sub

    <Fact>
    Public Sub Output_F9_WritesCompanyBudgetsToShiftJisCsv()
        SeedBudgets()
        Dim strRows() As String = Nothing, strMsg As String = ""
        Run(Sub()
                Dim frm = StartMain()
                Dim frmOUT As Form = Nothing
                ' The dialog opens modally inside FKey, and the UI timer runs this handler from
                ' within that modal loop, so frmOUT is set before FKey returns.
                OnDialog("mFrmYOSAN_OUT", Sub(f)
                                              frmOUT = f
                                              ReadAndClose(f, strRows, strMsg)
                                          End Sub)
                ' 出荷の画面定義では F9 は無効: キーを有効にして押す
                Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPintF_FUNC(9) = True
                FKey(frm, 9)
                ' 閉じたダイアログは呼出側が破棄しない(Mono ではファイナライザーでの破棄が落ちる)
                frmOUT.Dispose()
                Assert.Empty(Messages)
            End Sub)
        ' Rows are ordered by store, division, month and code; company 961's 999 is absent, and
        ' May's two days add up to 1500.
        Dim strAll = {"1,1,202405,10,1500,0,0,700,0", "1,1,202406,10,800,0,0,0,0", "1,2,202405,100,200,0,0,0,0", "2,1,202405,10,300,0,0,0,0"}
        Assert.Equal(strAll, strRows)
        AssertCsv(strMsg, strAll)
    End Sub

    ''' <summary>呼出側が店舗・区分・日付の範囲を決めて検索: 範囲外(別店舗・別区分・別月・別会社)は出ず、行を選べる。該当なしは知らせる</summary>
    <Fact>
    Public Sub Search_CallerRanges_ListOnlyInside_SelectOrNone()
        SeedBudgets()
        Run(Sub()
                ' Each range ends at intYMD + 30, that is 20240531 or 20230531; the 2023 range has
                ' no seeded budgets and takes the not-found branch.
                For Each intYMD In {20240501, 20230501}
                    Dim frmOUT As New frmYOSAN_Out.mFrmYOSAN_OUT With {
                        .mintInMaster = 15, .mintInKaisya = 960, .mbln選択 = True,
                        .mblnInCond1_Flag = True, .mstrInCond1_Name = "店舗:", .mlngInCond1_From = 1, .mlngInCond1_To = 1,
                        .mblnInCond2_Flag = True, .mstrInCond2_Name = "区分:", .mlngInCond2_From = 1, .mlngInCond2_To = 1,
                        .mlngInCond3_From = intYMD, .mlngInCond3_To = intYMD + 30}
                    Dim strRows() As String = Nothing, strMsg As String = ""
                    OnDialog("mFrmYOSAN_OUT", Sub(f)
                                                  strRows = Rows(f)
                                                  strMsg = Ctl(Of Label)(f, "lblMSG").Text
                                                  ' OK is pressed only when something is listed; an
                                                  ' empty list is closed with Cancel.
                                                  Ctl(Of Button)(f, If(strRows.Length > 0, "btnOK", "btnCancel")).PerformClick()
                                              End Sub)
                    Dim res = frmOUT.ShowDialog()
                    frmOUT.Dispose()
                    If intYMD = 20240501 Then
                        ' Only store 1, division 1 inside May remains, because the June day, store
                        ' 2, division 2 and company 961 are all outside the caller's ranges.
                        Assert.Equal({"1,1,202405,10,1500,0,0,700,0"}, strRows)
                        Assert.Equal(DialogResult.OK, res)
                        Assert.True(frmOUT.mblnOutFlag)
                    Else
                        Assert.Empty(strRows)
                        Assert.Equal("該当する予算はありません。", strMsg)
                        Assert.False(frmOUT.mblnOutFlag)
                    End If
                Next
            End Sub)
    End Sub

    ''' <summary>締日 20 の会社 962: 21 日からは翌月度。店舗 2 の 4/15 は 2024/04 度</summary>
    Private Shared Sub SeedSime20()
        Seed(962, 20)
        ' With closing day 20, 04-21 and 05-20 fall in the 2024/05 period and 05-21 falls in
        ' 2024/06; code 20 keeps a row of its own.
        Exec("INSERT INTO YOSAN (KAISYA, TENPO, KUBN, CD, YMD, URIAGE, ZAIKO) VALUES" &
             " (962, 1, 1, 10, 20240421, 100, 0), (962, 1, 1, 10, 20240520, 200, 0), (962, 1, 1, 10, 20240521, 50, 0)," &
             " (962, 1, 1, 20, 20240520, 0, 700), (962, 2, 1, 10, 20240415, 30, 0)")
    End Sub

    ''' <summary>締日 20: 一覧と CSV の年月は年月度(締日の前後の日が同じ月の一行に足される)</summary>
    <Fact>
    Public Sub Output_Sime20_GroupsDaysByBudgetMonth()
        SeedSime20()
        Dim strRows() As String = Nothing, strMsg As String = ""
        Run(Sub()
                ' No range conditions are set, so the whole company is listed.
                Dim frmOUT As New frmYOSAN_Out.mFrmYOSAN_OUT With {.mintInMode = 1, .mintInMaster = 21, .mintInKaisya = 962}
                OnDialog("mFrmYOSAN_OUT", Sub(f) ReadAndClose(f, strRows, strMsg))
                frmOUT.ShowDialog()
                frmOUT.Dispose()
            End Sub)
        ' 100 + 200 = 300 for 2024/05 and 50 for 2024/06, while store 2's 04-15 stays in 2024/04;
        ' month sorts before code, so code 20's May row comes before June.
        Dim strAll = {"1,1,202405,10,300,0,0,0,0", "1,1,202405,20,0,0,0,700,0", "1,1,202406,10,50,0,0,0,0", "2,1,202404,10,30,0,0,0,0"}
        Assert.Equal(strAll, strRows)
        AssertCsv(strMsg, strAll)
    End Sub

    ''' <summary>空の年月ボックスで Home: 予算マスター検索(21)に予算のある年月度と店舗名が一行ずつ出る</summary>
    <Fact>
    Public Sub MonthBoxHome_ListsBudgetMonthsWithStoreNames()
        SeedSime20()
        Dim strRows() As String = Nothing, strTitle As String = ""
        Run(Sub()
                Dim frm = StartMain()
                OnDialog("mfrmMASTER_GET", Sub(f)
                                               strTitle = f.Text
                                               ' Cell 0 is read with ToString and must hold a
                                               ' value, while cell 1 goes through CStr and may be
                                               ' empty.
                                               strRows = Ctl(Of DataGridView)(f, "dgvList").Rows.Cast(Of DataGridViewRow)().
                                                   Select(Function(r) r.Cells(0).Value.ToString() & "," & CStr(r.Cells(1).Value)).ToArray()
                                               StaffTests.Pick(-1)(f)
                                           End Sub)
                Ctl(Of TextBox)(frm, "txtYYYYMM").Focus() : Pump()
                StoreTests.Key(frm, Keys.Home)
                Assert.Empty(Messages)
            End Sub)
        Assert.Equal("予算マスター検索", strTitle)
        ' Store 1's two May-period days give one 202405 row, and store 2's April day carries its
        ' own store name.
        Assert.Equal({"202404,駅前店", "202405,本店", "202406,本店"}, strRows)
    End Sub

End Class
