Option Explicit On

Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.NnsTextBox

    '**********************************************************
    '*　処理概要： 入力チェック付きテキストボックス
    '*　　　　　： 終了時チェック(数値・年月・カナ名)、バイト数制限、
    '*　　　　　： Enter で次項目へ、フォーカス取得時の全選択
    '**********************************************************
    Public Class NnsTextBox
        Inherits System.Windows.Forms.TextBox

#Region " 列挙 "
        '入力モード
        Public Enum USE_MODE
            なし = 0
            数値 = 1
            年月 = 2
            カナ名 = 3
            全角 = 4
        End Enum

        '入力文字モード
        Public Enum CHAR_MODE
            すべて = 0
            全許可 = 1
        End Enum
#End Region

#Region " 変数 "
        '最後の終了時チェックでエラーだったか(全ボックス共通)
        Public Shared NnsErrValueSh As Boolean

        Private Shared msencSJIS As Encoding = Encoding.GetEncoding("Shift_JIS")
        ''' <summary>
        ''' Reset in OnEnter and set by the first of OnLeave/OnLostFocus. Leaving the box therefore
        ''' runs the check and shows any message once, even though both events fire.
        ''' </summary>
        Private mblnChk済 As Boolean        '今回のフォーカス喪失でチェック済み
#End Region

#Region " プロパティ "
        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.すべて
        Public Property NnsMode As USE_MODE = USE_MODE.なし
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        ''' <summary>
        ''' Holds the result for this box only, while NnsErrValueSh holds the result of whichever
        ''' box was checked last.
        ''' </summary>
        Public Property NnsErrValue As Boolean
        ''' <summary>
        ''' When False, the exit check never runs and both error flags keep their previous values.
        ''' </summary>
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        ''' <summary>
        ''' A value of 0 or less turns the byte limit off for both typing and pasting.
        ''' </summary>
        Public Property NnsMaxByte As Integer
        ''' <summary>
        ''' Both bounds default to 0, so a numeric box that does not set them accepts only 0 (blank
        ''' still passes).
        ''' </summary>
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean
#End Region

#Region " バイト数 "
        '**********************************************************
        '*　処理概要： Shift_JIS でのバイト数
        '**********************************************************
        Public Shared Function FncByte数(ByVal strVal As String) As Integer
            ' Nothing and "" count as 0. In Shift_JIS, ASCII and half-width katakana take 1 byte
            ' and most full-width characters take 2.
            If String.IsNullOrEmpty(strVal) Then Return 0
            Return msencSJIS.GetByteCount(strVal)
        End Function

        '指定バイト数に収まるよう切り詰める
        Private Function FncByteCut(ByVal strVal As String, ByVal intMax As Integer) As String
            Dim intLen As Integer = 0
            ' Grows the kept prefix one character at a time while it still fits. For example,
            ' "あいう" with a limit of 5 keeps "あい" (4 bytes), since adding "う" would make 6.
            Do While intLen < strVal.Length AndAlso FncByte数(strVal.Substring(0, intLen + 1)) <= intMax
                intLen += 1
            Loop
            Return strVal.Substring(0, intLen)
        End Function

        '選択範囲を strIns で置き換えた後のテキスト
        Private Function Fnc置換後(ByVal strIns As String) As String
            ' Gives the text as if the selection were replaced, so the byte count allows for
            ' overwritten characters. With "", it is the text with the selection removed.
            Return Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, strIns)
        End Function
#End Region

#Region " 入力制御 "
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            'NnsMaxByte を超える入力は受け付けない
            If NnsMaxByte > 0 AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not Me.ReadOnly Then
                ' Control characters such as Backspace always pass. With a limit of 4 and Text
                ' "ab", typing "あ" gives 4 bytes and is accepted; a following "c" would give 5 and
                ' is dropped.
                If FncByte数(Fnc置換後(e.KeyChar.ToString())) > NnsMaxByte Then e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            '貼り付けは NnsMaxByte に収まる分だけ
            If NnsMaxByte > 0 AndAlso Not Me.ReadOnly AndAlso _
               (keyData = (Keys.Control Or Keys.V) OrElse keyData = (Keys.Shift Or Keys.Insert)) Then
                Dim strClip As String = ""
                Try
                    ' Clipboard access can throw when another program holds it; that case is
                    ' treated as nothing to paste.
                    If Clipboard.ContainsText() Then strClip = Clipboard.GetText()
                Catch ex As Exception
                    strClip = ""
                End Try
                ' Line breaks are removed so that a multi-line clip pastes as one line.
                strClip = strClip.Replace(vbCr, "").Replace(vbLf, "")
                ' Counts the bytes still free once the selection is removed. With limit 10 and
                ' Text "abcdef" with "cd" selected, "abef" (4) leaves 6, so "あいうえ" (8) is cut to
                ' "あいう". Math.Max keeps this at 0 when the text is already over the limit.
                Dim intRest As Integer = NnsMaxByte - FncByte数(Fnc置換後(""))
                Me.SelectedText = FncByteCut(strClip, Math.Max(intRest, 0))
                ' True tells the framework the key is handled, so the normal paste does not also
                ' run.
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            ' The base call runs first, so a KeyDown handler can set Handled and keep Enter for
            ' itself.
            MyBase.OnKeyDown(e)
            'Enter で次のコントロールへ(Shift+Enter で前へ)
            If Not e.Handled AndAlso e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Not Me.Multiline Then
                e.Handled = True
                e.SuppressKeyPress = True
                ' Moves within the form, or within the parent when the box is not on a form. The
                ' arguments are: forward unless Shift is held, tab stops only, nested controls
                ' included, and wrap at the end.
                Dim conP As Control = If(CType(Me.FindForm(), Control), Me.Parent)
                If conP IsNot Nothing Then conP.SelectNextControl(Me, Not e.Shift, True, True, True)
            End If
        End Sub
#End Region

#Region " フォーカス "
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            mblnChk済 = False
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            If NnsSelAll Then Me.SelectAll()
            MyBase.OnGotFocus(e)
        End Sub

        'チェックしてからフォームの Leave/LostFocus を動かす(先に来た方でチェック)
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ' Checking before the base call lets the form's Leave/LostFocus handlers read an
            ' NnsErrValue that is already set.
            sub終了チェック()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            sub終了チェック()
            MyBase.OnLostFocus(e)
        End Sub
#End Region

#Region " 終了時チェック "
        '**********************************************************
        '*　処理概要： 終了時チェック。エラーなら NnsErrValue/NnsErrValueSh を立て NnsMsg を表示
        '**********************************************************
        Private Sub sub終了チェック()
            If Not NnsExitCheck OrElse mblnChk済 Then Exit Sub
            mblnChk済 = True

            Dim blnOK As Boolean = FncChk入力(Me.Text)
            NnsErrValue = Not blnOK
            NnsErrValueSh = Not blnOK
            If Not blnOK AndAlso Not String.IsNullOrEmpty(NnsMsg) Then
                MsgBox(NnsMsg, MsgBoxStyle.Exclamation)
            End If
        End Sub

        '**********************************************************
        '*　処理概要： モード別の入力内容チェック(空欄はエラーにしない)
        '*　戻　り値： True:正常 False:エラー
        '**********************************************************
        Public Function FncChk入力(ByVal strVal As String) As Boolean
            ' Blank, spaces-only or Nothing input passes in every mode.
            Dim strW As String = If(strVal, "").Trim()
            If strW = "" Then Return True

            Select Case NnsMode
                Case USE_MODE.数値
                    Dim decW As Decimal
                    ' Commas are dropped, and the rest is parsed invariantly with only a sign and
                    ' a decimal point allowed. So "1,234.5" becomes 1234.5, while "1 234" fails.
                    strW = strW.Replace(",", "")
                    If Not Decimal.TryParse(strW, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, _
                                            CultureInfo.InvariantCulture, decW) Then Return False
                    ' A minus sign needs Nnsﾏｲﾅｽ, even for "-0". The range check is inclusive at
                    ' both ends.
                    If strW.StartsWith("-") AndAlso Not Nnsﾏｲﾅｽ Then Return False
                    Return decW >= NnsMinValue AndAlso decW <= NnsMaxValue

                Case USE_MODE.年月
                    'yyyyMM または yyyy/MM
                    Dim mW As Match = Regex.Match(strW, "^([0-9]{4})/?([0-9]{2})$")
                    If Not mW.Success Then Return False
                    Dim intM As Integer = CInt(mW.Groups(2).Value)
                    Return CInt(mW.Groups(1).Value) >= 1 AndAlso intM >= 1 AndAlso intM <= 12

                Case Else
                    'カナ名 他は何でも可
                    Return True
            End Select
        End Function
#End Region

    End Class

End Namespace
