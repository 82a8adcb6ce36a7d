Imports frmMASTER_GET

''' <summary>担当者チェック(担当者マスター、見出し、検索、パスワード)</summary>
Public Class StaffTests

    ''' <summary>検索画面で行 intRow を選んで OK(-1 はキャンセル)</summary>
    Friend Shared Function Pick(intRow As Integer, Optional lst As List(Of Integer) = Nothing) As Action(Of Form)
        ' The returned action is queued with OnDialog; it records the lookup's master code before
        ' acting, so a cancelled opening is counted too.
        Return Sub(f)
                   Dim frm = CType(f, mfrmMASTER_GET)
                   If lst IsNot Nothing Then lst.Add(frm.mintInMaster)
                   If intRow < 0 Then frm.btnCancel.PerformClick() : Return
                   ' Setting the current cell on row intRow, column 0, is what OK takes as the
                   ' choice; row 1 is the second listed row.
                   frm.dgvList.CurrentCell = frm.dgvList.Rows(intRow).Cells(0)
                   frm.btnOK.PerformClick()
               End Sub
    End Function

    ''' <summary>パスワード画面に入力して OK</summary>
    Friend Shared Function Pass(strPass As String) As Action(Of Form)
        Return Sub(f)
                   Dim frm = CType(f, cls共通.mFrmPassWord)
                   frm.txtPassWord.Text = strPass
                   frm.btnOK.PerformClick()
               End Sub
    End Function

    Private Shared Function HeadName(intSlot As Integer) As String
        ' The main form is found through OpenForms because the lookup appears during startup,
        ' before StartMain has returned the form to the test.
        Dim frm = Application.OpenForms.OfType(Of mFrmH8110MT)().First()
        Return Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP").mcntHP_NAME(intSlot)
    End Function

    <Fact>
    Public Sub Staff_Unknown_LookupThenPassword_NamesChosenStaff()
        Seed(910)
        ' Profile staff 00009 has no TANTO row, since Seed adds only 1 and 2, so startup opens the
        ' staff lookup.
        SetProfile("Xml担当者", "00009")
        Run(Sub()
                Dim lstMaster As New List(Of Integer)
                Dim strShown As String = Nothing
                OnDialog("mfrmMASTER_GET", Sub(f)
                                                strShown = HeadName(9)
                                                Pick(1, lstMaster)(f)
                                            End Sub)
                Dim blnPass As Boolean
                OnDialog("mFrmPassWord", Sub(f)
                                             blnPass = True
                                             Pass("1234")(f)
                                         End Sub)
                Dim frm = StartMain()
                Assert.Equal("担当者未登録", strShown)
                Assert.True(blnPass)
                ' One entry means the lookup opened once, with master code 14; the second row
                ' gives staff 2 with level 3 and password 1234, as seeded.
                Assert.Equal({14}, lstMaster)
                Dim hp = Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
                Assert.Equal("2", hp.mcntHP_NAME(8))
                Assert.Equal("鈴木", hp.mcntHP_NAME(9))
                Assert.Equal(2, glngIni担当者)
                Assert.Equal(3, gintIni担当Level)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    ''' <summary>パスワード違いは断られ、検索が開き直る(キャンセルで担当者は変わらない)</summary>
    <Fact>
    Public Sub Staff_WrongPassword_RefusedAndLookupReopens()
        Seed(911)
        SetProfile("Xml担当者", "00009")
        Run(Sub()
                Dim lstMaster As New List(Of Integer)
                ' Handlers for one type run in the order they were registered, one per opening:
                ' the first picks staff 2, the wrong password is refused, and the reopened lookup
                ' is cancelled.
                OnDialog("mfrmMASTER_GET", Pick(1, lstMaster))
                OnDialog("mFrmPassWord", Pass("9999"))
                OnDialog("mfrmMASTER_GET", Pick(-1, lstMaster))
                Dim frm = StartMain()
                Assert.Equal({"パスワードが違います。担当者入力できません"}, Messages)
                Assert.Equal({14, 14}, lstMaster)
                Assert.Equal("担当者未登録", Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP").mcntHP_NAME(9))
                ' Cancelling leaves the profile's staff 9 in place.
                Assert.Equal(9, glngIni担当者)
            End Sub)
    End Sub

End Class
