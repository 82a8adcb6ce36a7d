Option Strict On
Option Explicit On

Namespace Global.cls共通

    ''' <summary>
    ''' 担当者パスワードの入力画面(モーダル)。OK で入力値を mintPassWord へ、取消しでは 0。
    ''' 同じインスタンスを何度でも ShowDialog できる(表示の度に入力を消す)。
    ''' </summary>
    Public Class mFrmPassWord
        Inherits Form

        ''' <summary>
        ''' Zero means no password: cancel, any close that is not OK, and OK with an empty box all
        ''' give 0.
        ''' </summary>
        Public mintPassWord As Integer          '入力されたパスワード(取消し時 0)

        Friend WithEvents lblPassWord As New Label
        Friend WithEvents txtPassWord As New TextBox
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnCancel As New Button

        Public Sub New()
            Name = "mFrmPassWord"
            Text = "パスワード入力"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(300, 100)

            With lblPassWord
                .Name = "lblPassWord"
                .Text = "パスワード:"
                .AutoSize = True
                .Location = New Point(16, 22)
            End With
            With txtPassWord
                .Name = "txtPassWord"
                .Location = New Point(110, 18)
                .Size = New Size(170, 23)
                ' At most nine digits, so the largest typed value, 999999999, fits in Integer and
                ' TryParse in btnOK_Click cannot overflow on typed input.
                .MaxLength = 9
                .PasswordChar = "*"c
                .TabIndex = 0
            End With
            With btnOK
                .Name = "btnOK"
                .Text = "OK"
                .Location = New Point(110, 60)
                .Size = New Size(80, 28)
                .TabIndex = 1
            End With
            With btnCancel
                .Name = "btnCancel"
                .Text = "キャンセル"
                .Location = New Point(200, 60)
                .Size = New Size(80, 28)
                .TabIndex = 2
            End With
            Controls.AddRange(New Control() {lblPassWord, txtPassWord, btnOK, btnCancel})
            ' Enter clicks OK and Esc clicks Cancel through these form properties.
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        '表示の度に前回の入力を消す
        Private Sub mFrmPassWord_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
            ' Runs on each show of a reused instance; hiding also raises this event, and the check
            ' skips it.
            If Visible Then
                mintPassWord = 0
                txtPassWord.Text = ""
                ActiveControl = txtPassWord
            End If
        End Sub

        '数字だけ受け付ける
        Private Sub txtPassWord_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPassWord.KeyPress
            ' Control characters pass so Backspace and clipboard shortcuts work; pasted text is
            ' not filtered here, and non-digit text then parses to 0 on OK.
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            If Not Integer.TryParse(txtPassWord.Text.Trim(), mintPassWord) Then mintPassWord = 0
            ' Setting DialogResult closes the modal dialog; the buttons have no DialogResult of
            ' their own.
            DialogResult = DialogResult.OK
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            mintPassWord = 0
            DialogResult = DialogResult.Cancel
        End Sub

        '× や Esc で閉じた時も 0
        Private Sub mFrmPassWord_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            ' OK is the only result that keeps the parsed value.
            If DialogResult <> DialogResult.OK Then mintPassWord = 0
        End Sub

    End Class

End Namespace
