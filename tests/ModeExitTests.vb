''' <summary>モード切替(F5-F8)、中止(F3)、Shift 面、終了(F1)でプロファイルへ書き戻し</summary>
Public Class ModeExitTests

    <Fact>
    Public Sub Modes_Cancel_ShiftPage_ExitWritesProfile()
        Seed(915)
        ' These are the values the screen starts from. The checks at the end show which ones are
        ' written back, and how.
        SetProfile("Xml担当者", "2", "Xml担当Level", "9", "XmlCSV_WRITE_PATHLast", "CSV")
        Run(Sub()
                Dim frm = StartMain()
                Dim lbl = Ctl(Of Label)(frm, "lbl処理区分")
                ' Each mode key sets its own back color and label. F5 (free) clears the label.
                For Each t In {Tuple.Create(Keys.F6, gcolB新規, "[ 新規処理 ]"), Tuple.Create(Keys.F7, gcolB変更, "[ 変更処理 ]"),
                               Tuple.Create(Keys.F8, gcolB削除, "[ 削除処理 ]"), Tuple.Create(Keys.F5, gcolBフリー, "")}
                    StoreTests.Key(frm, t.Item1)
                    Assert.Equal(t.Item2, frm.BackColor)
                    Assert.Equal(t.Item3, lbl.Text)
                Next
                ' F3: 読み込んだ予算を捨て、入力をやり直せる画面へ
                LoadTests.LoadBudget(frm, "1", 1, "202405")
                Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                Assert.Equal(2, grid.RowCount)
                ' Once a budget is loaded, the month box is locked.
                Assert.False(Ctl(Of TextBox)(frm, "txtYYYYMM").Enabled)
                StoreTests.Key(frm, Keys.F3)
                Assert.Equal(0, grid.RowCount)
                For Each strName In {"txtTENPO", "cmbKUBN", "txtYYYYMM"}
                    Assert.True(Ctl(Of Control)(frm, strName).Enabled, strName)
                Next
                Assert.Equal("", Ctl(Of TextBox)(frm, "txtYYYYMM").Text)
                ' Shift を押す間は Shift 面(F1 担当者・F5 設定、無効)、離すと通常面
                Dim btnF1 = Ctl(Of Button)(frm, "btnF1")
                ' The third argument True is what releases the key.
                StoreTests.Key(frm, Keys.ShiftKey)
                Assert.Equal("担当者", btnF1.Text)
                Assert.Equal("F1 ", Ctl(Of Label)(frm, "lblF1").Text)
                Assert.Equal("設定", Ctl(Of Button)(frm, "btnF5").Text)
                Assert.False(btnF1.Enabled)
                StoreTests.Key(frm, Keys.ShiftKey, True)
                Assert.Equal("終了", btnF1.Text)
                Assert.True(btnF1.Enabled)
                ' F1: 終了して担当者・担当Level・最後の CSV 書出し先を書き戻す
                gstrIniCSV_WRITE_PATHLast = IO.Path.Combine(Dir, "CSV915")
                StoreTests.Key(frm, Keys.F1)
                Assert.True(frm.IsDisposed OrElse Not frm.Visible)
                Assert.Empty(Messages)
            End Sub)
        ' The person in charge is written back padded to five digits. The level comes back as 3,
        ' not the 9 seeded above.
        Assert.Equal("00002", GetProfile("Xml担当者"))
        Assert.Equal("3", GetProfile("Xml担当Level"))
        Assert.Equal("CSV915", GetProfile("XmlCSV_WRITE_PATHLast"))
    End Sub

End Class
