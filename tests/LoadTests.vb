''' <summary>予算の読み込み(区分と年月から明細行、月の範囲、登録済み/未登録とモード)</summary>
Public Class LoadTests

    ''' <summary>店舗・区分・年月を入れて予算を読み込む</summary>
    Friend Shared Sub LoadBudget(frm As Form, strTENPO As String, intKUBN As Integer, strYM As String)
        ' The fields are filled in screen order: store, type, then year-month. The grid is read
        ' straight after this returns, so the load happens on leaving the month box. Pump lets the
        ' type change be handled before the month is typed.
        TypeAndLeave(frm, "txtTENPO", strTENPO)
        ' Type numbers start at 1, while the combo index starts at 0.
        Ctl(Of ComboBox)(frm, "cmbKUBN").SelectedIndex = intKUBN - 1
        Pump()
        TypeAndLeave(frm, "txtYYYYMM", strYM)
    End Sub

    ''' <summary>予算の日別行を1行入れる(店舗1)</summary>
    Friend Shared Sub AddYosan(intKAISYA As Integer, intKUBN As Integer, intCD As Integer, intYMD As Integer, ParamArray decVal() As Decimal)
        ' The store is fixed at 1. decVal needs five values, in the order URIAGE, SIIRE, ARARI,
        ' ZAIKO, URIAGE1; the screen's markdown comes from URIAGE1.
        Exec("INSERT INTO YOSAN (KAISYA, TENPO, KUBN, CD, YMD, URIAGE, SIIRE, ARARI, ZAIKO, URIAGE1) VALUES (:p0, 1, :p1, :p2, :p3, :p4, :p5, :p6, :p7, :p8)",
             intKAISYA, intKUBN, intCD, intYMD, decVal(0), decVal(1), decVal(2), decVal(3), decVal(4))
    End Sub

    <Fact>
    Public Sub Load_NewBudget_OneLinePerDepartment_NewMode()
        Seed(902)
        Run(Sub()
                Dim frm = StartMain()
                LoadBudget(frm, "1", 1, "202405")
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                Assert.Equal(2, grid.RowCount)
                Assert.Equal(10, CInt(grid(0, "CD").Value))
                Assert.Equal("衣料", CStr(grid(1, "NM").Value))
                Assert.Equal("[ 新規処理 ]", Ctl(Of Label)(frm, "lbl処理区分").Text)
                ' Without a closing day, the range is the calendar month.
                Assert.Equal(20240501, gintDate_F)
                Assert.Equal(20240531, gintDate_T)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>登録済みの予算: 締日 20 の月(0421～0520)の日別行を合計して表示し、変更モードになる</summary>
    <Fact>
    Public Sub Load_SavedBudget_MonthTotalsInClosingRange_ChangeMode()
        Seed(930, 20)
        AddYosan(930, 2, 200, 20240421, 100, 60, 40, 0, 5)
        AddYosan(930, 2, 200, 20240520, 200, 120, 80, 900, 7)
        ' 20240521 lies past the closing range's end (20240520), so its 5,000s must not be
        ' counted.
        AddYosan(930, 2, 200, 20240521, 5000, 5000, 5000, 5000, 5000)   '範囲外
        Run(Sub()
                Dim frm = StartMain()
                LoadBudget(frm, "1", 2, "202405")
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                Assert.Equal(20240421, gintDate_F)
                Assert.Equal(20240520, gintDate_T)
                Assert.Equal(2, grid.RowCount)
                Assert.Equal("問屋B", CStr(grid(1, "NM").Value))
                ' The totals are 100 + 200 = 300, 60 + 120 = 180, 40 + 80 = 120 and stock 900.
                ' Markdown is 5 + 7 = 12, taken from URIAGE1.
                Assert.Equal({"300", "180", "120", "900", "12"},
                             {"URIAGE", "SIIRE", "ARARI", "ZAIKO", "BAIHEN"}.Select(Function(s) CStr(grid(1, s).Value)))
                Assert.Equal("[ 変更処理 ]", Ctl(Of Label)(frm, "lbl処理区分").Text)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>新規モードで登録済み、変更・削除モードで未登録は断られ、画面は初期状態に戻る</summary>
    <Fact>
    Public Sub Load_ModeDoesNotMatchBudget_Refused()
        Seed(931)
        AddYosan(931, 1, 10, 20240510, 100, 0, 0, 0, 0)
        Run(Sub()
                Dim frm = StartMain()
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                ' Each tuple is (mode key, type, expected message). Only type 1 has a saved
                ' budget, so F6 (new) is refused on type 1, and F7/F8 (change/delete) are refused
                ' on types 2 and 3.
                For Each t In {Tuple.Create(6, 1, "すでに予算登録済みです。"), Tuple.Create(7, 2, "予算は未登録です。"), Tuple.Create(8, 3, "予算は未登録です。")}
                    FKey(frm, t.Item1)
                    LoadBudget(frm, "1", t.Item2, "202405")
                    Assert.Equal(t.Item3, Messages.Last())
                    Assert.Equal(0, grid.RowCount)
                    Assert.Equal("", Ctl(Of Label)(frm, "lbl処理区分").Text)
                Next
                ' Each refusal raises exactly one message.
                Assert.Equal(3, Messages.Count)
            End Sub)
    End Sub

    ''' <summary>年月度の範囲: 締日 0 は暦月、締日 20 は前月21日～当月20日(年をまたぐ)、月の日数以上は月末、不正な年月は 0</summary>
    <Fact>
    Public Sub MonthRange_ClosingDayRules()
        Dim obj As New cls共通.mCls日付管理 With {.mint期首 = 3}
        Dim fnc = Function(intSIME As Integer, intYM As Integer)
                      ' Start and end are set to the same year-month, so the range covers one
                      ' month.
                      obj.mint締日 = intSIME : obj.mintStart年月度 = intYM : obj.mintEnd年月度 = intYM
                      Dim bln = obj.Fnc年月範囲取得()
                      Return String.Format("{0} {1}-{2}", bln, obj.mintStart月日付, obj.mintEnd月日付)
                  End Function
        ' With closing day 0, 2024 is a leap year, so February ends on the 29th.
        Assert.Equal("True 20240201-20240229", fnc(0, 202402))
        ' With closing day 20, the range for 202501 runs from 2024/12/21 to 2025/01/20, across the
        ' year change.
        Assert.Equal("True 20241221-20250120", fnc(20, 202501))
        ' 30 is at least February's 29 days, so the end is the month end. January closes on the
        ' 30th, so the range starts on the 31st.
        Assert.Equal("True 20240131-20240229", fnc(30, 202402))
        ' Month 13 is invalid, which gives False with both dates 0.
        Assert.Equal("False 0-0", fnc(20, 202413))
    End Sub

End Class
