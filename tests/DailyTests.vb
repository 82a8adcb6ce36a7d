Imports System.Reflection
Imports GrapeCity.Win.MultiRow

''' <summary>日別(日付と曜日、月合計、F6 日分割、日の修正で月を再集計、F12 確定で行へ返す、F8/F3/F1)</summary>
Public Class DailyTests

    ''' <summary>
    ''' The name defaults to the main screen's grid; the daily screen's grid is fetched by passing
    ''' "MrsYosan_Day".
    ''' </summary>
    Friend Shared Function Grid(frm As Form, Optional strName As String = "MrsYosan") As GcMultiRow
        Return Ctl(Of GcMultiRow)(frm, strName)
    End Function

    ''' <summary>明細行の月の 売上・仕入・粗利・在庫・売変 を入れる</summary>
    Friend Shared Sub SetLine(grid As GcMultiRow, intRow As Integer, ParamArray decVal() As Decimal)
        ' Values map to cells by position, so SetLine(grid, 0, 31000) sets only URIAGE and leaves
        ' the other four cells as they were. This order differs from the prior-year order used
        ' elsewhere (sales, margin, purchase). More than five values would index past strCell and
        ' throw.
        Dim strCell() = {"URIAGE", "SIIRE", "ARARI", "ZAIKO", "BAIHEN"}
        For i = 0 To decVal.Length - 1
            grid(intRow, strCell(i)).Value = decVal(i)
        Next
    End Sub

    ''' <summary>行 intRow の 日別 を押し、開いた日別画面で act を実行する(act の中の失敗は画面を閉じてから報告)</summary>
    Friend Shared Sub OpenDay(grid As GcMultiRow, intRow As Integer, act As Action(Of Form))
        ' Both are captured by the dialog callback so that the error and the form can be handled
        ' after the click has returned.
        Dim exErr As Exception = Nothing
        Dim frmDay As Form = Nothing
        ' act runs inside Try so a failed assertion still reaches the Close below. The form is
        ' closed only if it is still visible, because F12 and F1 in the tests hide it themselves.
        OnDialog("FrmH8110MT_Day", Sub(f)
                                       frmDay = f
                                       Try
                                           Pump()
                                           act(f)
                                       Catch ex As Exception
                                           exErr = ex
                                       End Try
                                       If f.Visible Then f.Close()
                                   End Sub)
        ' Mono のタイマーは自分の Tick の中では鳴らないので、act の中のメッセージには 2 つ目のタイマーで答える
        Dim miTick = GetType(UI).GetMethod("subTick", BindingFlags.NonPublic Or BindingFlags.Static)
        ' Using stops and disposes this second timer once the click and the final Pump return, so
        ' it cannot fire into later code.
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub(s, ev) miTick.Invoke(Nothing, {s, ev})
            tmr.Start()
            ' 実際のクリックと同じく現在セルを移してから CellMouseClick
            grid.CurrentCell = grid(intRow, "HIWARI")
            ' The arguments are the HIWARI column index, row intRow, point (1,1) and a single
            ' left-button click, built by hand because no real mouse input is involved.
            Dim e As New DataGridViewCellMouseEventArgs(grid.Columns("HIWARI").Index, intRow, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            ' OnCellMouseClick is protected, so it can only be reached by reflection. Invoking the
            ' DataGridView method on grid works only because the GcMultiRow here is a
            ' DataGridView.
            GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {e})
            Pump()
        End Using
        ' 閉じた日別画面は呼出側が破棄しない: Mono ではファイナライザーでの破棄が落ちるのでここで破棄する
        If frmDay IsNot Nothing Then frmDay.Dispose()
        ' Wrapping keeps the original as InnerException. The throw comes after the form is
        ' disposed, so a failing act leaves no open screen behind.
        If exErr IsNot Nothing Then Throw New Exception(exErr.Message, exErr)
        ' This is checked last, so an error from act is reported ahead of it. With no error and no
        ' form, the dialog never opened.
        Assert.True(frmDay IsNot Nothing, "日別画面が開かない")
    End Sub

    ''' <summary>日別の日を修正してセルを離れる(CellValidated が走る)</summary>
    Friend Shared Sub EditDay(day As GcMultiRow, intRow As Integer, strCell As String, decVal As Decimal)
        ' Setting the value and then moving the current cell to YMD, which every row has, makes
        ' the grid leave the edited cell. Pump then lets the handlers that re-total the month run.
        day.CurrentCell = day(intRow, strCell)
        day(intRow, strCell).Value = decVal
        day.CurrentCell = day(intRow, "YMD")
        Pump()
    End Sub

    ''' <summary>
    ''' CDec turns Nothing into 0, so an empty cell reads as 0.
    ''' </summary>
    Private Shared Function DayVal(day As GcMultiRow, intRow As Integer, strCell As String) As Decimal
        Return CDec(day(intRow, strCell).Value)
    End Function

    <Fact>
    Public Sub Daily_SplitEditConfirm_HandsDaysBackToLine()
        Seed(950)
        Run(Sub()
                Dim frm = StartMain()
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                Dim grid = DailyTests.Grid(frm)
                SetLine(grid, 0, 100000, 60000, 40000, 5000, 1000)
                OpenDay(grid, 0, Sub(f)
                                     Dim day = DailyTests.Grid(f, "MrsYosan_Day")
                                     ' May has 31 days, so there is one day row for each day.
                                     Assert.Equal(31, day.RowCount)
                                     Assert.Equal("2024/05/01", CStr(day(0, "YMD").Value))
                                     ' 2024/05/01 is a Wednesday, so row 3 (the 4th) is Saturday
                                     ' and row 4 (the 5th) is Sunday, each with its own back
                                     ' color.
                                     Assert.Equal("水", CStr(day(0, "YOUBI").Value))
                                     Assert.Equal("土", CStr(day(3, "YOUBI").Value))
                                     Assert.Equal(Color.PeachPuff, day(3, "YOUBI").Style.BackColor)
                                     Assert.Equal("日", CStr(day(4, "YOUBI").Value))
                                     Assert.Equal(Color.Red, day(4, "YOUBI").Style.BackColor)
                                     ' The month boxes show the line's figures with thousands
                                     ' separators.
                                     Assert.Equal("100,000", Ctl(Of TextBox)(f, "txtURIAGE_Month").Text)
                                     Assert.Equal("5,000", Ctl(Of TextBox)(f, "txtZAIKO_Month").Text)
                                     ' 初期表示: 月は 1 日、在庫は月末日
                                     Assert.Equal(100000D, DayVal(day, 0, "URIAGE"))
                                     ' Before any split, the whole month sits on row 0, while
                                     ' stock is a balance and sits on row 30, the last day.
                                     Assert.Equal(5000D, DayVal(day, 30, "ZAIKO"))

                                     ' F6 splits the month.
                                     FKey(f, 6)
                                     ' 100,000 / 31 = 3,225 余り 25 は 1 日に
                                     Assert.Equal(3250D, DayVal(day, 0, "URIAGE"))
                                     ' 31 × 3,225 = 99,975, and adding the 25 to day 1 makes the
                                     ' days sum to exactly 100,000.
                                     Assert.Equal(3225D, DayVal(day, 1, "URIAGE"))
                                     Assert.Equal(3225D, DayVal(day, 30, "URIAGE"))
                                     ' Markdown follows the same rule: 1,000 / 31 = 32 remainder
                                     ' 8, so day 1 gets 32 + 8 = 40.
                                     Assert.Equal(40D, DayVal(day, 0, "BAIHEN"))
                                     ' Stock is not divided; it stays whole on the last day.
                                     Assert.Equal(0D, DayVal(day, 0, "ZAIKO"))
                                     Assert.Equal(5000D, DayVal(day, 30, "ZAIKO"))

                                     ' Day 2 goes from 3,225 to 4,225 (+1,000), so the month total
                                     ' becomes 101,000, while purchases stay at 60,000.
                                     EditDay(day, 1, "URIAGE", 4225)
                                     Assert.Equal("101,000", Ctl(Of TextBox)(f, "txtURIAGE_Month").Text)
                                     Assert.Equal("60,000", Ctl(Of TextBox)(f, "txtSIIRE_Month").Text)
                                     FKey(f, 12)
                                     Assert.False(f.Visible)
                                 End Sub)
                ' After F12 the line takes the recomputed month total, and stock keeps its
                ' month-end value.
                Assert.Equal(101000D, CDec(grid(0, "URIAGE").Value))
                Assert.Equal(5000D, CDec(grid(0, "ZAIKO").Value))
                Assert.Equal(4225D, CDec(gdtbYosan.Rows.Find(New Object() {10L, 20240502})("URIAGE")))
                Assert.Equal(5000D, CDec(gdtbYosan.Rows.Find(New Object() {10L, 20240531})("ZAIKO")))
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>月と日の合計が違えば開いた時に知らせ F12 を断る; F8 は分割を消す、F3 は開いた時に戻す、F1 は何も返さず戻る</summary>
    <Fact>
    Public Sub Daily_MismatchRefused_ClearResetAndBack()
        Seed(951)
        Run(Sub()
                Dim frm = StartMain()
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                Dim grid = DailyTests.Grid(frm)
                ' 31,000 / 31 = 1,000 with no remainder, so every day is 1,000 after F6.
                SetLine(grid, 0, 31000)
                OpenDay(grid, 0, Sub(f)
                                     FKey(f, 6)
                                     FKey(f, 12)
                                 End Sub)
                Assert.Equal(1000D, CDec(gdtbYosan.Rows.Find(New Object() {10L, 20240501})("URIAGE")))
                ' 分割の後に行の月を変えた
                SetLine(grid, 0, 40000)
                OpenDay(grid, 0, Sub(f)
                                     Dim day = DailyTests.Grid(f, "MrsYosan_Day")
                                     Assert.Equal({"売上の月と日別合計が違います。"}, Messages)
                                     ' F12 is refused: the screen stays open and a second message
                                     ' is raised.
                                     FKey(f, 12)
                                     Assert.True(f.Visible)
                                     Assert.Equal(2, Messages.Count)
                                     ' F8 drops the split and puts the whole month back on day 1,
                                     ' leaving the other days at 0.
                                     FKey(f, 8)
                                     Assert.Equal(40000D, DayVal(day, 0, "URIAGE"))
                                     Assert.Equal(0D, DayVal(day, 1, "URIAGE"))
                                     ' F3 restores the days as they were on opening (1,000 each)
                                     ' and raises one more message.
                                     FKey(f, 3)
                                     Assert.Equal(1000D, DayVal(day, 0, "URIAGE"))
                                     Assert.Equal(1000D, DayVal(day, 30, "URIAGE"))
                                     Assert.Equal(3, Messages.Count)
                                     FKey(f, 8)
                                     ' Clearing with F8 first shows that F1 discards even the
                                     ' changed days.
                                     FKey(f, 1)
                                     Assert.False(f.Visible)
                                 End Sub)
                ' F1 は日を返さない
                Assert.Equal(1000D, CDec(gdtbYosan.Rows.Find(New Object() {10L, 20240501})("URIAGE")))
                ' The line keeps the 40,000 that was typed, not the days' total.
                Assert.Equal(40000D, CDec(grid(0, "URIAGE").Value))
            End Sub)
    End Sub

End Class
