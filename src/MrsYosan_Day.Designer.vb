Imports GrapeCity.Win.MultiRow

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class MrsYosan_Day
    Inherits GrapeCity.Win.MultiRow.Template

    'Template overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Template Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Template Designer
    'It can be modified using the Template Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Border53 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
        Dim Border1 As GrapeCity.Win.MultiRow.Border
        Dim Border2 As GrapeCity.Win.MultiRow.Border
        Dim Border3 As GrapeCity.Win.MultiRow.Border
        Dim Border4 As GrapeCity.Win.MultiRow.Border
        Dim Border5 As GrapeCity.Win.MultiRow.Border
        Dim Border6 As GrapeCity.Win.MultiRow.Border
        Dim Border7 As GrapeCity.Win.MultiRow.Border
        Dim Border8 As GrapeCity.Win.MultiRow.Border
        Dim Border9 As GrapeCity.Win.MultiRow.Border
        Dim Border10 As GrapeCity.Win.MultiRow.Border
        Dim Border11 As GrapeCity.Win.MultiRow.Border
        Dim Border12 As GrapeCity.Win.MultiRow.Border
        Dim Border13 As GrapeCity.Win.MultiRow.Border
        Dim Border14 As GrapeCity.Win.MultiRow.Border
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle9 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle10 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle11 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle12 As GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Border13 = New GrapeCity.Win.MultiRow.Border()
        Dim CellStyle14 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Border2 = New GrapeCity.Win.MultiRow.Border()
        CellStyle1 = New GrapeCity.Win.MultiRow.CellStyle()
        Border3 = New GrapeCity.Win.MultiRow.Border()
        CellStyle2 = New GrapeCity.Win.MultiRow.CellStyle()
        Border4 = New GrapeCity.Win.MultiRow.Border()
        CellStyle3 = New GrapeCity.Win.MultiRow.CellStyle()
        Border5 = New GrapeCity.Win.MultiRow.Border()
        CellStyle4 = New GrapeCity.Win.MultiRow.CellStyle()
        Border6 = New GrapeCity.Win.MultiRow.Border()
        CellStyle5 = New GrapeCity.Win.MultiRow.CellStyle()
        Border7 = New GrapeCity.Win.MultiRow.Border()
        CellStyle6 = New GrapeCity.Win.MultiRow.CellStyle()
        Border8 = New GrapeCity.Win.MultiRow.Border()
        CellStyle7 = New GrapeCity.Win.MultiRow.CellStyle()
        Border9 = New GrapeCity.Win.MultiRow.Border()
        CellStyle8 = New GrapeCity.Win.MultiRow.CellStyle()
        Border10 = New GrapeCity.Win.MultiRow.Border()
        CellStyle9 = New GrapeCity.Win.MultiRow.CellStyle()
        Border11 = New GrapeCity.Win.MultiRow.Border()
        CellStyle10 = New GrapeCity.Win.MultiRow.CellStyle()
        Border12 = New GrapeCity.Win.MultiRow.Border()
        CellStyle11 = New GrapeCity.Win.MultiRow.CellStyle()
        Border14 = New GrapeCity.Win.MultiRow.Border()
        CellStyle12 = New GrapeCity.Win.MultiRow.CellStyle()
        Border1 = New GrapeCity.Win.MultiRow.Border()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.ColumnHeaderCell1 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell2 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell3 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell4 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell5 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell6 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.ColumnHeaderCell7 = New GrapeCity.Win.MultiRow.ColumnHeaderCell()
        Me.YMD = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.YOUBI = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.URIAGE = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.SIIRE = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.ARARI = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.ZAIKO = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Me.BAIHEN = New GrapeCity.Win.MultiRow.NumericUpDownCell()
        Border53.Outline = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.Black)
        Me.Row.Border = Border53
        Me.Row.Cells.Add(Me.YMD)
        Me.Row.Cells.Add(Me.YOUBI)
        Me.Row.Cells.Add(Me.URIAGE)
        Me.Row.Cells.Add(Me.SIIRE)
        Me.Row.Cells.Add(Me.ARARI)
        Me.Row.Cells.Add(Me.ZAIKO)
        Me.Row.Cells.Add(Me.BAIHEN)
        Me.Row.Height = 20
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell5)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell6)
        Me.ColumnHeaderSection1.Cells.Add(Me.ColumnHeaderCell7)
        Me.ColumnHeaderSection1.Height = 24
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.ColumnHeaderCell1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.ColumnHeaderCell1.Name = "ColumnHeaderCell1"
        Me.ColumnHeaderCell1.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell1.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell1.Size = New System.Drawing.Size(99, 24)
        CellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle13.Border = Border13
        CellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle13.ForeColor = System.Drawing.SystemColors.Info
        CellStyle13.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle13.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle13.TextAngle = 0.0!
        CellStyle13.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle13.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle13.TextIndent = 0
        CellStyle13.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell1.Style = CellStyle13
        Me.ColumnHeaderCell1.TabIndex = 0
        Me.ColumnHeaderCell1.Value = "日  付"
        Me.ColumnHeaderCell2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell2.Location = New System.Drawing.Point(99, 0)
        Me.ColumnHeaderCell2.Name = "ColumnHeaderCell2"
        Me.ColumnHeaderCell2.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell2.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell2.Size = New System.Drawing.Size(52, 24)
        CellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle14.Border = Border2
        CellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle14.ForeColor = System.Drawing.SystemColors.Info
        CellStyle14.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle14.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle14.TextAngle = 0.0!
        CellStyle14.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle14.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle14.TextIndent = 0
        CellStyle14.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell2.Style = CellStyle14
        Me.ColumnHeaderCell2.TabIndex = 0
        Me.ColumnHeaderCell2.Value = "曜日"
        Me.ColumnHeaderCell3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell3.Location = New System.Drawing.Point(151, 0)
        Me.ColumnHeaderCell3.Name = "ColumnHeaderCell3"
        Me.ColumnHeaderCell3.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell3.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell3.Size = New System.Drawing.Size(149, 24)
        CellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle1.Border = Border3
        CellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle1.ForeColor = System.Drawing.SystemColors.Info
        CellStyle1.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle1.TextAngle = 0.0!
        CellStyle1.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle1.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle1.TextIndent = 0
        CellStyle1.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell3.Style = CellStyle1
        Me.ColumnHeaderCell3.TabIndex = 0
        Me.ColumnHeaderCell3.Value = "売上予算"
        Me.ColumnHeaderCell4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell4.Location = New System.Drawing.Point(300, 0)
        Me.ColumnHeaderCell4.Name = "ColumnHeaderCell4"
        Me.ColumnHeaderCell4.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell4.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell4.Size = New System.Drawing.Size(150, 24)
        CellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle2.Border = Border4
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.ForeColor = System.Drawing.SystemColors.Info
        CellStyle2.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle2.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle2.TextAngle = 0.0!
        CellStyle2.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle2.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle2.TextIndent = 0
        CellStyle2.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell4.Style = CellStyle2
        Me.ColumnHeaderCell4.TabIndex = 0
        Me.ColumnHeaderCell4.Value = "仕入予算"
        Me.ColumnHeaderCell5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell5.Location = New System.Drawing.Point(450, 0)
        Me.ColumnHeaderCell5.Name = "ColumnHeaderCell5"
        Me.ColumnHeaderCell5.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell5.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell5.Size = New System.Drawing.Size(150, 24)
        CellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle3.Border = Border5
        CellStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle3.ForeColor = System.Drawing.SystemColors.Info
        CellStyle3.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle3.TextAngle = 0.0!
        CellStyle3.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle3.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle3.TextIndent = 0
        CellStyle3.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell5.Style = CellStyle3
        Me.ColumnHeaderCell5.TabIndex = 0
        Me.ColumnHeaderCell5.Value = "粗利予算"
        Me.ColumnHeaderCell6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell6.Location = New System.Drawing.Point(600, 0)
        Me.ColumnHeaderCell6.Name = "ColumnHeaderCell6"
        Me.ColumnHeaderCell6.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell6.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell6.Size = New System.Drawing.Size(150, 24)
        CellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle4.Border = Border6
        CellStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.ForeColor = System.Drawing.SystemColors.Info
        CellStyle4.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle4.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle4.TextAngle = 0.0!
        CellStyle4.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle4.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle4.TextIndent = 0
        CellStyle4.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell6.Style = CellStyle4
        Me.ColumnHeaderCell6.TabIndex = 0
        Me.ColumnHeaderCell6.Value = "在庫予算"
        Me.ColumnHeaderCell7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnHeaderCell7.Location = New System.Drawing.Point(750, 0)
        Me.ColumnHeaderCell7.Name = "ColumnHeaderCell7"
        Me.ColumnHeaderCell7.ResizeMode = GrapeCity.Win.MultiRow.ResizeMode.None
        Me.ColumnHeaderCell7.SelectionMode = GrapeCity.Win.MultiRow.MultiRowSelectionMode.None
        Me.ColumnHeaderCell7.Size = New System.Drawing.Size(150, 24)
        CellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CellStyle5.Border = Border7
        CellStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle5.ForeColor = System.Drawing.SystemColors.Info
        CellStyle5.ImageAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle5.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle5.TextAngle = 0.0!
        CellStyle5.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle5.TextImageRelation = GrapeCity.Win.MultiRow.MultiRowTextImageRelation.Overlay
        CellStyle5.TextIndent = 0
        CellStyle5.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        Me.ColumnHeaderCell7.Style = CellStyle5
        Me.ColumnHeaderCell7.TabIndex = 1
        Me.ColumnHeaderCell7.Value = "売変予算"
        Me.YMD.Location = New System.Drawing.Point(0, 0)
        Me.YMD.Name = "YMD"
        Me.YMD.Selectable = False
        Me.YMD.Size = New System.Drawing.Size(99, 20)
        CellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Border8.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border8.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border8.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border8.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle6.Border = Border8
        CellStyle6.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle6.Format = "d"
        CellStyle6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle6.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle6.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        CellStyle6.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle6.TextAngle = 0.0!
        CellStyle6.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle6.TextIndent = 0
        CellStyle6.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.YMD.Style = CellStyle6
        Me.YMD.TabIndex = 0
        Me.YMD.Value = "0"
        Me.YOUBI.Location = New System.Drawing.Point(99, 0)
        Me.YOUBI.Name = "YOUBI"
        Me.YOUBI.Selectable = False
        Me.YOUBI.Size = New System.Drawing.Size(52, 20)
        CellStyle7.BackColor = System.Drawing.Color.LemonChiffon
        Border9.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border9.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border9.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border9.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle7.Border = Border9
        CellStyle7.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle7.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle7.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[False]
        CellStyle7.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle7.TextAngle = 0.0!
        CellStyle7.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        CellStyle7.TextIndent = 0
        CellStyle7.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.YOUBI.Style = CellStyle7
        Me.YOUBI.TabIndex = 0
        Me.YOUBI.Value = "日"
        Me.URIAGE.InterceptArrowKeys = False
        Me.URIAGE.Location = New System.Drawing.Point(151, 0)
        Me.URIAGE.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.URIAGE.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.URIAGE.Name = "URIAGE"
        Me.URIAGE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.URIAGE.ShowSpinButtonInEditState = False
        Me.URIAGE.Size = New System.Drawing.Size(149, 20)
        CellStyle8.BackColor = System.Drawing.SystemColors.Window
        Border10.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border10.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border10.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border10.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle8.Border = Border10
        CellStyle8.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle8.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle8.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle8.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.URIAGE.Style = CellStyle8
        Me.URIAGE.TabIndex = 0
        Me.URIAGE.ThousandsSeparator = True
        Me.SIIRE.InterceptArrowKeys = False
        Me.SIIRE.Location = New System.Drawing.Point(300, 0)
        Me.SIIRE.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.SIIRE.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.SIIRE.Name = "SIIRE"
        Me.SIIRE.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.SIIRE.ShowSpinButtonInEditState = False
        Me.SIIRE.Size = New System.Drawing.Size(150, 20)
        CellStyle9.BackColor = System.Drawing.SystemColors.Window
        Border11.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border11.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border11.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border11.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle9.Border = Border11
        CellStyle9.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle9.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle9.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle9.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.SIIRE.Style = CellStyle9
        Me.SIIRE.TabIndex = 1
        Me.SIIRE.ThousandsSeparator = True
        Me.ARARI.InterceptArrowKeys = False
        Me.ARARI.Location = New System.Drawing.Point(450, 0)
        Me.ARARI.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.ARARI.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.ARARI.Name = "ARARI"
        Me.ARARI.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.ARARI.ShowSpinButtonInEditState = False
        Me.ARARI.Size = New System.Drawing.Size(150, 20)
        CellStyle10.BackColor = System.Drawing.SystemColors.Window
        Border12.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border12.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border12.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border12.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle10.Border = Border12
        CellStyle10.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle10.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle10.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle10.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.ARARI.Style = CellStyle10
        Me.ARARI.TabIndex = 2
        Me.ARARI.ThousandsSeparator = True
        Me.ZAIKO.InterceptArrowKeys = False
        Me.ZAIKO.Location = New System.Drawing.Point(600, 0)
        Me.ZAIKO.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.ZAIKO.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.ZAIKO.Name = "ZAIKO"
        Me.ZAIKO.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.ZAIKO.ShowSpinButtonInEditState = False
        Me.ZAIKO.Size = New System.Drawing.Size(150, 20)
        CellStyle11.BackColor = System.Drawing.SystemColors.Window
        Border14.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border14.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border14.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border14.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle11.Border = Border14
        CellStyle11.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle11.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle11.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle11.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.ZAIKO.Style = CellStyle11
        Me.ZAIKO.TabIndex = 3
        Me.ZAIKO.ThousandsSeparator = True
        Me.BAIHEN.InterceptArrowKeys = False
        Me.BAIHEN.Location = New System.Drawing.Point(750, 0)
        Me.BAIHEN.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.BAIHEN.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.BAIHEN.Name = "BAIHEN"
        Me.BAIHEN.ShowSpinButton = GrapeCity.Win.MultiRow.CellButtonVisibility.Always
        Me.BAIHEN.ShowSpinButtonInEditState = False
        Me.BAIHEN.Size = New System.Drawing.Size(150, 20)
        CellStyle12.BackColor = System.Drawing.SystemColors.Window
        Border1.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border1.Left = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border1.Right = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        Border1.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.LightGray)
        CellStyle12.Border = Border1
        CellStyle12.DisabledForeColor = System.Drawing.SystemColors.GrayText
        CellStyle12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        CellStyle12.ImeSentenceMode = GrapeCity.Win.MultiRow.ImeSentenceMode.CharMode
        CellStyle12.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleRight
        CellStyle12.TextEffect = GrapeCity.Win.MultiRow.TextEffect.Flat
        Me.BAIHEN.Style = CellStyle12
        Me.BAIHEN.TabIndex = 4
        Me.BAIHEN.ThousandsSeparator = True
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 900

    End Sub
    Friend WithEvents YMD As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents YOUBI As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents URIAGE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SIIRE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ARARI As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ZAIKO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents ColumnHeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents BAIHEN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ColumnHeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell

End Class
