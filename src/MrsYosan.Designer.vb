<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MrsYosan
    Inherits GrapeCity.Win.MultiRow.Template

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Component は Component デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Component デザイナーで必要です。
    'Component デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Border5 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle56 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border6 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border7 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border8 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border10 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border11 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border12 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border13 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border14 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border15 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border16 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle10 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border17 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border18 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle12 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border19 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border20 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle14 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border21 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle15 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border22 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle16 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border23 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle17 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border24 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle18 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border25 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle19 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border26 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle20 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border4 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle21 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border9 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle57 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle58 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle59 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle60 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle61 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle62 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle63 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle64 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle22 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border27 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle23 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border1 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle24 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border2 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle25 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border3 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle26 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border28 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle27 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border29 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle28 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border30 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle29 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border31 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle30 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border32 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle31 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border33 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle32 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border34 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle33 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle34 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle35 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border35 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Dim CellStyle36 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim Border36 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection
        Me.ColumnHeaderCell1 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell2 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell3 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell4 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell5 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell6 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell7 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell8 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell9 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell10 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell11 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell12 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell13 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell14 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell15 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell16 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell17 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell18 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell19 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.ColumnHeaderCell20 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.CD = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.NM = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.URIAGE_ZEN = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.SIIRE_ZEN = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.ARARI_ZEN = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.ZAIKO_ZEN = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.HIWARI = New GrapeCity.Win.MultiRow.ButtonCell
        Me.TextBoxCell1 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.URIAGE_YSO = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.URIAGE = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.SIIRE_YSO = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.SIIRE = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.ARARI_YSO = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.ARARI = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.ZAIKO_YSO = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.ZAIKO = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.LINE = New GrapeCity.Win.MultiRow.RowHeaderCell
        Me.BAIHEN_ZEN = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.BAIHEN_YSO = New GrapeCity.Win.MultiRow.NumericUpDownCell
        Me.BAIHEN = New GrapeCity.Win.MultiRow.NumericUpDownCell
        '
        'Row
        '
        Border5.Outline = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.Black)
        Me.Row.Border = Border5
        Me.Row.Cells.Add(Me.CD)
        Me.Row.Cells.Add(Me.NM)
        Me.Row.Cells.Add(Me.URIAGE_ZEN)
        Me.Row.Cells.Add(Me.SIIRE_ZEN)
        Me.Row.Cells.Add(Me.ARARI_ZEN)
        Me.Row.Cells.Add(Me.ZAIKO_ZEN)
        Me.Row.Cells.Add(Me.HIWARI)
        Me.Row.Cells.Add(Me.TextBoxCell1)
        Me.Row.Cells.Add(Me.URIAGE_YSO)
        Me.Row.Cells.Add(Me.URIAGE)
        Me.Row.Cells.Add(Me.SIIRE_YSO)
        Me.Row.Cells.Add(Me.SIIRE)
        Me.Row.Cells.Add(Me.ARARI_YSO)
        Me.Row.Cells.Add(Me.ARARI)
        Me.Row.Cells.Add(Me.ZAIKO_YSO)
        Me.Row.Cells.Add(Me.ZAIKO)
        Me.Row.Cells.Add(Me.LINE)
        Me.Row.Cells.Add(Me.BAIHEN_ZEN)
        Me.Row.Cells.Add(Me.BAIHEN_YSO)
        Me.Row.Cells.Add(Me.BAIHEN)
        Me.Row.Height = 40
        '
        'ColumnHeaderSection1
        '
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell5)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell6)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell7)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell8)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell9)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell10)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell11)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell12)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell13)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell14)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell15)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell16)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell17)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell18)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell19)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell20)
        Me.ColumnHeaderSection1.Height = 44
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        '
        'ColumnHeaderCell1
        '
        Me.ColumnHeaderCell1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell1.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell1.Location = New System.Drawing.Point(23, 0)
        Me.ColumnHeaderCell1.Name = "ColumnHeaderCell1"
        Me.ColumnHeaderCell1.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell1.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell1.Size = New System.Drawing.Size(83, 22)
        CellStyle56.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle56.Border = Border6
        CellStyle56.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle56.ForeColor = System.Drawing.SystemColors.Info
        CellStyle56.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle56.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle56.TextAngle = 0.0!
        CellStyle56.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle56.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle56.TextIndent = 0
        CellStyle56.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell1.Style = CellStyle56
        Me.ColumnHeaderCell1.TabIndex = 0
        Me.ColumnHeaderCell1.Value = "コード"
        '
        'ColumnHeaderCell2
        '
        Me.ColumnHeaderCell2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell2.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell2.Location = New System.Drawing.Point(106, 0)
        Me.ColumnHeaderCell2.Name = "ColumnHeaderCell2"
        Me.ColumnHeaderCell2.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell2.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell2.Size = New System.Drawing.Size(145, 22)
        CellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle1.Border = Border7
        CellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle1.ForeColor = System.Drawing.SystemColors.Info
        CellStyle1.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle1.TextAngle = 0.0!
        CellStyle1.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle1.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle1.TextIndent = 0
        CellStyle1.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell2.Style = CellStyle1
        Me.ColumnHeaderCell2.TabIndex = 0
        Me.ColumnHeaderCell2.Value = "コード名"
        '
        'ColumnHeaderCell3
        '
        Me.ColumnHeaderCell3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell3.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell3.Location = New System.Drawing.Point(251, 0)
        Me.ColumnHeaderCell3.Name = "ColumnHeaderCell3"
        Me.ColumnHeaderCell3.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell3.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell3.Size = New System.Drawing.Size(140, 22)
        CellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle2.Border = Border8
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.ForeColor = System.Drawing.SystemColors.Info
        CellStyle2.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle2.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle2.TextAngle = 0.0!
        CellStyle2.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle2.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle2.TextIndent = 0
        CellStyle2.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell3.Style = CellStyle2
        Me.ColumnHeaderCell3.TabIndex = 0
        Me.ColumnHeaderCell3.Value = "昨年売上実績"
        '
        'ColumnHeaderCell4
        '
        Me.ColumnHeaderCell4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell4.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell4.Location = New System.Drawing.Point(391, 0)
        Me.ColumnHeaderCell4.Name = "ColumnHeaderCell4"
        Me.ColumnHeaderCell4.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell4.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell4.Size = New System.Drawing.Size(140, 22)
        CellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle3.Border = Border10
        CellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle3.ForeColor = System.Drawing.SystemColors.Info
        CellStyle3.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle3.TextAngle = 0.0!
        CellStyle3.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle3.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle3.TextIndent = 0
        CellStyle3.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell4.Style = CellStyle3
        Me.ColumnHeaderCell4.TabIndex = 0
        Me.ColumnHeaderCell4.Value = "昨年仕入実績"
        '
        'ColumnHeaderCell5
        '
        Me.ColumnHeaderCell5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell5.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell5.Location = New System.Drawing.Point(531, 0)
        Me.ColumnHeaderCell5.Name = "ColumnHeaderCell5"
        Me.ColumnHeaderCell5.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell5.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell5.Size = New System.Drawing.Size(140, 22)
        CellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle4.Border = Border11
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.ForeColor = System.Drawing.SystemColors.Info
        CellStyle4.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle4.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle4.TextAngle = 0.0!
        CellStyle4.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle4.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle4.TextIndent = 0
        CellStyle4.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell5.Style = CellStyle4
        Me.ColumnHeaderCell5.TabIndex = 0
        Me.ColumnHeaderCell5.Value = "昨年粗利実績"
        '
        'ColumnHeaderCell6
        '
        Me.ColumnHeaderCell6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell6.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell6.Location = New System.Drawing.Point(671, 0)
        Me.ColumnHeaderCell6.Name = "ColumnHeaderCell6"
        Me.ColumnHeaderCell6.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell6.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell6.Size = New System.Drawing.Size(140, 22)
        CellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle5.Border = Border12
        CellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle5.ForeColor = System.Drawing.SystemColors.Info
        CellStyle5.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle5.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle5.TextAngle = 0.0!
        CellStyle5.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle5.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle5.TextIndent = 0
        CellStyle5.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell6.Style = CellStyle5
        Me.ColumnHeaderCell6.TabIndex = 0
        Me.ColumnHeaderCell6.Value = "昨年在庫実績"
        '
        'ColumnHeaderCell7
        '
        Me.ColumnHeaderCell7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell7.Location = New System.Drawing.Point(951, 0)
        Me.ColumnHeaderCell7.Name = "ColumnHeaderCell7"
        Me.ColumnHeaderCell7.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell7.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell7.Size = New System.Drawing.Size(44, 44)
        CellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle6.Border = Border13
        CellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle6.ForeColor = System.Drawing.SystemColors.Info
        CellStyle6.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle6.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle6.TextAngle = 0.0!
        CellStyle6.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle6.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle6.TextIndent = 0
        CellStyle6.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell7.Style = CellStyle6
        Me.ColumnHeaderCell7.TabIndex = 0
        Me.ColumnHeaderCell7.Value = "(日別)"
        '
        'ColumnHeaderCell8
        '
        Me.ColumnHeaderCell8.Location = New System.Drawing.Point(23, 22)
        Me.ColumnHeaderCell8.Name = "ColumnHeaderCell8"
        Me.ColumnHeaderCell8.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell8.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell8.Size = New System.Drawing.Size(228, 22)
        CellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CellStyle7.Border = Border14
        CellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle7.ForeColor = System.Drawing.SystemColors.GrayText
        CellStyle7.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle7.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        CellStyle7.TextAngle = 0.0!
        CellStyle7.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle7.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle7.TextIndent = 0
        CellStyle7.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell8.Style = CellStyle7
        Me.ColumnHeaderCell8.TabIndex = 0
        Me.ColumnHeaderCell8.Value = "    "
        '
        'ColumnHeaderCell9
        '
        Me.ColumnHeaderCell9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell9.GutterStyles = CType((GrapeCity.Win.MultiRow.GutterStyles.Left Or GrapeCity.Win.MultiRow.GutterStyles.Bottom), GrapeCity.Win.MultiRow.GutterStyles)
        Me.ColumnHeaderCell9.Location = New System.Drawing.Point(251, 22)
        Me.ColumnHeaderCell9.Name = "ColumnHeaderCell9"
        Me.ColumnHeaderCell9.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell9.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell9.Size = New System.Drawing.Size(40, 22)
        CellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle8.Border = Border15
        CellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle8.ForeColor = System.Drawing.SystemColors.Info
        CellStyle8.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle8.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle8.TextAngle = 0.0!
        CellStyle8.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle8.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle8.TextIndent = 0
        CellStyle8.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell9.Style = CellStyle8
        Me.ColumnHeaderCell9.TabIndex = 0
        Me.ColumnHeaderCell9.Value = "予想(%)"
        '
        'ColumnHeaderCell10
        '
        Me.ColumnHeaderCell10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell10.Location = New System.Drawing.Point(291, 22)
        Me.ColumnHeaderCell10.Name = "ColumnHeaderCell10"
        Me.ColumnHeaderCell10.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell10.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell10.Size = New System.Drawing.Size(100, 22)
        CellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle9.Border = Border16
        CellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle9.ForeColor = System.Drawing.SystemColors.Info
        CellStyle9.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle9.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle9.TextAngle = 0.0!
        CellStyle9.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle9.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle9.TextIndent = 0
        CellStyle9.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell10.Style = CellStyle9
        Me.ColumnHeaderCell10.TabIndex = 0
        Me.ColumnHeaderCell10.Value = "本年売上"
        '
        'ColumnHeaderCell11
        '
        Me.ColumnHeaderCell11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell11.GutterStyles = CType((GrapeCity.Win.MultiRow.GutterStyles.Left Or GrapeCity.Win.MultiRow.GutterStyles.Bottom), GrapeCity.Win.MultiRow.GutterStyles)
        Me.ColumnHeaderCell11.Location = New System.Drawing.Point(391, 22)
        Me.ColumnHeaderCell11.Name = "ColumnHeaderCell11"
        Me.ColumnHeaderCell11.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell11.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell11.Size = New System.Drawing.Size(40, 22)
        CellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle10.Border = Border17
        CellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle10.ForeColor = System.Drawing.SystemColors.Info
        CellStyle10.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle10.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle10.TextAngle = 0.0!
        CellStyle10.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle10.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle10.TextIndent = 0
        CellStyle10.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell11.Style = CellStyle10
        Me.ColumnHeaderCell11.TabIndex = 0
        Me.ColumnHeaderCell11.Value = "予想(%)"
        '
        'ColumnHeaderCell12
        '
        Me.ColumnHeaderCell12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell12.Location = New System.Drawing.Point(431, 22)
        Me.ColumnHeaderCell12.Name = "ColumnHeaderCell12"
        Me.ColumnHeaderCell12.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell12.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell12.Size = New System.Drawing.Size(100, 22)
        CellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle11.Border = Border18
        CellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle11.ForeColor = System.Drawing.SystemColors.Info
        CellStyle11.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle11.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle11.TextAngle = 0.0!
        CellStyle11.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle11.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle11.TextIndent = 0
        CellStyle11.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell12.Style = CellStyle11
        Me.ColumnHeaderCell12.TabIndex = 0
        Me.ColumnHeaderCell12.Value = "本年仕入"
        '
        'ColumnHeaderCell13
        '
        Me.ColumnHeaderCell13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell13.GutterStyles = CType((GrapeCity.Win.MultiRow.GutterStyles.Left Or GrapeCity.Win.MultiRow.GutterStyles.Bottom), GrapeCity.Win.MultiRow.GutterStyles)
        Me.ColumnHeaderCell13.Location = New System.Drawing.Point(531, 22)
        Me.ColumnHeaderCell13.Name = "ColumnHeaderCell13"
        Me.ColumnHeaderCell13.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell13.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell13.Size = New System.Drawing.Size(40, 22)
        CellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle12.Border = Border19
        CellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle12.ForeColor = System.Drawing.SystemColors.Info
        CellStyle12.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle12.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle12.TextAngle = 0.0!
        CellStyle12.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle12.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle12.TextIndent = 0
        CellStyle12.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell13.Style = CellStyle12
        Me.ColumnHeaderCell13.TabIndex = 0
        Me.ColumnHeaderCell13.Value = "予想(%)"
        '
        'ColumnHeaderCell14
        '
        Me.ColumnHeaderCell14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell14.Location = New System.Drawing.Point(571, 22)
        Me.ColumnHeaderCell14.Name = "ColumnHeaderCell14"
        Me.ColumnHeaderCell14.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell14.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell14.Size = New System.Drawing.Size(100, 22)
        CellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle13.Border = Border20
        CellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle13.ForeColor = System.Drawing.SystemColors.Info
        CellStyle13.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle13.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle13.TextAngle = 0.0!
        CellStyle13.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle13.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle13.TextIndent = 0
        CellStyle13.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell14.Style = CellStyle13
        Me.ColumnHeaderCell14.TabIndex = 0
        Me.ColumnHeaderCell14.Value = "本年粗利"
        '
        'ColumnHeaderCell15
        '
        Me.ColumnHeaderCell15.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell15.GutterStyles = CType((GrapeCity.Win.MultiRow.GutterStyles.Left Or GrapeCity.Win.MultiRow.GutterStyles.Bottom), GrapeCity.Win.MultiRow.GutterStyles)
        Me.ColumnHeaderCell15.Location = New System.Drawing.Point(671, 22)
        Me.ColumnHeaderCell15.Name = "ColumnHeaderCell15"
        Me.ColumnHeaderCell15.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell15.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell15.Size = New System.Drawing.Size(40, 22)
        CellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle14.Border = Border21
        CellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle14.ForeColor = System.Drawing.SystemColors.Info
        CellStyle14.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle14.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle14.TextAngle = 0.0!
        CellStyle14.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle14.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle14.TextIndent = 0
        CellStyle14.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell15.Style = CellStyle14
        Me.ColumnHeaderCell15.TabIndex = 0
        Me.ColumnHeaderCell15.Value = "予想(%)"
        '
        'ColumnHeaderCell16
        '
        Me.ColumnHeaderCell16.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell16.Location = New System.Drawing.Point(711, 22)
        Me.ColumnHeaderCell16.Name = "ColumnHeaderCell16"
        Me.ColumnHeaderCell16.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell16.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell16.Size = New System.Drawing.Size(100, 22)
        CellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle15.Border = Border22
        CellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle15.ForeColor = System.Drawing.SystemColors.Info
        CellStyle15.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle15.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle15.TextAngle = 0.0!
        CellStyle15.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle15.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle15.TextIndent = 0
        CellStyle15.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell16.Style = CellStyle15
        Me.ColumnHeaderCell16.TabIndex = 0
        Me.ColumnHeaderCell16.Value = "本年在庫"
        '
        'ColumnHeaderCell17
        '
        Me.ColumnHeaderCell17.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell17.Location = New System.Drawing.Point(0, 0)
        Me.ColumnHeaderCell17.Name = "ColumnHeaderCell17"
        Me.ColumnHeaderCell17.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell17.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell17.Size = New System.Drawing.Size(23, 44)
        CellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CellStyle16.Border = Border23
        CellStyle16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        CellStyle16.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle16.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle16.TextAngle = 0.0!
        CellStyle16.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle16.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle16.TextIndent = 0
        CellStyle16.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell17.Style = CellStyle16
        Me.ColumnHeaderCell17.TabIndex = 0
        '
        'ColumnHeaderCell18
        '
        Me.ColumnHeaderCell18.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell18.HoverDirection = GrapeCity.Win.MultiRow.HoverDirection.None
        Me.ColumnHeaderCell18.Location = New System.Drawing.Point(811, 0)
        Me.ColumnHeaderCell18.Name = "ColumnHeaderCell18"
        Me.ColumnHeaderCell18.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell18.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell18.Size = New System.Drawing.Size(140, 22)
        CellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle17.Border = Border24
        CellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle17.ForeColor = System.Drawing.SystemColors.Info
        CellStyle17.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle17.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle17.TextAngle = 0.0!
        CellStyle17.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle17.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle17.TextIndent = 0
        CellStyle17.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell18.Style = CellStyle17
        Me.ColumnHeaderCell18.TabIndex = 1
        Me.ColumnHeaderCell18.Value = "昨年売変実績"
        '
        'ColumnHeaderCell19
        '
        Me.ColumnHeaderCell19.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell19.GutterStyles = CType((GrapeCity.Win.MultiRow.GutterStyles.Left Or GrapeCity.Win.MultiRow.GutterStyles.Bottom), GrapeCity.Win.MultiRow.GutterStyles)
        Me.ColumnHeaderCell19.Location = New System.Drawing.Point(811, 22)
        Me.ColumnHeaderCell19.Name = "ColumnHeaderCell19"
        Me.ColumnHeaderCell19.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell19.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell19.Size = New System.Drawing.Size(40, 22)
        CellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle18.Border = Border25
        CellStyle18.Font = New System.Drawing.Font("MS UI Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle18.ForeColor = System.Drawing.SystemColors.Info
        CellStyle18.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle18.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle18.TextAngle = 0.0!
        CellStyle18.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle18.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle18.TextIndent = 0
        CellStyle18.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell19.Style = CellStyle18
        Me.ColumnHeaderCell19.TabIndex = 2
        Me.ColumnHeaderCell19.Value = "予想(%)"
        '
        'ColumnHeaderCell20
        '
        Me.ColumnHeaderCell20.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell20.Location = New System.Drawing.Point(851, 22)
        Me.ColumnHeaderCell20.Name = "ColumnHeaderCell20"
        Me.ColumnHeaderCell20.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell20.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell20.Size = New System.Drawing.Size(100, 22)
        CellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle19.Border = Border26
        CellStyle19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle19.ForeColor = System.Drawing.SystemColors.Info
        CellStyle19.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle19.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle19.TextAngle = 0.0!
        CellStyle19.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle19.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle19.TextIndent = 0
        CellStyle19.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.ColumnHeaderCell20.Style = CellStyle19
        Me.ColumnHeaderCell20.TabIndex = 3
        Me.ColumnHeaderCell20.Value = "本年売変"
        '
        'CD
        '
        Me.CD.Location = New System.Drawing.Point(23, 0)
        Me.CD.Name = "CD"
        Me.CD.Size = New System.Drawing.Size(83, 20)
        CellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Border4.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border4.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border4.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border4.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle20.Border = Border4
        CellStyle20.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle20.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle20.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle20.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.True
        CellStyle20.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle20.TextAngle = 0.0!
        CellStyle20.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle20.TextIndent = 0
        CellStyle20.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.False
        Me.CD.Style = CellStyle20
        Me.CD.TabIndex = 9
        Me.CD.TabStop = False
        '
        'NM
        '
        Me.NM.Location = New System.Drawing.Point(106, 0)
        Me.NM.Name = "NM"
        Me.NM.Size = New System.Drawing.Size(145, 20)
        CellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Border9.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border9.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border9.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border9.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle21.Border = Border9
        CellStyle21.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle21.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle21.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle21.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.True
        CellStyle21.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        CellStyle21.TextAngle = 0.0!
        CellStyle21.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle21.TextIndent = 0
        CellStyle21.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.False
        Me.NM.Style = CellStyle21
        Me.NM.TabIndex = 10
        Me.NM.TabStop = False
        '
        'URIAGE_ZEN
        '
        Me.URIAGE_ZEN.DataField = "URIAGE_ZEN"
        Me.URIAGE_ZEN.Location = New System.Drawing.Point(251, 0)
        Me.URIAGE_ZEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.URIAGE_ZEN.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.URIAGE_ZEN.Name = "URIAGE_ZEN"
        Me.URIAGE_ZEN.Selectable = False
        Me.URIAGE_ZEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.URIAGE_ZEN.ShowSpinButtonInEditState = False
        Me.URIAGE_ZEN.Size = New System.Drawing.Size(140, 20)
        CellStyle57.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle57.ForeColor = System.Drawing.Color.Black
        CellStyle57.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle58.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        CellStyle58.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.URIAGE_ZEN.Style = New GrapeCity.Win.MultiRow.CombinedCellStyle(New GrapeCity.Win.MultiRow.CellStyle() {CellStyle57, New GrapeCity.Win.MultiRow.ConditionalCellStyle(New GrapeCity.Win.MultiRow.ConditionalCellStyleItem() {New GrapeCity.Win.MultiRow.ConditionalCellStyleItem(CellStyle58, GrapeCity.Win.MultiRow.ConditionalCellStyleOperator.LessThan, New Decimal(New Integer() {0, 0, 0, 0}), New Decimal(New Integer() {0, 0, 0, 0}))})})
        Me.URIAGE_ZEN.TabIndex = 0
        Me.URIAGE_ZEN.ThousandsSeparator = True
        '
        'SIIRE_ZEN
        '
        Me.SIIRE_ZEN.DataField = "SIIRE_ZEN"
        Me.SIIRE_ZEN.Location = New System.Drawing.Point(391, 0)
        Me.SIIRE_ZEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.SIIRE_ZEN.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.SIIRE_ZEN.Name = "SIIRE_ZEN"
        Me.SIIRE_ZEN.Selectable = False
        Me.SIIRE_ZEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.SIIRE_ZEN.ShowSpinButtonInEditState = False
        Me.SIIRE_ZEN.Size = New System.Drawing.Size(140, 20)
        CellStyle59.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle59.ForeColor = System.Drawing.Color.Black
        CellStyle59.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle60.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        CellStyle60.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.SIIRE_ZEN.Style = New GrapeCity.Win.MultiRow.CombinedCellStyle(New GrapeCity.Win.MultiRow.CellStyle() {CellStyle59, New GrapeCity.Win.MultiRow.ConditionalCellStyle(New GrapeCity.Win.MultiRow.ConditionalCellStyleItem() {New GrapeCity.Win.MultiRow.ConditionalCellStyleItem(CellStyle60, GrapeCity.Win.MultiRow.ConditionalCellStyleOperator.LessThan, New Decimal(New Integer() {0, 0, 0, 0}), New Decimal(New Integer() {0, 0, 0, 0}))})})
        Me.SIIRE_ZEN.TabIndex = 0
        Me.SIIRE_ZEN.ThousandsSeparator = True
        '
        'ARARI_ZEN
        '
        Me.ARARI_ZEN.Location = New System.Drawing.Point(531, 0)
        Me.ARARI_ZEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.ARARI_ZEN.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.ARARI_ZEN.Name = "ARARI_ZEN"
        Me.ARARI_ZEN.Selectable = False
        Me.ARARI_ZEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.ARARI_ZEN.ShowSpinButtonInEditState = False
        Me.ARARI_ZEN.Size = New System.Drawing.Size(140, 20)
        CellStyle61.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle61.ForeColor = System.Drawing.Color.Black
        CellStyle61.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle62.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        CellStyle62.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.ARARI_ZEN.Style = New GrapeCity.Win.MultiRow.CombinedCellStyle(New GrapeCity.Win.MultiRow.CellStyle() {CellStyle61, New GrapeCity.Win.MultiRow.ConditionalCellStyle(New GrapeCity.Win.MultiRow.ConditionalCellStyleItem() {New GrapeCity.Win.MultiRow.ConditionalCellStyleItem(CellStyle62, GrapeCity.Win.MultiRow.ConditionalCellStyleOperator.LessThan, New Decimal(New Integer() {0, 0, 0, 0}), New Decimal(New Integer() {0, 0, 0, 0}))})})
        Me.ARARI_ZEN.TabIndex = 0
        Me.ARARI_ZEN.ThousandsSeparator = True
        '
        'ZAIKO_ZEN
        '
        Me.ZAIKO_ZEN.Location = New System.Drawing.Point(671, 0)
        Me.ZAIKO_ZEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.ZAIKO_ZEN.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.ZAIKO_ZEN.Name = "ZAIKO_ZEN"
        Me.ZAIKO_ZEN.Selectable = False
        Me.ZAIKO_ZEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.ZAIKO_ZEN.ShowSpinButtonInEditState = False
        Me.ZAIKO_ZEN.Size = New System.Drawing.Size(140, 20)
        CellStyle63.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle63.ForeColor = System.Drawing.Color.Black
        CellStyle63.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle64.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        CellStyle64.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.ZAIKO_ZEN.Style = New GrapeCity.Win.MultiRow.CombinedCellStyle(New GrapeCity.Win.MultiRow.CellStyle() {CellStyle63, New GrapeCity.Win.MultiRow.ConditionalCellStyle(New GrapeCity.Win.MultiRow.ConditionalCellStyleItem() {New GrapeCity.Win.MultiRow.ConditionalCellStyleItem(CellStyle64, GrapeCity.Win.MultiRow.ConditionalCellStyleOperator.LessThan, New Decimal(New Integer() {0, 0, 0, 0}), New Decimal(New Integer() {0, 0, 0, 0}))})})
        Me.ZAIKO_ZEN.TabIndex = 0
        Me.ZAIKO_ZEN.ThousandsSeparator = True
        '
        'HIWARI
        '
        Me.HIWARI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HIWARI.Location = New System.Drawing.Point(951, 0)
        Me.HIWARI.Name = "HIWARI"
        Me.HIWARI.Size = New System.Drawing.Size(44, 40)
        CellStyle22.BackColor = System.Drawing.Color.Green
        Border27.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border27.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border27.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle22.Border = Border27
        CellStyle22.DisabledForeColor = System.Drawing.Color.White
        CellStyle22.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold)
        CellStyle22.ForeColor = System.Drawing.SystemColors.Menu
        CellStyle22.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle22.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle22.SelectionForeColor = System.Drawing.SystemColors.ControlText
        CellStyle22.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle22.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle22.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle22.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.False
        Me.HIWARI.Style = CellStyle22
        Me.HIWARI.TabIndex = 8
        Me.HIWARI.TabStop = False
        Me.HIWARI.Value = "日別"
        '
        'TextBoxCell1
        '
        Me.TextBoxCell1.Enabled = False
        Me.TextBoxCell1.Location = New System.Drawing.Point(23, 20)
        Me.TextBoxCell1.Name = "TextBoxCell1"
        Me.TextBoxCell1.Selectable = False
        Me.TextBoxCell1.Size = New System.Drawing.Size(228, 20)
        CellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Border1.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border1.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border1.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle23.Border = Border1
        CellStyle23.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle23.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle23.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle23.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.True
        CellStyle23.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleLeft
        CellStyle23.TextAngle = 0.0!
        CellStyle23.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle23.TextIndent = 0
        CellStyle23.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.False
        Me.TextBoxCell1.Style = CellStyle23
        Me.TextBoxCell1.TabIndex = 0
        '
        'URIAGE_YSO
        '
        Me.URIAGE_YSO.Location = New System.Drawing.Point(251, 20)
        Me.URIAGE_YSO.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.URIAGE_YSO.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.URIAGE_YSO.Name = "URIAGE_YSO"
        Me.URIAGE_YSO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.URIAGE_YSO.ShowSpinButtonInEditState = False
        Me.URIAGE_YSO.Size = New System.Drawing.Size(40, 22)
        CellStyle24.BackColor = System.Drawing.SystemColors.Window
        Border2.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border2.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border2.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border2.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle24.Border = Border2
        CellStyle24.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle24.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle24.ForeColor = System.Drawing.Color.Green
        CellStyle24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle24.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle24.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle24.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.URIAGE_YSO.Style = CellStyle24
        Me.URIAGE_YSO.TabIndex = 0
        Me.URIAGE_YSO.TabStop = False
        Me.URIAGE_YSO.ThousandsSeparator = True
        '
        'URIAGE
        '
        Me.URIAGE.InterceptArrowKeys = False
        Me.URIAGE.Location = New System.Drawing.Point(291, 20)
        Me.URIAGE.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.URIAGE.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.URIAGE.Name = "URIAGE"
        Me.URIAGE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.URIAGE.ShowSpinButtonInEditState = False
        Me.URIAGE.Size = New System.Drawing.Size(100, 20)
        CellStyle25.BackColor = System.Drawing.Color.PaleTurquoise
        Border3.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border3.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border3.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border3.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle25.Border = Border3
        CellStyle25.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle25.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        CellStyle25.ForeColor = System.Drawing.Color.Red
        CellStyle25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle25.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle25.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle25.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.URIAGE.Style = CellStyle25
        Me.URIAGE.TabIndex = 1
        Me.URIAGE.ThousandsSeparator = True
        Me.URIAGE.Value = 0R
        '
        'SIIRE_YSO
        '
        Me.SIIRE_YSO.Location = New System.Drawing.Point(391, 20)
        Me.SIIRE_YSO.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.SIIRE_YSO.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SIIRE_YSO.Name = "SIIRE_YSO"
        Me.SIIRE_YSO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.SIIRE_YSO.ShowSpinButtonInEditState = False
        Me.SIIRE_YSO.Size = New System.Drawing.Size(40, 22)
        CellStyle26.BackColor = System.Drawing.SystemColors.Window
        Border28.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border28.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border28.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border28.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle26.Border = Border28
        CellStyle26.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle26.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle26.ForeColor = System.Drawing.Color.Green
        CellStyle26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle26.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle26.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle26.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.SIIRE_YSO.Style = CellStyle26
        Me.SIIRE_YSO.TabIndex = 2
        Me.SIIRE_YSO.TabStop = False
        Me.SIIRE_YSO.ThousandsSeparator = True
        '
        'SIIRE
        '
        Me.SIIRE.InterceptArrowKeys = False
        Me.SIIRE.Location = New System.Drawing.Point(431, 20)
        Me.SIIRE.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.SIIRE.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.SIIRE.Name = "SIIRE"
        Me.SIIRE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.SIIRE.ShowSpinButtonInEditState = False
        Me.SIIRE.Size = New System.Drawing.Size(100, 20)
        CellStyle27.BackColor = System.Drawing.Color.PaleTurquoise
        Border29.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border29.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border29.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border29.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle27.Border = Border29
        CellStyle27.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle27.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        CellStyle27.ForeColor = System.Drawing.Color.Red
        CellStyle27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle27.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle27.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle27.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.SIIRE.Style = CellStyle27
        Me.SIIRE.TabIndex = 3
        Me.SIIRE.ThousandsSeparator = True
        Me.SIIRE.Value = 0R
        '
        'ARARI_YSO
        '
        Me.ARARI_YSO.Location = New System.Drawing.Point(531, 18)
        Me.ARARI_YSO.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.ARARI_YSO.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ARARI_YSO.Name = "ARARI_YSO"
        Me.ARARI_YSO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.ARARI_YSO.ShowSpinButtonInEditState = False
        Me.ARARI_YSO.Size = New System.Drawing.Size(40, 22)
        CellStyle28.BackColor = System.Drawing.SystemColors.Window
        Border30.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border30.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border30.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border30.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle28.Border = Border30
        CellStyle28.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle28.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle28.ForeColor = System.Drawing.Color.Green
        CellStyle28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle28.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle28.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle28.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.ARARI_YSO.Style = CellStyle28
        Me.ARARI_YSO.TabIndex = 4
        Me.ARARI_YSO.TabStop = False
        Me.ARARI_YSO.ThousandsSeparator = True
        '
        'ARARI
        '
        Me.ARARI.InterceptArrowKeys = False
        Me.ARARI.Location = New System.Drawing.Point(571, 18)
        Me.ARARI.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.ARARI.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.ARARI.Name = "ARARI"
        Me.ARARI.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.ARARI.ShowSpinButtonInEditState = False
        Me.ARARI.Size = New System.Drawing.Size(100, 20)
        CellStyle29.BackColor = System.Drawing.Color.PaleTurquoise
        Border31.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border31.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border31.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border31.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle29.Border = Border31
        CellStyle29.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle29.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        CellStyle29.ForeColor = System.Drawing.Color.Red
        CellStyle29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle29.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle29.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle29.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.ARARI.Style = CellStyle29
        Me.ARARI.TabIndex = 5
        Me.ARARI.ThousandsSeparator = True
        Me.ARARI.Value = 0R
        '
        'ZAIKO_YSO
        '
        Me.ZAIKO_YSO.Location = New System.Drawing.Point(671, 20)
        Me.ZAIKO_YSO.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.ZAIKO_YSO.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ZAIKO_YSO.Name = "ZAIKO_YSO"
        Me.ZAIKO_YSO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.ZAIKO_YSO.ShowSpinButtonInEditState = False
        Me.ZAIKO_YSO.Size = New System.Drawing.Size(40, 22)
        CellStyle30.BackColor = System.Drawing.SystemColors.Window
        Border32.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border32.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border32.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border32.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle30.Border = Border32
        CellStyle30.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle30.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle30.ForeColor = System.Drawing.Color.Green
        CellStyle30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle30.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle30.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle30.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.ZAIKO_YSO.Style = CellStyle30
        Me.ZAIKO_YSO.TabIndex = 6
        Me.ZAIKO_YSO.TabStop = False
        Me.ZAIKO_YSO.ThousandsSeparator = True
        '
        'ZAIKO
        '
        Me.ZAIKO.InterceptArrowKeys = False
        Me.ZAIKO.Location = New System.Drawing.Point(711, 18)
        Me.ZAIKO.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.ZAIKO.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.ZAIKO.Name = "ZAIKO"
        Me.ZAIKO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.ZAIKO.ShowSpinButtonInEditState = False
        Me.ZAIKO.Size = New System.Drawing.Size(100, 20)
        CellStyle31.BackColor = System.Drawing.Color.PaleTurquoise
        Border33.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border33.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border33.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border33.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle31.Border = Border33
        CellStyle31.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle31.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        CellStyle31.ForeColor = System.Drawing.Color.Red
        CellStyle31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle31.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle31.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle31.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.ZAIKO.Style = CellStyle31
        Me.ZAIKO.TabIndex = 7
        Me.ZAIKO.ThousandsSeparator = True
        Me.ZAIKO.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'LINE
        '
        Me.LINE.Location = New System.Drawing.Point(0, 0)
        Me.LINE.Name = "LINE"
        Me.LINE.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.LINE.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.LINE.ShowIndicator = False
        Me.LINE.Size = New System.Drawing.Size(23, 40)
        CellStyle32.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CellStyle32.Border = Border34
        CellStyle32.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle32.ForeColor = System.Drawing.SystemColors.ControlText
        CellStyle32.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle32.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle32.TextAngle = 0.0!
        CellStyle32.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle32.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle32.TextIndent = 0
        CellStyle32.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.LINE.Style = CellStyle32
        Me.LINE.TabIndex = 0
        '
        'BAIHEN_ZEN
        '
        Me.BAIHEN_ZEN.Location = New System.Drawing.Point(811, 0)
        Me.BAIHEN_ZEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.BAIHEN_ZEN.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.BAIHEN_ZEN.Name = "BAIHEN_ZEN"
        Me.BAIHEN_ZEN.Selectable = False
        Me.BAIHEN_ZEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.BAIHEN_ZEN.ShowSpinButtonInEditState = False
        Me.BAIHEN_ZEN.Size = New System.Drawing.Size(140, 20)
        CellStyle33.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle33.ForeColor = System.Drawing.Color.Black
        CellStyle33.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle34.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        CellStyle34.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        Me.BAIHEN_ZEN.Style = New GrapeCity.Win.MultiRow.CombinedCellStyle(New GrapeCity.Win.MultiRow.CellStyle() {CellStyle33, New GrapeCity.Win.MultiRow.ConditionalCellStyle(New GrapeCity.Win.MultiRow.ConditionalCellStyleItem() {New GrapeCity.Win.MultiRow.ConditionalCellStyleItem(CellStyle34, GrapeCity.Win.MultiRow.ConditionalCellStyleOperator.LessThan, New Decimal(New Integer() {0, 0, 0, 0}), New Decimal(New Integer() {0, 0, 0, 0}))})})
        Me.BAIHEN_ZEN.TabIndex = 11
        Me.BAIHEN_ZEN.ThousandsSeparator = True
        '
        'BAIHEN_YSO
        '
        Me.BAIHEN_YSO.Location = New System.Drawing.Point(811, 20)
        Me.BAIHEN_YSO.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.BAIHEN_YSO.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BAIHEN_YSO.Name = "BAIHEN_YSO"
        Me.BAIHEN_YSO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.BAIHEN_YSO.ShowSpinButtonInEditState = False
        Me.BAIHEN_YSO.Size = New System.Drawing.Size(40, 22)
        CellStyle35.BackColor = System.Drawing.SystemColors.Window
        Border35.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border35.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border35.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border35.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle35.Border = Border35
        CellStyle35.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle35.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle35.ForeColor = System.Drawing.Color.Green
        CellStyle35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle35.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle35.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle35.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.BAIHEN_YSO.Style = CellStyle35
        Me.BAIHEN_YSO.TabIndex = 12
        Me.BAIHEN_YSO.TabStop = False
        Me.BAIHEN_YSO.ThousandsSeparator = True
        '
        'BAIHEN
        '
        Me.BAIHEN.InterceptArrowKeys = False
        Me.BAIHEN.Location = New System.Drawing.Point(851, 18)
        Me.BAIHEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.BAIHEN.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.BAIHEN.Name = "BAIHEN"
        Me.BAIHEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.NotShown
        Me.BAIHEN.ShowSpinButtonInEditState = False
        Me.BAIHEN.Size = New System.Drawing.Size(100, 20)
        CellStyle36.BackColor = System.Drawing.Color.PaleTurquoise
        Border36.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border36.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border36.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border36.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle36.Border = Border36
        CellStyle36.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle36.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        CellStyle36.ForeColor = System.Drawing.Color.Red
        CellStyle36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle36.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.Normal
        CellStyle36.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle36.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.BAIHEN.Style = CellStyle36
        Me.BAIHEN.TabIndex = 13
        Me.BAIHEN.ThousandsSeparator = True
        Me.BAIHEN.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'MrsYosan
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 995
    End Sub
    Friend WithEvents CD As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents NM As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents URIAGE_ZEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SIIRE_ZEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ARARI_ZEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ZAIKO_ZEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents HIWARI As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents TextBoxCell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents URIAGE_YSO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents URIAGE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SIIRE_YSO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SIIRE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ARARI_YSO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ARARI As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ZAIKO_YSO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ZAIKO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents LINE As GrapeCity.Win.MultiRow.RowHeaderCell

    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents ColumnHeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell8 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell9 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell10 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell11 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell12 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell13 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell14 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell15 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell16 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell17 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell18 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents BAIHEN_ZEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents BAIHEN_YSO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents BAIHEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ColumnHeaderCell19 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell20 As GrapeCity.Win.MultiRow.ColumnHeaderCell
End Class
