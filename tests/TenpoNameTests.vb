''' <summary>FncTENPO_NM_Get(起動時に読んだ店舗表から名称、無ければ 未登録)</summary>
Public Class TenpoNameTests

    <Fact>
    Public Sub TenpoName_FromStoreTableLoadedAtStart()
        Seed(916)
        ' Store 3 exists only under company 917, so the company-916 table loaded at start must
        ' report it as unregistered; the row is removed afterwards.
        Exec("INSERT INTO TENPO (KAISYA, CD, SCD, NM) VALUES (917, 3, 3, '他社店')")
        Run(Sub()
                StartMain()
                Assert.Equal("本店", FncTENPO_NM_Get(1))
                Assert.Equal("駅前店", FncTENPO_NM_Get(2))
                Assert.Equal("未登録", FncTENPO_NM_Get(3))
                Assert.Equal("未登録", FncTENPO_NM_Get(7))
            End Sub)
        Exec("DELETE FROM TENPO WHERE KAISYA = 917")
    End Sub

End Class
