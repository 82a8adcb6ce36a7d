Option Explicit On
Imports NnsTextBox.NnsTextBox
Imports Oracle.DataAccess.Client
Imports System
Imports System.Xml
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound, not a count: five entries, indices 0 to 4, the same size as the arrays bounded
    ''' by mintMax_項目, so change both together.
    ''' </summary>
    Private mudt項目Data(4) As 項目
    Private mudtStock As stockData()

    Public mbln有効(10) As Boolean  '==============PARAMETERﾁｪｯｸ用フラグ

    ''' <summary>
    ''' Keep this above the arrays it sizes. Field initializers run in declaration order, so
    ''' declared lower it would still be 0 when they are built, leaving them with one element each.
    ''' </summary>
    Private mintMax_項目 As Integer = 4
    Private mDBTable As DataTable = New DataTable
    Private mdecRec_Cnt_U As Decimal = 0, mdecRec_Cnt_S As Decimal = 0
    Private mdecRec_Cnt_Z As Decimal = 0, mdecRec_Cnt_B As Decimal = 0
    Private mstr画面定義_File As String = "\INI\H8110MT_予算ﾏｽﾀﾒﾝﾃ.xml"
    Private mstrXml画面定義_File As String
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    Public mXml画面定義 As XmlData = New XmlData
    ''' <summary>
    ''' Serializes only XmlData, the type of mXml画面定義, so the two must keep the same type.
    ''' </summary>
    Private serializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlData))


    ''' <summary>
    ''' Bound 4 gives five controls per array, indices 0 to 4.
    ''' </summary>
    Private cntTextBox(mintMax_項目) As NnsTextBox.NnsTextBox
    Private cntlbl(mintMax_項目), cntlbl2(mintMax_項目) As Label
    ''' <summary>
    ''' Upper bound 24 gives 25 flags, indices 0 to 24.
    ''' </summary>
    Private Fkey(24) As Boolean
    Private mblnChk_Cancel As Boolean    '取消処理かの Flag
    Private mblnERR_On As Boolean '条件でのエラー有りのフラグ
    Private mblnFButton_On As Boolean 'F7○クリック後のチェック
    Private mconCONTROL As New Control '各テキストボックスのperent格納用
    Private mlbl処理区分 As New Label

    Private mintBoxNo As Integer
    Private mintLAST_DD As Integer
    Private mintMAXCD As Integer
    Private mintOUTCD As Integer
    Private mstrOUTNM As String
    Private mint処理区分Stock As Integer
    Private mcnt As Integer = 0
    Dim blnCntFP As Boolean
    '
    'DB関連
    '
    Public mcnnMate As OracleConnection = New OracleConnection
    Public mtrnOracle As OracleTransaction
    Public mcmdMate As OracleCommand = New OracleCommand
    Public mdrdMate As OracleDataReader

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTENPO = New System.Windows.Forms.Label()
        Me.lblYYYYMM = New System.Windows.Forms.Label()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.lblMemo1 = New System.Windows.Forms.Label()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.lbl処理区分 = New System.Windows.Forms.Label()
        Me.txtYYYYMM = New NnsTextBox.NnsTextBox()
        Me.txtNM = New NnsTextBox.NnsTextBox()
        Me.txtTENPO = New NnsTextBox.NnsTextBox()
        Me.lblKUBN = New System.Windows.Forms.Label()
        Me.cmbKUBN = New System.Windows.Forms.ComboBox()
        Me.txtKUBN = New NnsTextBox.NnsTextBox()
        Me.MrsYosan = New GrapeCity.Win.MultiRow.GcMultiRow()
        Me.MrsYosan1 = New H8110MT.MrsYosan()
        CType(Me.MrsYosan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTENPO
        '
        Me.lblTENPO.BackColor = System.Drawing.Color.Transparent
        Me.lblTENPO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO.Location = New System.Drawing.Point(0, 100)
        Me.lblTENPO.Name = "lblTENPO"
        Me.lblTENPO.Size = New System.Drawing.Size(107, 22)
        Me.lblTENPO.TabIndex = 0
        Me.lblTENPO.Text = "123456789012"
        Me.lblTENPO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblYYYYMM
        '
        Me.lblYYYYMM.BackColor = System.Drawing.Color.Transparent
        Me.lblYYYYMM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYYYYMM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblYYYYMM.Location = New System.Drawing.Point(765, 104)
        Me.lblYYYYMM.Name = "lblYYYYMM"
        Me.lblYYYYMM.Size = New System.Drawing.Size(107, 22)
        Me.lblYYYYMM.TabIndex = 0
        Me.lblYYYYMM.Text = "予算年月:"
        Me.lblYYYYMM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 616)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabIndex = 0
        Me.CntFP.TabStop = False
        '
        'lblMemo1
        '
        Me.lblMemo1.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo1.ForeColor = System.Drawing.Color.Blue
        Me.lblMemo1.Location = New System.Drawing.Point(8, 592)
        Me.lblMemo1.Name = "lblMemo1"
        Me.lblMemo1.Size = New System.Drawing.Size(996, 24)
        Me.lblMemo1.TabIndex = 0
        Me.lblMemo1.Text = "店舗コードを入力してください　１－９９９"
        Me.lblMemo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CntHP
        '
        Me.CntHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CntHP.Location = New System.Drawing.Point(0, 1)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabIndex = 0
        Me.CntHP.TabStop = False
        '
        'lbl処理区分
        '
        Me.lbl処理区分.BackColor = System.Drawing.Color.LightGreen
        Me.lbl処理区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理区分.Location = New System.Drawing.Point(4, 60)
        Me.lbl処理区分.Name = "lbl処理区分"
        Me.lbl処理区分.Size = New System.Drawing.Size(256, 32)
        Me.lbl処理区分.TabIndex = 0
        '
        'txtYYYYMM
        '
        Me.txtYYYYMM.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtYYYYMM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYYYYMM.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYYYYMM.Location = New System.Drawing.Point(884, 105)
        Me.txtYYYYMM.MaxLength = 6
        Me.txtYYYYMM.Name = "txtYYYYMM"
        Me.txtYYYYMM.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全許可
        Me.txtYYYYMM.NnsDecimal = 0
        Me.txtYYYYMM.NnsDefault = "200001"
        Me.txtYYYYMM.NnsErrValue = False
        Me.txtYYYYMM.NnsExitCheck = True
        Me.txtYYYYMM.NnsFormat = ""
        Me.txtYYYYMM.NnsMaxByte = 6
        Me.txtYYYYMM.NnsMaxValue = CType(99999, Decimal)
        Me.txtYYYYMM.NnsMinValue = CType(1, Decimal)
        Me.txtYYYYMM.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.年月
        Me.txtYYYYMM.NnsMsg = "入力は xxxx/xx　です。"
        Me.txtYYYYMM.NnsNextFocus = True
        Me.txtYYYYMM.NnsOnlyChar = ""
        Me.txtYYYYMM.NnsSelAll = True
        Me.txtYYYYMM.Nnsﾏｲﾅｽ = False
        Me.txtYYYYMM.Size = New System.Drawing.Size(107, 22)
        Me.txtYYYYMM.TabIndex = 4
        Me.txtYYYYMM.Tag = "4"
        Me.txtYYYYMM.Text = "9999/99"
        Me.txtYYYYMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNM
        '
        Me.txtNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNM.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNM.Location = New System.Drawing.Point(163, 100)
        Me.txtNM.MaxLength = 20
        Me.txtNM.Name = "txtNM"
        Me.txtNM.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全許可
        Me.txtNM.NnsDecimal = 0
        Me.txtNM.NnsDefault = ""
        Me.txtNM.NnsErrValue = False
        Me.txtNM.NnsExitCheck = True
        Me.txtNM.NnsFormat = ""
        Me.txtNM.NnsMaxByte = 20
        Me.txtNM.NnsMaxValue = CType(9999, Decimal)
        Me.txtNM.NnsMinValue = CType(0, Decimal)
        Me.txtNM.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.カナ名
        Me.txtNM.NnsMsg = ""
        Me.txtNM.NnsNextFocus = True
        Me.txtNM.NnsOnlyChar = ""
        Me.txtNM.NnsSelAll = True
        Me.txtNM.Nnsﾏｲﾅｽ = False
        Me.txtNM.ReadOnly = True
        Me.txtNM.Size = New System.Drawing.Size(324, 22)
        Me.txtNM.TabIndex = 5
        Me.txtNM.TabStop = False
        Me.txtNM.Tag = "3"
        '
        'txtTENPO
        '
        Me.txtTENPO.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtTENPO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTENPO.HideSelection = False
        Me.txtTENPO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTENPO.Location = New System.Drawing.Point(113, 100)
        Me.txtTENPO.Name = "txtTENPO"
        Me.txtTENPO.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全許可
        Me.txtTENPO.NnsDecimal = 0
        Me.txtTENPO.NnsDefault = ""
        Me.txtTENPO.NnsErrValue = False
        Me.txtTENPO.NnsExitCheck = True
        Me.txtTENPO.NnsFormat = ""
        Me.txtTENPO.NnsMaxByte = 5
        Me.txtTENPO.NnsMaxValue = CType(99999, Decimal)
        Me.txtTENPO.NnsMinValue = CType(1, Decimal)
        Me.txtTENPO.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.数値
        Me.txtTENPO.NnsMsg = "入力は 1-99999 です。"
        Me.txtTENPO.NnsNextFocus = True
        Me.txtTENPO.NnsOnlyChar = ""
        Me.txtTENPO.NnsSelAll = True
        Me.txtTENPO.Nnsﾏｲﾅｽ = False
        Me.txtTENPO.Size = New System.Drawing.Size(44, 22)
        Me.txtTENPO.TabIndex = 2
        Me.txtTENPO.Tag = "2"
        Me.txtTENPO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKUBN
        '
        Me.lblKUBN.BackColor = System.Drawing.Color.Transparent
        Me.lblKUBN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKUBN.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKUBN.Location = New System.Drawing.Point(496, 104)
        Me.lblKUBN.Name = "lblKUBN"
        Me.lblKUBN.Size = New System.Drawing.Size(107, 22)
        Me.lblKUBN.TabIndex = 15
        Me.lblKUBN.Text = "区分:"
        Me.lblKUBN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbKUBN
        '
        Me.cmbKUBN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKUBN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKUBN.FormattingEnabled = True
        Me.cmbKUBN.Items.AddRange(New Object() {"１：部門", "２：仕入先", "３：担当者", "４：店舗", "５：バイヤー"})
        Me.cmbKUBN.Location = New System.Drawing.Point(625, 100)
        Me.cmbKUBN.Name = "cmbKUBN"
        Me.cmbKUBN.Size = New System.Drawing.Size(121, 23)
        Me.cmbKUBN.TabIndex = 3
        Me.cmbKUBN.Tag = "3"
        '
        'txtKUBN
        '
        Me.txtKUBN.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtKUBN.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKUBN.HideSelection = False
        Me.txtKUBN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKUBN.Location = New System.Drawing.Point(482, 100)
        Me.txtKUBN.Name = "txtKUBN"
        Me.txtKUBN.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全許可
        Me.txtKUBN.NnsDecimal = 0
        Me.txtKUBN.NnsDefault = ""
        Me.txtKUBN.NnsErrValue = False
        Me.txtKUBN.NnsExitCheck = True
        Me.txtKUBN.NnsFormat = ""
        Me.txtKUBN.NnsMaxByte = 5
        Me.txtKUBN.NnsMaxValue = CType(99999, Decimal)
        Me.txtKUBN.NnsMinValue = CType(1, Decimal)
        Me.txtKUBN.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.数値
        Me.txtKUBN.NnsMsg = "入力は 1-99999 です。"
        Me.txtKUBN.NnsNextFocus = True
        Me.txtKUBN.NnsOnlyChar = ""
        Me.txtKUBN.NnsSelAll = True
        Me.txtKUBN.Nnsﾏｲﾅｽ = False
        Me.txtKUBN.Size = New System.Drawing.Size(5, 22)
        Me.txtKUBN.TabIndex = 16
        Me.txtKUBN.TabStop = False
        Me.txtKUBN.Tag = "2"
        Me.txtKUBN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKUBN.Visible = False
        '
        'MrsYosan
        '
        Me.MrsYosan.AllowUserToAddRows = False
        Me.MrsYosan.AllowUserToDeleteRows = False
        Me.MrsYosan.Location = New System.Drawing.Point(0, 128)
        Me.MrsYosan.Name = "MrsYosan"
        Me.MrsYosan.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MrsYosan.ScrollOnThumbTrack = CType(0, GrapeCity.Win.MultiRow.ScrollOnThumbTrack)
        Me.MrsYosan.Size = New System.Drawing.Size(1016, 448)
        Me.MrsYosan.TabIndex = 17
        Me.MrsYosan.Template = Me.MrsYosan1
        Me.MrsYosan.Text = "GcMultiRow1"
        '
        'mFrmH8110MT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.ControlBox = False
        Me.Controls.Add(Me.MrsYosan)
        Me.Controls.Add(Me.txtKUBN)
        Me.Controls.Add(Me.cmbKUBN)
        Me.Controls.Add(Me.lblKUBN)
        Me.Controls.Add(Me.lbl処理区分)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.lblMemo1)
        Me.Controls.Add(Me.txtYYYYMM)
        Me.Controls.Add(Me.lblYYYYMM)
        Me.Controls.Add(Me.txtNM)
        Me.Controls.Add(Me.lblTENPO)
        Me.Controls.Add(Me.txtTENPO)
        Me.Controls.Add(Me.CntFP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "mFrmH8110MT"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = " "
        CType(Me.MrsYosan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Private WithEvents txtTENPO As NnsTextBox.NnsTextBox
    Friend WithEvents lblTENPO As System.Windows.Forms.Label
    Friend WithEvents lblYYYYMM As System.Windows.Forms.Label
    Private WithEvents txtNM As NnsTextBox.NnsTextBox
    Private WithEvents txtYYYYMM As NnsTextBox.NnsTextBox
    Friend WithEvents lblMemo1 As System.Windows.Forms.Label
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents lbl処理区分 As System.Windows.Forms.Label
    Friend WithEvents lblKUBN As System.Windows.Forms.Label
    Friend WithEvents cmbKUBN As System.Windows.Forms.ComboBox
    Private WithEvents txtKUBN As NnsTextBox.NnsTextBox
    Friend WithEvents MrsYosan As GrapeCity.Win.MultiRow.GcMultiRow
    Friend WithEvents MrsYosan1 As H8110MT.MrsYosan
End Class
