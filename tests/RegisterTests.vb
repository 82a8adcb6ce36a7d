Imports GrapeCity.Win.MultiRow

''' <summary>F12 登録(新規・変更・削除、実行チェック、月と日別の照合、1 トランザクション、結果表示とログ、画面リセット)</summary>
Public Class RegisterTests

    ''' <summary>会社の予算 1 日分(無ければ Nothing): URIAGE, SIIRE, ARARI, ZAIKO, URIAGE1, ARITU</summary>
    Private Shared Function Row(intKAISYA As Integer, lngCD As Long, intYMD As Integer) As String
        ' The query is fixed to store 1 and type 1. The six values are joined with commas, so a
        ' test can compare a whole day in one string.
        Return CStr(Exec("SELECT URIAGE || ',' || SIIRE || ',' || ARARI || ',' || ZAIKO || ',' || URIAGE1 || ',' || ARITU FROM YOSAN" &
                         " WHERE KAISYA = :p0 AND TENPO = 1 AND KUBN = 1 AND CD = :p1 AND YMD = :p2", intKAISYA, lngCD, intYMD))
    End Function

    Private Shared Function Scalar(strSQL As String, intKAISYA As Integer) As Decimal
        ' strSQL is only the select list, such as "SELECT COUNT(*)"; the table and company filter
        ' are added here.
        Return CDec(Exec(strSQL & " FROM YOSAN WHERE KAISYA = :p0", intKAISYA))
    End Function

    ''' <summary>今日のログの lngFrom バイト目から後</summary>
    Private Shared Function LogFrom(lngFrom As Long) As String
        ' Reading from a byte offset taken before Run means only lines written by this test are
        ' searched. The offset is in bytes because Shift_JIS characters can take two bytes.
        Dim strLog = IO.Path.Combine(Dir, "LOG", "H8110MT_" & Format(Now, "yyyyMMdd") & ".log")
        If Not IO.File.Exists(strLog) Then Return ""
        Dim bytAll = IO.File.ReadAllBytes(strLog)
        Return Text.Encoding.GetEncoding("Shift_JIS").GetString(bytAll, CInt(lngFrom), bytAll.Length - CInt(lngFrom))
    End Function

    Private Shared Function LogLen() As Long
        Dim fi As New IO.FileInfo(IO.Path.Combine(Dir, "LOG", "H8110MT_" & Format(Now, "yyyyMMdd") & ".log"))
        ' A missing log counts as length 0, so the whole file is read later.
        Return If(fi.Exists, fi.Length, 0)
    End Function

    <Fact>
    Public Sub Register_New_AsksFirst_WritesShowsLogsAndResets()
        Seed(955)
        ' With this set, F12 asks for confirmation first.
        SetProfile("Xml実行チェック", "1")
        Dim lngLog = LogLen()
        Run(Sub()
                Dim frm = StartMain()
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                Dim grid = DailyTests.Grid(frm)
                DailyTests.SetLine(grid, 0, 31000, 20000, 11000, 5000, 300)
                ' "No" answers the confirmation, and the count check below shows nothing was
                ' written.
                Answers.Enqueue("No")
                FKey(frm, 12)
                Assert.Equal({"　新規登録処理　を実行してもいいですか？　"}, Messages)
                Assert.Equal(0D, Scalar("SELECT COUNT(*)", 955))
                Answers.Enqueue("Yes")
                FKey(frm, 12)
                Assert.Equal(2, Messages.Count)
                ' 日別なし: 月は 1 日、在庫は月末日。ゼロの行(衣料、他の日)は入れない
                Assert.Equal(2D, Scalar("SELECT COUNT(*)", 955))
                ' ARITU = 11,000 / 31,000 = 35.48 %.
                Assert.Equal("31000,20000,11000,0,300,35.48", Row(955, 10, 20240501))
                Assert.Equal("0,0,0,5000,0,0.00", Row(955, 10, 20240531))
                Dim strMsg = "店舗 : 1,区分 :  1:部門,予算年月 : 2024/05 を,新規登録しました。"
                Assert.Equal(strMsg, Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPstrMsg)
                ' The log line is "H8110MT," + the result text + ", 担当者:" + person.
                Assert.Contains("H8110MT," & strMsg & ", 担当者:1", LogFrom(lngLog))
                Assert.Equal(0, grid.RowCount)
                Assert.Equal("", Ctl(Of TextBox)(frm, "txtYYYYMM").Text)
                ' After the run, the screen is back to empty input, with no type selected.
                Assert.Equal(-1, Ctl(Of ComboBox)(frm, "cmbKUBN").SelectedIndex)
            End Sub)
    End Sub

    ''' <summary>変更: 日別と違う月は断る、日分割後は既存日を更新し新しい日を入れる。削除: 行は残り全てゼロ</summary>
    <Fact>
    Public Sub Register_ChangeChecksSplit_DeleteLeavesZeroRows()
        Seed(956)
        Exec("INSERT INTO YOSAN (KAISYA, TENPO, KUBN, CD, YMD, URIAGE, SIIRE, ARARI, URIAGE1, ARITU) VALUES (956, 1, 1, 10, 20240501, 31000, 20000, 11000, 300, 35.48)")
        Exec("INSERT INTO YOSAN (KAISYA, TENPO, KUBN, CD, YMD, ZAIKO) VALUES (956, 1, 1, 10, 20240531, 5000)")
        Run(Sub()
                Dim frm = StartMain()
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                Dim grid = DailyTests.Grid(frm)
                Assert.Equal("[ 変更処理 ]", Ctl(Of Label)(frm, "lbl処理区分").Text)
                Assert.Equal(31000D, CDec(grid(0, "URIAGE").Value))
                ' Only the month changes to 62,000, so the saved days (31,000) no longer match.
                ' The refusal names the code and line, and the table is left as it was.
                DailyTests.SetLine(grid, 0, 62000)
                FKey(frm, 12)
                Assert.Equal({"コード : 10　名称 : 食品" & vbCrLf & vbCrLf & "売上の月と日別合計が違います。"}, Messages)
                Assert.Equal("31000,20000,11000,0,300,35.48", Row(956, 10, 20240501))
                Assert.Equal(2, grid.RowCount)

                ' 62,000 / 31 = 2,000 exactly, so every day is 2,000.
                DailyTests.OpenDay(grid, 0, Sub(f)
                                                      FKey(f, 6)
                                                      FKey(f, 12)
                                                  End Sub)
                FKey(frm, 12)
                Assert.EndsWith("を,変更登録しました。", Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPstrMsg)
                ' 31 rows remain: days 1 and 31 are updated, and 29 new days are inserted.
                Assert.Equal(31D, Scalar("SELECT COUNT(*)", 956))
                Assert.Equal(62000D, Scalar("SELECT SUM(URIAGE)", 956))
                Assert.Equal(20000D, Scalar("SELECT SUM(SIIRE)", 956))
                ' On day 1, purchases are 20,000 / 31 = 645 remainder 5 → 650 and margin is 11,000
                ' / 31 = 354 remainder 26 → 380. URIAGE1 is 300 / 31 = 9 remainder 21 → 30, and
                ' ARITU is 380 / 2,000 = 19.00 %.
                Assert.Equal("2000,650,380,0,30,19.00", Row(956, 10, 20240501))
                ' Day 31 gets the plain shares plus the stock, with ARITU 354 / 2,000 = 17.70 %.
                Assert.Equal("2000,645,354,5000,9,17.70", Row(956, 10, 20240531))

                FKey(frm, 8)
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                Assert.Equal("[ 削除処理 ]", Ctl(Of Label)(frm, "lbl処理区分").Text)
                FKey(frm, 12)
                Assert.EndsWith("を,削除しました。", Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPstrMsg)
                ' Deleting keeps all 31 rows but zeroes every value in them.
                Assert.Equal(31D, Scalar("SELECT COUNT(*)", 956))
                Assert.Equal(0D, Scalar("SELECT SUM(ABS(URIAGE) + ABS(SIIRE) + ABS(ARARI) + ABS(ZAIKO) + ABS(URIAGE1) + ABS(ARITU))", 956))
                Assert.Equal(2, Messages.Count)
            End Sub)
    End Sub

    ''' <summary>書込みが 1 件失敗すると、その回の前の行も残らない(ロールバック)。次の F12 は書ける</summary>
    <Fact>
    Public Sub Register_FailedWrite_CommitsNothing_NextRunWorks()
        Seed(957)
        Dim lngLog = LogLen()
        Run(Sub()
                Dim frm = StartMain()
                Dim grid = DailyTests.Grid(frm)
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                DailyTests.SetLine(grid, 0, 31000)
                DailyTests.SetLine(grid, 1, 15000)
                ' 読込みの後に別の端末が衣料の 1 日を登録した: 食品の行の後の INSERT が主キー違反になる
                Exec("INSERT INTO YOSAN (KAISYA, TENPO, KUBN, CD, YMD, URIAGE) VALUES (957, 1, 1, 20, 20240501, 1)")
                FKey(frm, 12)
                Assert.Equal({"予算年月 : 2024/05 の登録(削除)に失敗しました。"}, Messages)
                ' Only the conflicting row is left; food's day 1 was written earlier in the same
                ' run and is gone too.
                Assert.Equal(1D, Scalar("SELECT COUNT(*)", 957))
                Assert.Null(Row(957, 10, 20240501))
                Assert.Contains("clsYOSAN.FncSQL_write_Exec_No,ERR,", LogFrom(lngLog))
                Assert.DoesNotContain("新規登録しました", LogFrom(lngLog))
                ' Even after the failure, the screen is reset.
                Assert.Equal(0, grid.RowCount)

                ' The conflict is removed, then the same input is reloaded and registered again.
                Exec("DELETE FROM YOSAN WHERE KAISYA = 957")
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                DailyTests.SetLine(grid, 0, 31000)
                DailyTests.SetLine(grid, 1, 15000)
                FKey(frm, 12)
                Assert.Single(Messages)
                Assert.Equal(2D, Scalar("SELECT COUNT(*)", 957))
                ' The total is 31,000 + 15,000 = 46,000, with each line on its own day 1.
                Assert.Equal(46000D, Scalar("SELECT SUM(URIAGE)", 957))
            End Sub)
    End Sub

End Class
