''' <summary>仕事4: 予算の読み込み(区分と年月から明細行、月の範囲、登録済み/未登録とモード)</summary>
Public Class Job04_LoadTests

    ''' <summary>店舗・区分・年月を入れて予算を読み込む</summary>
    Friend Shared Sub LoadBudget(frm As Form, strTENPO As String, intKUBN As Integer, strYM As String)
        TypeAndLeave(frm, "txtTENPO", strTENPO)
        Ctl(Of ComboBox)(frm, "cmbKUBN").SelectedIndex = intKUBN - 1
        Pump()
        TypeAndLeave(frm, "txtYYYYMM", strYM)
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
                Assert.Equal(20240501, gintDate_F)
                Assert.Equal(20240531, gintDate_T)
                Assert.Empty(Messages)
            End Sub)
    End Sub

End Class
