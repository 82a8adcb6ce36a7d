''' <summary>起動(プロファイル、見出し、ファンクションキー、画面定義ファイル、DB なし)</summary>
Public Class StartTests

    <Fact>
    Public Sub Start_ShowsHeaderKeysAndWritesLayout()
        Seed(901)
        Dim strLayout = IO.Path.Combine(Dir, "INI", "H8110MT_予算ﾏｽﾀﾒﾝﾃ.xml")
        ' Removing the layout file makes this startup write it anew.
        If IO.File.Exists(strLayout) Then IO.File.Delete(strLayout)
        Run(Sub()
                Dim frm = StartMain()
                Dim hp = Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
                Assert.Equal("予算マスター メンテナンス", hp.mcntHP_NAME(0))
                Assert.Equal("H8110MT", hp.mcntHP_NAME(1))
                Assert.StartsWith("Ver ", hp.mcntHP_NAME(2))
                ' Seed's profile staff 00001 appears as 1 in the header.
                Assert.Equal("1", hp.mcntHP_NAME(8))
                Assert.Equal("山田", hp.mcntHP_NAME(9))
                Dim fp = Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP")
                Assert.Equal("終了", fp.mcntFPstrB_NAME(1))
                Assert.True(fp.mcntFPintF_FUNC(6))
                Assert.Empty(Messages)
                frm.Close()
            End Sub)
        Assert.True(IO.File.Exists(strLayout))

        ' 書かれた画面定義は次の起動で読まれる
        Dim sjis = Text.Encoding.GetEncoding("Shift_JIS")
        ' Reading and writing back both use Shift_JIS, and the search text with its leading spaces
        ' must match the written file exactly, or Replace changes nothing and the next assertion
        ' fails.
        IO.File.WriteAllText(strLayout, IO.File.ReadAllText(strLayout, sjis).Replace("      店舗*:", "      店番*:"), sjis)
        Try
            Run(Sub() Assert.Equal("店番*:", Ctl(Of Label)(StartMain(), "lblTENPO").Text))
        Finally
            ' Deleting the file in Finally keeps the edited label from reaching later startups.
            IO.File.Delete(strLayout)
        End Try
    End Sub

    <Fact>
    Public Sub Start_NoDatabase_MessageThenEnds()
        Dim strCnn = GetProfile("Xmlオラクル")
        ' Only the profile's connection string changes, and Finally restores it even when an
        ' assertion fails.
        SetProfile("Xmlオラクル", strCnn.Replace("55432", "1"))
        Try
            ' 起動コマンドと同じく別プロセスで、専用の画面(Xvfb :77)に開き、メッセージに Enter で答える
            Using xvfb = Process.Start("Xvfb", ":77 -screen 0 1280x1024x24")
                Dim psi As New ProcessStartInfo("mono", "H8110MT.exe") With {.WorkingDirectory = Dir, .UseShellExecute = False}
                ' MONO_IOMAP=all lets Mono resolve file paths regardless of case and separator.
                psi.EnvironmentVariables("MONO_IOMAP") = "all"
                psi.EnvironmentVariables("DISPLAY") = ":77"
                ' The pause gives the display server time to start before the program connects to
                ' it.
                Threading.Thread.Sleep(1000)
                Using prc = Process.Start(psi)
                    ' xdotool waits for the window titled exactly H8110MT, focuses it and presses
                    ' Return to dismiss the message.
                    Dim xdo As New ProcessStartInfo("xdotool", "search --sync --name ^H8110MT$ windowfocus --sync %1 key Return") With {.UseShellExecute = False}
                    xdo.EnvironmentVariables("DISPLAY") = ":77"
                    Assert.True(Process.Start(xdo).WaitForExit(30000))
                    ' After that answer, the program must end by itself within 15 seconds.
                    Assert.True(prc.WaitForExit(15000))
                End Using
                xvfb.Kill()
            End Using
        Finally
            SetProfile("Xmlオラクル", strCnn)
        End Try
    End Sub

End Class
