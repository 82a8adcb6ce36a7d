Imports H8110MT.Tests.LoadTests

''' <summary>昨年実績(売上・粗利・仕入・月末在庫・売変)を集計明細で集めて各行に出す</summary>
Public Class LastYearTests

    ''' <summary>
    ''' The order here is sales, gross margin, purchases, stock, markdown. Tests compare whole
    ''' arrays in this order.
    ''' </summary>
    Private Shared ReadOnly mstrZEN As String() = {"URIAGE_ZEN", "ARARI_ZEN", "SIIRE_ZEN", "ZAIKO_ZEN", "BAIHEN_ZEN"}

    ''' <summary>実績を1行ずつ入れる。キーは 部門, 仕入先, 担当者, バイヤー</summary>
    Friend Shared Sub AddUriage(intKAISYA As Integer, intTENPO As Integer, intYMD As Integer, intKey() As Integer, decURKEI As Decimal, decDKEI As Decimal, decFUR As Decimal)
        ' intKey needs at least four entries (department, supplier, person in charge, buyer).
        ' Arguments bind to :p0…:p9 in the order they are passed.
        Exec("INSERT INTO URIAGE_JSK (KAISYA, TENPO, YMD, BUMON, SIIRE, TANTO, BUYER, URIALL_URKEI, URIALL_DKEI, FUR_O_UKEI) VALUES (:p0, :p1, :p2, :p3, :p4, :p5, :p6, :p7, :p8, :p9)",
             intKAISYA, intTENPO, intYMD, intKey(0), intKey(1), intKey(2), intKey(3), decURKEI, decDKEI, decFUR)
    End Sub

    Friend Shared Sub AddSiire(intKAISYA As Integer, intTENPO As Integer, intYMD As Integer, intKey() As Integer, decDKEI As Decimal)
        Exec("INSERT INTO SIIRE_JSK (KAISYA, TENPO, YMD, BUMON, SIIRE, TANTO, BUYER, SIRALL_DKEI) VALUES (:p0, :p1, :p2, :p3, :p4, :p5, :p6, :p7)",
             intKAISYA, intTENPO, intYMD, intKey(0), intKey(1), intKey(2), intKey(3), decDKEI)
    End Sub

    ''' <summary>在庫: decZAI は 項目 1, 7, 8, 9, 10, 11, 12 の原価</summary>
    Friend Shared Sub AddZaiko(intKAISYA As Integer, intTENPO As Integer, intZDATE As Integer, intKey() As Integer, ParamArray decZAI() As Decimal)
        ' decZAI must hold at least seven values (items 1, 7, 8, 9, 10, 11, 12), or the indexing
        ' throws.
        Exec("INSERT INTO ZAIKO_JSK (KAISYA, TENPO, ZDATE, BUMON, SIIRE, TANTO, BUYER, ZAI01_DKEI, ZAI07_DKEI, ZAI08_DKEI, ZAI09_DKEI, ZAI10_DKEI, ZAI11_DKEI, ZAI12_DKEI) VALUES (:p0, :p1, :p2, :p3, :p4, :p5, :p6, :p7, :p8, :p9, :p10, :p11, :p12, :p13)",
             intKAISYA, intTENPO, intZDATE, intKey(0), intKey(1), intKey(2), intKey(3), decZAI(0), decZAI(1), decZAI(2), decZAI(3), decZAI(4), decZAI(5), decZAI(6))
    End Sub

    Friend Shared Function ZenOf(grid As GrapeCity.Win.MultiRow.GcMultiRow, intRow As Integer) As Decimal()
        ' An empty cell counts as 0, so a line with no prior year reads as five zeros.
        Return mstrZEN.Select(Function(s) CDec(If(grid(intRow, s).Value, 0D))).ToArray()
    End Function

    ''' <summary>5つの区分それぞれで、昨年同月・同店舗の実績が区分のコードの行に出る(店舗区分は1行)</summary>
    <Fact>
    Public Sub LastYear_EveryType_ShowsFiguresOnItsLine()
        Seed(935)
        ' 部門 10, 仕入先 100, 担当者 1, バイヤー 2 の実績
        Dim intKey = {10, 100, 1, 2}
        ' The expected figures are: margin = 1,000 − 700 = 300, markdown = 40 taken from
        ' FUR_O_UKEI, purchases 600, and stock 500 from item 1 alone.
        AddUriage(935, 1, 20230515, intKey, 1000, 700, 40)
        AddSiire(935, 1, 20230515, intKey, 600)
        AddZaiko(935, 1, 20230531, intKey, 500, 0, 0, 0, 0, 0, 0)
        Dim decWant = {1000D, 300D, 600D, 500D, 40D}
        Run(Sub()
                Dim frm = StartMain()
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                ' 区分, 行数, 実績の行
                For Each t In {({1, 2, 0}), ({2, 2, 0}), ({3, 2, 0}), ({4, 1, 0}), ({5, 2, 1})}
                    LoadBudget(frm, "1", t(0), "202405")
                    Assert.Equal(t(1), grid.RowCount)
                    Assert.Equal(decWant, ZenOf(grid, t(2)))
                    ' On two-line types, 1 − t(2) picks the other line, which must be all zero.
                    If t(1) = 2 Then Assert.Equal(New Decimal(4) {}, ZenOf(grid, 1 - t(2)))
                    ' F3 resets the screen so that the next type loads from scratch.
                    FKey(frm, 3)
                Next
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>締日 20 の 2024/05 は昨年 20230421～20230520: 範囲外の日・他店舗は数えず、在庫はその末日
    ''' (暦の月末でなく)の残高で、在庫合計は項目 11 を引く。集計のキーは店舗、コードの順。</summary>
    <Fact>
    Public Sub LastYear_RangeStoreStockDateAndWeights()
        Seed(936, 20)
        Dim k10 = {10, 0, 0, 0}
        AddUriage(936, 1, 20230421, k10, 1000, 600, 10)
        AddUriage(936, 1, 20230520, k10, 500, 300, 5)
        AddUriage(936, 1, 20230501, {20, 0, 0, 0}, 200, 150, 0)
        AddSiire(936, 1, 20230421, k10, 400)
        AddSiire(936, 1, 20230520, k10, 100)
        ' The expected stock is 100 + 10 + 20 + 30 + 40 + 60 = 260, minus item 11 (5), which gives
        ' 255.
        AddZaiko(936, 1, 20230520, k10, 100, 10, 20, 30, 40, 5, 60)
        ' 数えないもの: 範囲の前後の日、他店舗、在庫日付違い
        For Each intYMD In {20230420, 20230521}
            ' The large values (90,000 and 9,000) make any row leaking into the totals show at
            ' once.
            AddUriage(936, 1, intYMD, k10, 90000, 1, 9000)
            AddSiire(936, 1, intYMD, k10, 90000)
        Next
        AddUriage(936, 2, 20230501, k10, 90000, 1, 9000)
        AddSiire(936, 2, 20230501, k10, 90000)
        For Each t In {({1, 20230531}), ({1, 20230420}), ({2, 20230520})}
            AddZaiko(936, t(0), t(1), k10, 77777, 0, 0, 0, 0, 0, 0)
        Next
        Run(Sub()
                Dim frm = StartMain()
                LoadBudget(frm, "1", 1, "202405")
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                ' Sales are 1,000 + 500 = 1,500 and margin is (1,000 − 600) + (500 − 300) = 600.
                ' Purchases are 400 + 100 = 500, stock is 255 and markdown is 10 + 5 = 15.
                Assert.Equal({1500D, 600D, 500D, 255D, 15D}, ZenOf(grid, 0))
                ' Department 20 has only sales 200 and margin 200 − 150 = 50; it has no purchases
                ' or stock rows.
                Assert.Equal({200D, 50D, 0D, 0D, 0D}, ZenOf(grid, 1))
                For Each dtb In {gDBTable1, gDBTable2, gDBTable3, gDBTable4}
                    Assert.Equal({"TENPO", "BUMON"}, {dtb.Columns(0).ColumnName, dtb.Columns(1).ColumnName})
                Next
                Assert.Empty(Messages)
            End Sub)
    End Sub

End Class
