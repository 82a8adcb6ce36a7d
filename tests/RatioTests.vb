Imports H8110MT.Tests.LoadTests
Imports H8110MT.Tests.LastYearTests

''' <summary>比率(…_YSO, %)を入れると昨年実績から金額が、金額を入れると比率が決まる</summary>
Public Class RatioTests

    ''' <summary>
    ''' Each item has an amount cell and a ratio cell named item &amp; "_YSO", in the prior-year
    ''' order.
    ''' </summary>
    Private Shared ReadOnly mstrItem As String() = {"URIAGE", "ARARI", "SIIRE", "ZAIKO", "BAIHEN"}

    ''' <summary>利用者の入力と同じく、セルに値を入れてから隣のセルへ移る(CellValidated が走る)</summary>
    Private Shared Sub Edit(grid As GrapeCity.Win.MultiRow.GcMultiRow, intRow As Integer, strCell As String, decVal As Decimal)
        ' This works the same way as DailyTests.EditDay, except that it moves to HIWARI and pumps
        ' twice.
        grid.CurrentCell = grid(intRow, strCell)
        grid(intRow, strCell).Value = decVal
        grid.CurrentCell = grid(intRow, "HIWARI")
        Pump(2)
    End Sub

    Private Shared Function Figures(grid As GrapeCity.Win.MultiRow.GcMultiRow, intRow As Integer) As Decimal()
        ' The result holds ten values: amount, ratio, amount, ratio… in mstrItem order.
        Return mstrItem.SelectMany(Function(s) {CDec(If(grid(intRow, s).Value, 0D)), CDec(If(grid(intRow, s & "_YSO").Value, 0D))}).ToArray()
    End Function

    ''' <summary>昨年(売上 200000, 粗利 50000, 仕入 100000, 在庫 80000, 売変 4000)の部門 10:
    ''' 比率 110 で金額は昨年の 1.1 倍、金額を昨年の 2 倍にすると比率 200</summary>
    <Fact>
    Public Sub Ratio_SetsAmount_AmountSetsRatio()
        Seed(940)
        Dim intKey = {10, 0, 0, 0}
        ' The prior-year figures come out as margin 200,000 − 150,000 = 50,000 and markdown 4,000.
        AddUriage(940, 1, 20230510, intKey, 200000, 150000, 4000)
        AddSiire(940, 1, 20230510, intKey, 100000)
        AddZaiko(940, 1, 20230531, intKey, 80000, 0, 0, 0, 0, 0, 0)
        Run(Sub()
                Dim frm = StartMain()
                LoadBudget(frm, "1", 1, "202405")
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                Dim decZEN = ZenOf(grid, 0)
                Assert.Equal({200000D, 50000D, 100000D, 80000D, 4000D}, decZEN)
                For i = 0 To 4
                    Edit(grid, 0, mstrItem(i) & "_YSO", 110)
                    ' A ratio of 110 gives prior × 1.1, e.g. sales 200,000 → 220,000.
                    Assert.Equal(decZEN(i) * 1.1D, CDec(grid(0, mstrItem(i)).Value))
                    ' Twice the prior year, e.g. 400,000 against 200,000, turns the ratio into
                    ' 200.
                    Edit(grid, 0, mstrItem(i), decZEN(i) * 2)
                    Assert.Equal(200D, CDec(grid(0, mstrItem(i) & "_YSO").Value))
                Next
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>昨年が 0 の行(部門 20)では比率も金額も計算されず、入れたままになる</summary>
    <Fact>
    Public Sub Ratio_PriorYearZero_NothingComputed()
        Seed(941)
        AddUriage(941, 1, 20230510, {10, 0, 0, 0}, 200000, 150000, 4000)
        Run(Sub()
                Dim frm = StartMain()
                LoadBudget(frm, "1", 1, "202405")
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                For Each s In mstrItem
                    Edit(grid, 1, s, 5000)
                    Edit(grid, 1, s & "_YSO", 110)
                Next
                Assert.Equal(mstrItem.SelectMany(Function(s) {5000D, 110D}).ToArray(), Figures(grid, 1))
                Assert.Equal(New Decimal(4) {}, ZenOf(grid, 1))
            End Sub)
    End Sub

End Class
