Imports System.Reflection

''' <summary>店舗(名称、未登録、Home で店舗検索、プロファイルの固定店舗)と入力ボックスの規則</summary>
Public Class StoreTests

    ''' <summary>利用者が押すのと同じく、フォーカスのあるコントロールにキーを送る(KeyPreview でフォームへ)</summary>
    Friend Shared Sub Key(frm As Form, key As Keys, Optional blnUp As Boolean = False)
        ' The loop descends through nested container controls to the innermost focused control,
        ' the one a real key press would reach.
        Dim con As Control = frm.ActiveControl
        Do While TypeOf con Is ContainerControl AndAlso CType(con, ContainerControl).ActiveControl IsNot Nothing
            con = CType(con, ContainerControl).ActiveControl
        Loop
        ' &H100 and &H101 are the key-down and key-up window messages, and the key code goes in
        ' WParam.
        Dim msg = Message.Create(con.Handle, If(blnUp, &H101, &H100), CType(key, IntPtr), IntPtr.Zero)
        ' ProcessKeyMessage is protected, so it is invoked by reflection; it lets the parent and
        ' form preview the key before the control's own key events, which is how KeyPreview
        ' handlers see it.
        GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(con, New Object() {msg})
        Pump()
    End Sub

    <Fact>
    Public Sub Store_TypedNameUnknownAndHomeLookup()
        Seed(912)
        Run(Sub()
                Dim lstMaster As New List(Of Integer)
                Dim frm = StartMain()
                Dim txtNM = Ctl(Of TextBox)(frm, "txtNM")
                ' Store 2 exists and store 7 does not; the name box follows each entry when focus
                ' leaves.
                TypeAndLeave(frm, "txtTENPO", "2")
                Assert.Equal("駅前店", txtNM.Text)
                TypeAndLeave(frm, "txtTENPO", "7")
                Assert.Equal("店舗未登録", txtNM.Text)
                OnDialog("mfrmMASTER_GET", StaffTests.Pick(0, lstMaster))
                Dim txt = Ctl(Of TextBox)(frm, "txtTENPO")
                txt.Focus() : Pump()
                ' Home opens the store lookup modally, and the queued Pick chooses row 0, store 1.
                Key(frm, Keys.Home)
                Assert.Equal({3}, lstMaster)
                ' The chosen code comes back zero-padded to four digits.
                Assert.Equal("0001", txt.Text)
                Assert.Equal("本店", txtNM.Text)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub Store_FixedInProfile_LocksBoxWithItsName()
        Seed(913)
        ' Seed resets this profile item to 99999 for the other tests; here it names store 2.
        SetProfile("Xml処理店舗", "2")
        Run(Sub()
                Dim frm = StartMain()
                Assert.False(Ctl(Of TextBox)(frm, "txtTENPO").Enabled)
                Assert.Equal("2", Ctl(Of TextBox)(frm, "txtTENPO").Text)
                Assert.Equal("駅前店", Ctl(Of TextBox)(frm, "txtNM").Text)
            End Sub)
    End Sub

    ''' <summary>数値の店舗ボックス: 範囲外・数でない入力は印が立ちメッセージ、正しい入力で消えて名称が出る</summary>
    <Fact>
    Public Sub StoreBox_OutOfRangeFlagged_RightEntryClears()
        Seed(914)
        Run(Sub()
                Dim frm = StartMain()
                Dim txt = Ctl(Of NnsTextBox.NnsTextBox)(frm, "txtTENPO")
                ' 0 is below the 1-99999 range and x1 is not a number; each must raise the error
                ' flag and one message.
                For Each strBad In {"0", "x1"}
                    TypeAndLeave(frm, "txtTENPO", strBad)
                    Assert.True(txt.NnsErrValue, strBad)
                Next
                Assert.Equal({"入力は 1-99999 です。", "入力は 1-99999 です。"}, Messages)
                TypeAndLeave(frm, "txtTENPO", "1")
                Assert.False(txt.NnsErrValue)
                Assert.Equal("本店", Ctl(Of TextBox)(frm, "txtNM").Text)
            End Sub)
    End Sub

    ''' <summary>年月ボックス: 13 月や数でない年月は印が立ちメッセージだけ(予算は読まず例外も出ない)、正しい年月で消えて予算が読まれる。</summary>
    <Fact>
    Public Sub MonthBox_BadMonthFlagged_RightEntryClears()
        Seed(918)
        Run(Sub()
                Dim frm = StartMain()
                Dim txt = Ctl(Of NnsTextBox.NnsTextBox)(frm, "txtYYYYMM")
                Dim grd = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(frm, "MrsYosan")
                TypeAndLeave(frm, "txtTENPO", "1")
                Ctl(Of ComboBox)(frm, "cmbKUBN").SelectedIndex = 0
                ' 202413 has month 13 and 2024/1x is not numeric; the grid must stay empty for
                ' both.
                For Each strBad In {"202413", "2024/1x"}
                    TypeAndLeave(frm, "txtYYYYMM", strBad)
                    Assert.True(txt.NnsErrValue, strBad)
                    Assert.Equal(0, grd.RowCount)
                Next
                Assert.Equal({"入力は xxxx/xx　です。", "入力は xxxx/xx　です。"}, Messages)
                TypeAndLeave(frm, "txtYYYYMM", "2024/05")
                Assert.False(txt.NnsErrValue)
                ' Seed left no budgets for company 918, yet a valid month fills the grid with two
                ' rows.
                Assert.Equal(2, grd.RowCount)
            End Sub)
    End Sub

End Class
