' Constructs this partial class and builds its components by calling InitializeComponent.
Imports GrapeCity.Win.MultiRow

Partial Public Class MrsYosan_Day
    Public Sub New()

        ' この呼び出しは、コンポーネント デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

End Class
