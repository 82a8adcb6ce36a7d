Imports System.Reflection
Imports System.Threading
Imports System.Xml.Linq
Imports Oracle.DataAccess.Client

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テスト用の足場: プログラムを起動時と同じ形で開き、ダイアログとメッセージに答え、データを用意する。
''' </summary>
Friend Module UI

    ''' <summary>表示されたメッセージボックスの本文(出た順)</summary>
    Public Messages As New List(Of String)
    ''' <summary>メッセージボックスへの答え(ボタンの文字、空なら既定)。尽きたら最初のボタン。</summary>
    Public Answers As New Queue(Of String)
    ''' <summary>開いたダイアログに答える処理。型の名前 → 処理(1回で消える)</summary>
    Private mHandlers As New List(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>
    ''' These are the forms already answered; the timer keeps seeing a form until it closes, and
    ''' this set stops a second answer to it.
    ''' </summary>
    Private mSeen As New HashSet(Of Form)

    ''' <summary>
    ''' The INI and CSV folders and the program itself are resolved from this directory.
    ''' </summary>
    Public ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Profile As String = IO.Path.Combine(Dir, "INI", "H8110MT.xml")
    ''' <summary>
    ''' Only Exec uses this connection, to seed data; the program reads its own connection from the
    ''' profile.
    ''' </summary>
    Public Const cnnString As String = "Data Source=127.0.0.1:55432/h8110mt;User Id=h8110mt;Password=h8110mt"

    ''' <summary>型名 strType のダイアログが開いたら act を一度だけ実行する</summary>
    Public Sub OnDialog(strType As String, act As Action(Of Form))
        ' The lock is shared with subTick, which removes entries as dialogs open.
        SyncLock mHandlers
            mHandlers.Add(New KeyValuePair(Of String, Action(Of Form))(strType, act))
        End SyncLock
    End Sub

    ''' <summary>body を新しい UI スレッドで実行する。時間切れはテスト失敗(止まらない)。</summary>
    Public Sub Run(body As Action, Optional intSec As Integer = 60)
        Dim exErr As Exception = Nothing
        ' All shared state is cleared for each test, so answers and handlers never carry over.
        Messages.Clear() : Answers.Clear() : mHandlers.Clear() : mSeen.Clear()
        Dim th As New Thread(Sub()
                                 ' A Windows Forms timer ticks on this thread's message loop, so
                                 ' it also fires inside modal ShowDialog calls made by the body;
                                 ' that is how dialogs get answered.
                                 Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
                                 AddHandler tmr.Tick, AddressOf subTick
                                 tmr.Start()
                                 Try
                                     body()
                                 Catch ex As Exception
                                     exErr = ex
                                 End Try
                                 tmr.Stop()
                                 ' Forms still open are disposed on their own thread, so the next
                                 ' test starts with none; the list is copied because disposing
                                 ' changes OpenForms.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     f.Dispose()
                                 Next
                             End Sub)
        ' Windows Forms needs a single-threaded apartment, and a background thread does not keep
        ' the process alive if it hangs past the timeout.
        th.SetApartmentState(ApartmentState.STA)
        th.IsBackground = True
        th.Start()
        If Not th.Join(intSec * 1000) Then Throw New TimeoutException("UI が応答しない: " & String.Join(" / ", Messages))
        ' The body's exception is rethrown on the test thread, with the original kept as the inner
        ' exception.
        If exErr IsNot Nothing Then Throw New Exception(exErr.Message, exErr)
    End Sub

    Private Sub subTick(sender As Object, e As EventArgs)
        ' A copy is iterated because answering a form can close it or open another.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse mSeen.Contains(f) Then Continue For
            Dim strName As String = f.GetType().Name
            If strName = "MessageBoxForm" Then
                mSeen.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim strAns As String = If(Answers.Count > 0, Answers.Dequeue(), "")
                ' The first button whose caption contains the queued answer is pressed; an empty
                ' answer, an empty queue or no match presses the first button.
                Dim btn = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) strAns <> "" AndAlso b.Text.Contains(strAns))
                If btn Is Nothing Then btn = f.Controls.OfType(Of Button).First()
                btn.PerformClick()
                Continue For
            End If
            Dim act As Action(Of Form) = Nothing
            SyncLock mHandlers
                ' The first registered handler for this exact type name is taken and removed, so
                ' two handlers for one type serve two openings in order.
                Dim i = mHandlers.FindIndex(Function(h) h.Key = strName)
                If i >= 0 Then act = mHandlers(i).Value : mHandlers.RemoveAt(i)
            End SyncLock
            If act IsNot Nothing Then
                ' The form is marked before act runs, because act may pump messages and a nested
                ' tick would otherwise answer the form again.
                mSeen.Add(f)
                act(f)
            End If
        Next
    End Sub

    ''' <summary>イベントを処理させる</summary>
    Public Sub Pump(Optional intTimes As Integer = 5)
        For i = 1 To intTimes
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>プロファイルの項目を書き換える(無い名前は例外)</summary>
    Public Sub SetProfile(ParamArray kv() As String)
        Dim doc = XDocument.Load(Profile)
        For i = 0 To kv.Length - 1 Step 2
            ' kv holds name/value pairs, for example Xml会社 and 960; an odd count or a missing
            ' element name throws.
            doc.Root.Element(kv(i)).Value = kv(i + 1)
        Next
        doc.Save(Profile)
    End Sub

    Public Function GetProfile(strName As String) As String
        Return XDocument.Load(Profile).Root.Element(strName).Value
    End Function

    ''' <summary>起動ごとに作り直される共通クラスと表を、プログラム開始時の状態に戻す</summary>
    Public Sub ResetGlobals()
        ' Only writable public Shared fields of ModH8110MT_Main are reset: DataTables and fields
        ' starting with gobj or gFrm get a new instance from their parameterless constructor.
        For Each fi In GetType(ModH8110MT_Main).GetFields(BindingFlags.Public Or BindingFlags.Static)
            If fi.IsLiteral OrElse fi.IsInitOnly Then Continue For
            If fi.FieldType Is GetType(DataTable) OrElse fi.Name.StartsWith("gobj") OrElse fi.Name.StartsWith("gFrm") Then
                fi.SetValue(Nothing, Activator.CreateInstance(fi.FieldType))
            End If
        Next
        ' The number boxes' Shared error flag is cleared too, because it outlives any one form.
        NnsTextBox.NnsTextBox.NnsErrValueSh = False
    End Sub

    ''' <summary>起動コマンドと同じく主画面を開く(Load と Shown まで)</summary>
    Public Function StartMain() As mFrmH8110MT
        ResetGlobals()
        Dim frm As New mFrmH8110MT
        ' Show returns at once, unlike ShowDialog; the pump lets Load and Shown run, and the timer
        ' answers any dialogs opened there.
        frm.Show()
        Pump()
        Return frm
    End Function

    Public Function Ctl(Of T As Control)(frm As Control, strName As String) As T
        ' The search covers all nested controls by name and takes the first match; no match
        ' throws.
        Return CType(frm.Controls.Find(strName, True).First(), T)
    End Function

    ''' <summary>テキストボックスに入力してフォーカスを外す(Leave / LostFocus が走る)</summary>
    Public Sub TypeAndLeave(frm As Form, strName As String, strText As String)
        Dim txt = Ctl(Of TextBox)(frm, strName)
        txt.Focus() : Pump(2)
        txt.Text = strText
        ' Moving focus forward to the next tab stop raises Leave and validation on the box, as
        ' pressing Tab would.
        frm.SelectNextControl(txt, True, True, True, True)
        Pump()
    End Sub

    ''' <summary>ファンクションキーを押す</summary>
    Public Sub FKey(frm As Form, intKey As Integer)
        ' The key panel's handler is called directly with the key number instead of sending a
        ' keystroke.
        Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").cntFkey_Down_Chk(intKey)
        Pump()
    End Sub

    '----------------------------------------------------------------- データ
    Public Function Exec(strSQL As String, ParamArray vals() As Object) As Object
        ' Each call opens a new connection; values bind as p0, p1 and so on, matching :p0 and :p1
        ' in the SQL.
        Using cnn As New OracleConnection(cnnString)
            cnn.Open()
            Using cmd As New OracleCommand(strSQL, cnn)
                For i = 0 To vals.Length - 1
                    cmd.Parameters.Add(New OracleParameter("p" & i, vals(i)))
                Next
                ' ExecuteScalar returns the first column of the first row, or Nothing when the
                ' statement returns no rows.
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>会社 intKAISYA の全データを消し、マスターを入れる(締日 intSIME)</summary>
    Public Sub Seed(intKAISYA As Integer, Optional intSIME As Integer = 0)
        ' Every table is cleared for this company only, so other companies' rows survive.
        For Each strTable In {"YOSAN", "URIAGE_JSK", "SIIRE_JSK", "ZAIKO_JSK", "SYSTM", "TENPO", "TANTO", "BUMON", "SIIRE"}
            Exec("DELETE FROM " & strTable & " WHERE KAISYA = :p0", intKAISYA)
        Next
        Exec("INSERT INTO SYSTM (KAISYA, NM, HAJIME, SIME) VALUES (:p0, 'テスト', 3, :p1)", intKAISYA, intSIME)
        Exec("INSERT INTO TENPO (KAISYA, CD, SCD, NM) VALUES (:p0, 1, 1, '本店'), (:p0, 2, 2, '駅前店')", intKAISYA)
        Exec("INSERT INTO TANTO (KAISYA, CD, NM, PASSWD, LVL) VALUES (:p0, 1, '山田', 0, 5), (:p0, 2, '鈴木', 1234, 3)", intKAISYA)
        Exec("INSERT INTO BUMON (KAISYA, CD, NM) VALUES (:p0, 10, '食品'), (:p0, 20, '衣料')", intKAISYA)
        Exec("INSERT INTO SIIRE (KAISYA, CD, NM) VALUES (:p0, 100, '問屋A'), (:p0, 200, '問屋B')", intKAISYA)
        ' The profile is reset to this company, staff 00001, store 99999 and check 0, undoing
        ' SetProfile changes made by earlier tests.
        SetProfile("Xml会社", CStr(intKAISYA), "Xml担当者", "00001", "Xml処理店舗", "99999", "Xml実行チェック", "0")
    End Sub

End Module
