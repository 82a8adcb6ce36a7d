''' <summary>
''' A GrapeCity MultiRow template listed in the toolbox, set up by InitializeComponent when
''' constructed.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class MrsYosan
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()
    End Sub

End Class
