Option Explicit On

Namespace Global.cntFkeyPanel

    '**********************************************************
    '*　処理概要： ファンクションキーパネル(画面下部)
    '*　　　　　： 1～12 が F1～F12、13～24 が Shift 面
    '**********************************************************
    Public Class cntFkeyPanel
        Inherits System.Windows.Forms.UserControl

#Region " 変数 "
        ''' <summary>
        ''' Logical keys are 1–24; element 0 of each array is never used as a key.
        ''' </summary>
        Public Const C_intMAX As Integer = 24

        ''' <summary>
        ''' A key fires and shows as enabled only when its entry is True; after mcntFP_Init every
        ''' entry is False.
        ''' </summary>
        Public mcntFPintF_FUNC(C_intMAX) As Boolean     'キー有効
        Public mcntFPstrL_NAME(C_intMAX) As String      'キー名(F1 など)
        Public mcntFPstrB_NAME(C_intMAX) As String      'ボタン表示
        Public mcntFPcolBColor(C_intMAX) As Color       '背景色
        Public mcntFPcolFColor(C_intMAX) As Color       '文字色
        Public mcntFPstrMsg As String = ""              'メッセージ
        ''' <summary>
        ''' Read only when cntsubFP_Disp(6) is called; a maximum of 0 or less hides the bar.
        ''' </summary>
        Public mcntFPintPbar(1) As Integer              'プログレスバー 0:最大値 1:値

        ''' <summary>
        ''' Carries the logical key 1–24, already offset for the Shift face.
        ''' </summary>
        Public Event cntFkey_Down(ByVal intKey As Integer)
        Public Event cntFkey_Mouse(ByVal blnOn As Boolean, ByVal intKey As Integer)

        ''' <summary>
        ''' Chooses which half of the arrays the 12 buttons show; on face 2, button position n
        ''' stands for key n+12.
        ''' </summary>
        Private mint面 As Integer = 1                   '1:通常 2:Shift
        ''' <summary>
        ''' Indices 1–12 hold the controls; index 0 stays Nothing.
        ''' </summary>
        Private mlblKey(12) As Label
        Private mbtnKey(12) As Button
        Private mlblMsg As Label
        Private mpbrBar As ProgressBar
#End Region

        Public Sub New()
            Dim intI As Integer
            ' Setting Size here raises OnResize before the buttons exist, which is why OnResize
            ' checks mbtnKey(1).
            Me.Size = New Size(1012, 100)
            Me.TabStop = False
            mlblMsg = New Label With {.Name = "lblMsg", .AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
            mpbrBar = New ProgressBar With {.Name = "pbrBar", .Visible = False}
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mpbrBar)
            For intI = 1 To 12
                mlblKey(intI) = New Label With {.Name = "lblF" & intI, .AutoSize = False, .TextAlign = ContentAlignment.MiddleCenter}
                ' Tag holds the button position 1–12, which FncBtnKey turns into a logical key.
                mbtnKey(intI) = New Button With {.Name = "btnF" & intI, .Tag = intI, .TabStop = False}
                AddHandler mbtnKey(intI).Click, AddressOf subBtn_Click
                AddHandler mbtnKey(intI).MouseEnter, AddressOf subBtn_MouseEnter
                AddHandler mbtnKey(intI).MouseLeave, AddressOf subBtn_MouseLeave
                Me.Controls.Add(mlblKey(intI))
                Me.Controls.Add(mbtnKey(intI))
            Next
            ' Arrays and texts are set before the first layout.
            mcntFP_Init()
            subLayout()
        End Sub

#Region " 初期化・表示 "
        '**********************************************************
        '*　処理概要： 全キーを無効・既定表示に戻す
        '**********************************************************
        Public Sub mcntFP_Init()
            Dim intI As Integer
            ' ReDim replaces the arrays, so any array reference a caller kept is no longer the one
            ' being displayed.
            ReDim mcntFPintF_FUNC(C_intMAX), mcntFPstrL_NAME(C_intMAX), mcntFPstrB_NAME(C_intMAX)
            ReDim mcntFPcolBColor(C_intMAX), mcntFPcolFColor(C_intMAX), mcntFPintPbar(1)
            For intI = 0 To C_intMAX
                ' Example: index 13 gives ((12 Mod 12) + 1) = F1, and index 24 gives F12, so the
                ' Shift face reuses the F1–F12 names.
                mcntFPstrL_NAME(intI) = If(intI = 0, "", "F" & (((intI - 1) Mod 12) + 1))
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = SystemColors.Control
                mcntFPcolFColor(intI) = SystemColors.ControlText
            Next
            mcntFPstrMsg = ""
            mint面 = 1
            ' Redraws the normal face, clears the message and hides the bar, since its maximum is
            ' now 0.
            cntsubFP_Disp(1)
            cntsubFP_Disp(5)
            cntsubFP_Disp(6)
        End Sub

        '**********************************************************
        '*　処理概要： 表示 1:F1～F12 2:Shift面 5:メッセージ 6:プログレスバー
        '**********************************************************
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            ' Modes other than 1, 2, 5 and 6 do nothing; changes to the public arrays show only
            ' after the matching mode is called.
            Select Case intMode
                Case 1, 2
                    mint面 = intMode
                    subKey表示()
                Case 5
                    mlblMsg.Text = If(mcntFPstrMsg, "")
                Case 6
                    Dim intMax As Integer = FncVal(mcntFPintPbar, 0)
                    If intMax <= 0 Then
                        mpbrBar.Visible = False
                    Else
                        mpbrBar.Minimum = 0
                        mpbrBar.Maximum = intMax
                        ' Value is clamped to 0..max; with max 50, a value of 80 shows 50 and −3
                        ' shows 0.
                        mpbrBar.Value = Math.Min(Math.Max(FncVal(mcntFPintPbar, 1), 0), intMax)
                        mpbrBar.Visible = True
                    End If
            End Select
        End Sub

        Private Sub subKey表示()
            Dim intI, intN As Integer
            For intI = 1 To 12
                ' Example: on face 2, button position 3 shows key 15.
                intN = intI + If(mint面 = 2, 12, 0)
                mlblKey(intI).Text = FncStr(mcntFPstrL_NAME, intN)
                mbtnKey(intI).Text = FncStr(mcntFPstrB_NAME, intN)
                If FncOn(intN) Then
                    mbtnKey(intI).Enabled = True
                    ' A colour left as Color.Empty falls back to the system default.
                    mbtnKey(intI).BackColor = FncCol(mcntFPcolBColor, intN, SystemColors.Control)
                    mbtnKey(intI).ForeColor = FncCol(mcntFPcolFColor, intN, SystemColors.ControlText)
                Else
                    '無効キーはグレー表示
                    mbtnKey(intI).Enabled = False
                    mbtnKey(intI).BackColor = Color.Gainsboro
                    mbtnKey(intI).ForeColor = Color.Gray
                End If
            Next
        End Sub

        Private Sub subLayout()
            Dim intI, intX As Integer
            ' Example: client width 1012 gives (1012 − 24) \ 12 − 2 = 80 pixels per key, and never
            ' less than 10.
            Dim intW As Integer = Math.Max((Me.ClientSize.Width - 4 - 2 * 10) \ 12 - 2, 10)
            ' The message label takes the left two thirds of the width and the progress bar the
            ' right third.
            mlblMsg.SetBounds(4, 2, Math.Max(Me.ClientSize.Width * 2 \ 3 - 8, 10), 22)
            mpbrBar.SetBounds(Me.ClientSize.Width * 2 \ 3, 4, Math.Max(Me.ClientSize.Width \ 3 - 6, 10), 18)
            For intI = 1 To 12
                '4キー毎に間を空ける
                intX = 2 + (intI - 1) * (intW + 2) + ((intI - 1) \ 4) * 10
                mlblKey(intI).SetBounds(intX, 26, intW, 16)
                ' Buttons fill the remaining height: 100 − 46 = 54 pixels at the default size.
                mbtnKey(intI).SetBounds(intX, 42, intW, Math.Max(Me.ClientSize.Height - 46, 10))
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' Skips layout during construction, before the key controls exist.
            If mbtnKey(1) IsNot Nothing Then subLayout()
        End Sub
#End Region

#Region " キー操作 "
        '**********************************************************
        '*　処理概要： キー n が有効なら cntFkey_Down(n) を発生させる
        '**********************************************************
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' Public entry point, also used by button clicks; a disabled or out-of-range key
            ' raises nothing.
            If FncOn(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Function FncBtnKey(ByVal sender As Object) As Integer
            ' Tag plus 12 on the Shift face gives the logical key 1–24.
            Return CInt(CType(sender, Control).Tag) + If(mint面 = 2, 12, 0)
        End Function

        Private Sub subBtn_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(FncBtnKey(sender))
        End Sub

        Private Sub subBtn_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(True, FncBtnKey(sender))
        End Sub

        Private Sub subBtn_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, FncBtnKey(sender))
        End Sub
#End Region

#Region " 配列参照(範囲外・未設定を吸収) "
        Private Function FncOn(ByVal intN As Integer) As Boolean
            ' Accepts only 1 to the array's upper bound whose flag is True, so key 0 never fires.
            Return intN >= 1 AndAlso mcntFPintF_FUNC IsNot Nothing AndAlso intN <= UBound(mcntFPintF_FUNC) AndAlso mcntFPintF_FUNC(intN)
        End Function

        Private Shared Function FncStr(ByVal strA() As String, ByVal intN As Integer) As String
            ' An index past the array or a Nothing array gives an empty text instead of an
            ' exception.
            If strA Is Nothing OrElse intN > UBound(strA) Then Return ""
            Return If(strA(intN), "")
        End Function

        Private Shared Function FncCol(ByVal colA() As Color, ByVal intN As Integer, ByVal colDef As Color) As Color
            ' A missing entry or Color.Empty returns the default colour passed in.
            If colA Is Nothing OrElse intN > UBound(colA) OrElse colA(intN).IsEmpty Then Return colDef
            Return colA(intN)
        End Function

        Private Shared Function FncVal(ByVal intA() As Integer, ByVal intN As Integer) As Integer
            ' A missing entry returns 0, which hides the progress bar.
            If intA Is Nothing OrElse intN > UBound(intA) Then Return 0
            Return intA(intN)
        End Function
#End Region

    End Class

End Namespace
