Option Explicit On

Namespace Global.cntHaedPanel

    '**********************************************************
    '*　処理概要： ヘッダーパネル(画面上部)
    '*　　　　　： 0:タイトル 1:プログラム 2:バージョン 3,4:店舗 5,6:端末 7,8:担当者 9:担当者名
    '**********************************************************
    Public Class cntHeadPanel
        Inherits System.Windows.Forms.UserControl

#Region " 変数 "
        ''' <summary>
        ''' Highest label index; the panel holds C_intMAX + 1 = 10 labels, slots 0 to 9 as listed in
        ''' the class header.
        ''' </summary>
        Public Const C_intMAX As Integer = 9
        ''' <summary>
        ''' Text for each label slot; writing here does not change the screen until mcntHP_Disp
        ''' runs. Because the array is public it can be replaced or resized, which is why
        ''' mcntHP_Disp checks it for Nothing and for length.
        ''' </summary>
        Public mcntHP_NAME(C_intMAX) As String

        Private mlblName(C_intMAX) As Label
#End Region

        Public Sub New()
            Dim intI As Integer
            ' The size is set before any label exists, so the OnResize this raises must skip
            ' layout; see the guard in OnResize.
            Me.Size = New Size(1012, 96)
            Me.TabStop = False
            For intI = 0 To C_intMAX
                mlblName(intI) = New Label With {.Name = "lblHP" & intI, .AutoSize = False, _
                                                 .BackColor = Color.Transparent, .TextAlign = ContentAlignment.MiddleLeft}
                Me.Controls.Add(mlblName(intI))
            Next
            mlblName(0).Font = New Font(Me.Font.FontFamily, 20.0!, FontStyle.Bold)
            mlblName(2).TextAlign = ContentAlignment.MiddleRight
            ' Clearing runs before the first layout so every label starts with empty text.
            mcntHP_Init()
            subLayout()
        End Sub

#Region " 初期化・表示 "
        '**********************************************************
        '*　処理概要： 表示内容を空にする
        '**********************************************************
        Public Sub mcntHP_Init()
            ' ReDim replaces any array assigned from outside, restoring exactly C_intMAX + 1
            ' slots, each then set to an empty string.
            ReDim mcntHP_NAME(C_intMAX)
            For intI As Integer = 0 To C_intMAX
                mcntHP_NAME(intI) = ""
            Next
            mcntHP_Disp()
        End Sub

        '**********************************************************
        '*　処理概要： mcntHP_NAME をラベルに表示する
        '**********************************************************
        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To C_intMAX
                If mcntHP_NAME IsNot Nothing AndAlso intI <= UBound(mcntHP_NAME) Then
                    mlblName(intI).Text = If(mcntHP_NAME(intI), "")
                Else
                    mlblName(intI).Text = ""
                End If
            Next
        End Sub

        Private Sub subLayout()
            Dim intW As Integer = Me.ClientSize.Width
            ' Bottom-row labels sit 30 pixels above the bottom edge but never higher than y = 50;
            ' at the default height of 96 this gives y = 66.
            Dim intY As Integer = Math.Max(Me.ClientSize.Height - 30, 50)
            ' Positions follow the client width: at 1012 the title is 752 wide, the program label
            ' starts at 762 and the version at 884. The title width and the last label's width are
            ' floored at 10.
            mlblName(0).SetBounds(8, 6, Math.Max(intW - 260, 10), 40)      'タイトル
            mlblName(1).SetBounds(intW - 250, 6, 120, 20)                  'プログラム
            mlblName(2).SetBounds(intW - 128, 6, 120, 20)                  'バージョン
            '左下は画面側の処理区分表示が重なるので右へ寄せる
            mlblName(3).SetBounds(290, intY, 80, 22)                       '店舗
            mlblName(4).SetBounds(370, intY, 70, 22)
            mlblName(5).SetBounds(450, intY, 80, 22)                       '端末
            mlblName(6).SetBounds(530, intY, 70, 22)
            mlblName(7).SetBounds(610, intY, 70, 22)                       '担当者
            mlblName(8).SetBounds(680, intY, 70, 22)
            mlblName(9).SetBounds(752, intY, Math.Max(intW - 760, 10), 22)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' The last label is created last in the constructor, so while it is Nothing the labels
            ' are not all ready and layout is skipped.
            If mlblName(C_intMAX) IsNot Nothing Then subLayout()
        End Sub
#End Region

    End Class

End Namespace
