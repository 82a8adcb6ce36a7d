' Maintains monthly budgets for one store in one of five breakdowns: department, supplier, staff,
' store or buyer. Load and Shown do the setup: they open the shared Oracle connection, copy
' settings into globals, read the screen-definition XML, reset the screen and confirm the
' operator. The user then enters a store, picks a breakdown and leaves the month box, and that
' runs sub予算_Get_MAIN. sub予算_Get_MAIN loads the master list for the breakdown, builds the day rows
' in gdtbYosan, fills the grid, reads any saved budget and pulls last year's actuals through the
' shared aggregation dialog. F12 checks the monthly amounts against the daily totals and writes
' each day row inside one transaction. The steps pass state through module globals such as
' gintTENPO, gintKUBN, gintMAXCD, gdtbYosan and gDBTable1 to gDBTable4, so they must run in that
' order.
Option Explicit On
Option Strict Off
Imports NnsTextBox.NnsTextBox
Imports Oracle.DataAccess.Client
Imports System
Imports System.Xml
Imports System.Windows.Forms
Imports GrapeCity.Win.MultiRow
Imports Oracle.DataAccess.Types
Imports NnsTextBox
Imports H8110MT.ModH8110MT_Main
Imports Frm集計明細
Imports System.IO
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item definitions indexed 0 to 4. Indexes 1 to 4 come from the XML lines and index 0 only
    ''' sets mintHome. A text box's Tag is used as the index, so every Tag must stay within 0 to 4.
    ''' </summary>
    Private mudt項目Data(4) As 項目
    Private mudtStock As stockData()

    ''' <summary>
    ''' Enable flags. sub画面項目セット処理 sets indexes 2 to 10 to True and hands the array to gobjYOSAN.
    ''' The Home help screen also gets it as its enable list.
    ''' </summary>
    Public mbln有効(10) As Boolean  '==============PARAMETERﾁｪｯｸ用フラグ

    ''' <summary>
    ''' Upper bound for the control arrays below and for the handler loop in Frm_Shown. The arrays
    ''' are sized from it when the fields are initialised.
    ''' </summary>
    Private mintMax_項目 As Integer = 4
    Private mDBTable As DataTable = New DataTable
    ''' <summary>
    ''' Row counts that the aggregation dialog returns for sales, purchases, stock and markdown.
    ''' subLastYear_1 reads exactly this many rows from gDBTable1 to gDBTable4, so each count must
    ''' match the table taken from the same call.
    ''' </summary>
    Private mdecRec_Cnt_U As Decimal = 0, mdecRec_Cnt_S As Decimal = 0
    Private mdecRec_Cnt_Z As Decimal = 0, mdecRec_Cnt_B As Decimal = 0
    ''' <summary>
    ''' Relative path of the screen-definition file. subXml_画面定義_Read puts either the system
    ''' directory or the program's start folder in front of it.
    ''' </summary>
    Private mstr画面定義_File As String = "\INI\H8110MT_予算ﾏｽﾀﾒﾝﾃ.xml"
    Private mstrXml画面定義_File As String
    ''' <summary>
    ''' Encoding for both reading and writing the definition file, so a default file written by
    ''' subXML_NoFile reads back the same way.
    ''' </summary>
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' Holds the raw comma-separated definition lines after deserialising, or the built-in defaults
    ''' when no file exists.
    ''' </summary>
    Public mXml画面定義 As XmlData = New XmlData
    ''' <summary>
    ''' Serializer for XmlData, used to load the definition file and to write the default file.
    ''' </summary>
    Private serializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlData))


    ''' <summary>
    ''' Text boxes indexed by their Tag value. Frm_Shown fills only indexes 2 to 4, and the
    ''' LostFocus handler reads the entry whose index equals the sender's Tag.
    ''' </summary>
    Private cntTextBox(mintMax_項目) As NnsTextBox.NnsTextBox
    Private cntlbl(mintMax_項目), cntlbl2(mintMax_項目) As Label
    ''' <summary>
    ''' Function-key enable flags. Code changes these entries and then calls subFkey_Function, which
    ''' pushes them to the key panel and redraws it.
    ''' </summary>
    Private Fkey(cntFkeyPanel.cntFkeyPanel.C_intMAX) As Boolean
    ''' <summary>
    ''' When True, the store, month and staff checks skip their lookups. Each check sets it back to
    ''' False on exit, and it is set to True just before a help dialog opens.
    ''' </summary>
    Private mblnChk_Cancel As Boolean    '取消処理かの Flag
    ''' <summary>
    ''' Error flag. Each check sets it to True at its start and clears it only on success. Fnc本年予算取得
    ''' reads it right after the judgement routines to decide whether to go on.
    ''' </summary>
    Private mblnERR_On As Boolean '条件でのエラー有りのフラグ
    Private mblnFButton_On As Boolean 'F7○クリック後のチェック
    ''' <summary>
    ''' The control that sub処理区分画面設定 refocuses after every mode change. It starts as a new Control
    ''' that is not on the form, so focusing it has no visible effect until a real control is
    ''' stored.
    ''' </summary>
    Private mconCONTROL As New Control '各テキストボックスのperent格納用
    Private mlbl処理区分 As New Label

    ''' <summary>
    ''' Tag of the box that last got focus.
    ''' </summary>
    Private mintBoxNo As Integer
    Private mintLAST_DD As Integer
    Private mintMAXCD As Integer
    Private mintOUTCD As Integer
    Private mstrOUTNM As String
    ''' <summary>
    ''' Mode saved after a budget loads. sub実行処理 puts it back when the mode has been switched to
    ''' free before F12.
    ''' </summary>
    Private mint処理区分Stock As Integer
    Private mcnt As Integer = 0
    Dim blnCntFP As Boolean
    '
    'DB関連
    '
    Public mcnnMate As OracleConnection = New OracleConnection
    ''' <summary>
    ''' Transaction attached by FncSQL_write_Exec. The budget write in Fnc予算実行_main uses
    ''' gobjYOSAN.mtrnOracle instead.
    ''' </summary>
    Public mtrnOracle As OracleTransaction
    ''' <summary>
    ''' One command object reused by every read and write helper here. Each call overwrites its text
    ''' and connection.
    ''' </summary>
    Public mcmdMate As OracleCommand = New OracleCommand
    ''' <summary>
    ''' Reader shared by the read helpers. Each helper closes it after loading a table.
    ''' </summary>
    Public mdrdMate As OracleDataReader

    ''' <summary>
    ''' Builds the designer controls only. All data and layout setup waits for Load and Shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Releases the designer's component container before the base form disposes itself.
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
    ''' <summary>
    ''' Tag 2 ties this box to mudt項目Data(2) and cntTextBox(2). sub画面項目セット処理 overwrites its
    ''' position, tab order and Tag from the XML item.
    ''' </summary>
    Private WithEvents txtTENPO As NnsTextBox.NnsTextBox
    Friend WithEvents lblTENPO As System.Windows.Forms.Label
    Friend WithEvents lblYYYYMM As System.Windows.Forms.Label
    Private WithEvents txtNM As NnsTextBox.NnsTextBox
    ''' <summary>
    ''' Tag 4 ties this box to the month item. Leaving it with a value starts the whole budget load.
    ''' </summary>
    Private WithEvents txtYYYYMM As NnsTextBox.NnsTextBox
    Friend WithEvents lblMemo1 As System.Windows.Forms.Label
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents lbl処理区分 As System.Windows.Forms.Label
    Friend WithEvents lblKUBN As System.Windows.Forms.Label
    Friend WithEvents cmbKUBN As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Hidden and not a tab stop, because the breakdown is chosen through cmbKUBN. LostFocus still
    ''' dispatches on the Tag, which the designer sets to 2 here.
    ''' </summary>
    Private WithEvents txtKUBN As NnsTextBox.NnsTextBox
    ''' <summary>
    ''' Budget grid. Its cells are named CD, NM, LINE, HIWARI and, for each measure, the amount, a
    ''' _ZEN last-year cell and a _YSO percentage cell.
    ''' </summary>
    Friend WithEvents MrsYosan As GrapeCity.Win.MultiRow.GcMultiRow
    Friend WithEvents MrsYosan1 As H8110MT.MrsYosan


#Region " private 変数  定義 "

    '売上データテーブル

#End Region

#Region " フォーム closed "
    '**********************************************************
    '*　処理概要： フォーム closed
    '*　戻　り値： None
    '**********************************************************
    Private Sub mFrmH8110MT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Session values go back into the shared settings object before the common end routine
        ' runs, so it sees the staff code, level and last CSV path chosen in this run.
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        ' The connection is closed only after the end routine has run, because the routine is
        ' given an open connection.
        gobjCommDB.psb共通終了()
        gobjCommDB.mcnnMate.Close()

        ' After these lines none of the shared master or budget objects can be used again in this
        ' process.
        gobjCommDB = Nothing
        gobjSYSTM = Nothing
        gobjTENPO = Nothing
        gobjTANTO = Nothing
        gobjYOSAN = Nothing
        gobjBUMON = Nothing
        gobjSIIRE = Nothing
        gFrmMs_Get = Nothing

    End Sub
#End Region

#Region " フォーム load "
    '**********************************************************
    '*　処理概要： フォーム load
    '*　戻　り値： None
    '*　互換性　： con_フォームロード  HH8010/SubFrmLoad
    '**********************************************************
    Private Sub mFrmH8110MT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ﾊﾞｰｼﾞｮﾝ
        gstrVER = "Ver " & Me.ProductVersion
        'アプリパス
        gstrAPL_PATH = System.Windows.Forms.Application.StartupPath

        ' The start folder is handed to the common object before its start routine is called.
        gobjCommDB.mstrPATH = gstrAPL_PATH

        'Commonステータス が正常の場合実行
        If gobjCommDB.pfc共通開始() = False Then
            ' End stops the process at once, so the Exit Sub after it never runs.
            MsgBox("プログラム開始できませんでした。強制終了します。")
            End
            Exit Sub
        End If

        If gobjCommDB.pfcDBOpen() = False Then
            MsgBox("データベースに接続できませんでした。強制終了します。")
            End
            Exit Sub
        End If
        ' The connection created with the field is dropped and the common one is used, so
        ' FncSQL_Read_Exec and the master objects all work on the same session.
        mcnnMate = gobjCommDB.mcnnMate

        'クラスに共通DB設定
        gobjSYSTM.mcnnMate = gobjCommDB.mcnnMate
        ' Every master object gets the same connection, so their reads share one session with this
        ' form.
        gobjTENPO.mcnnMate = gobjCommDB.mcnnMate
        gobjTANTO.mcnnMate = gobjCommDB.mcnnMate
        gobjYOSAN.mcnnMate = gobjCommDB.mcnnMate
        gobjBUMON.mcnnMate = gobjCommDB.mcnnMate
        gobjSIIRE.mcnnMate = gobjCommDB.mcnnMate
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate

        ' The master objects get the common object too, which they can use for logging or shared
        ' helpers.
        gobjSYSTM.mobjcommDB = gobjCommDB
        gobjTENPO.mobjcommDB = gobjCommDB
        gobjTANTO.mobjcommDB = gobjCommDB
        gobjYOSAN.mobjcommDB = gobjCommDB
        gobjBUMON.mobjcommDB = gobjCommDB
        gobjSIIRE.mobjcommDB = gobjCommDB
        gFrmMs_Get.mobjCmn = gobjCommDB

        ' Server date and time are fetched once and kept as the program's start stamp.
        gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        ' Settings are copied into globals once here. Later code reads the globals, so changes to
        ' the settings object after this point are not seen.
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintIni複数起動 = gobjCommDB.Xml初期設定.Xml複数起動

        ' Connection setting kept for other modules. Nothing else here reads it.
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル

        ' Read and write paths for CSV, Excel, PDF and the log are kept as globals. FormClosed
        ' writes the last write path back.
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG

        ' Levels, maintenance mode, execute-confirm flag, password and search mode. sub画面初期化,
        ' sub実行処理 and subHome_Key_Down read them.
        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索

        ' Fixed store for this terminal. subiniTENPO treats 99999 as free entry and any other
        ' value as a locked store.
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        ' The store tables must get their columns before sub店舗変換_Get loads into them. Adding the
        ' same columns a second time would throw, so this runs once per process.
        Call SubDataTable_Set()

        '店舗関連ADDが呼び出し
        Call sub店舗変換_Get()

    End Sub
#End Region

#Region " フォーム  LOC設定 "
    '**********************************************************
    '*　処理概要： フォーム LOC設定
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/SubFrmShow
    '**********************************************************
    Private Sub Frm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Loop counter for hooking focus handlers on the boxes at indexes 2 to mintMax_項目.
        Dim intCnt As Integer

        ' Array slots match the boxes' Tag values, so handlers can go from Tag to control. Slots 0
        ' and 1 stay Nothing.
        cntTextBox(2) = txtTENPO
        cntTextBox(3) = txtKUBN
        cntTextBox(4) = txtYYYYMM

        ' Labels are kept with the same index as their boxes.
        cntlbl(2) = lblTENPO
        cntlbl(3) = lblKUBN
        cntlbl(4) = lblYYYYMM

        ' Handlers are added here, not in the designer. Shown fires once per form, so each box
        ' gets one Leave and one GotFocus handler.
        For intCnt = 2 To mintMax_項目
            AddHandler cntTextBox(intCnt).Leave, AddressOf subTextBox_Leave
            AddHandler cntTextBox(intCnt).GotFocus, AddressOf subTextBox_GotFocus
        Next intCnt

        'コントロール初期化------------------------------------------------------
        Call CntHP.mcntHP_Init()
        ' Both panels are initialised before their name and key arrays are filled below.
        Call CntFP.mcntFP_Init()
        '------------------------------------------------------------------------

        'フォームタイトル設定----------------------------------------------------
        Me.Text = " "
        ' Header slots: 0 title, 1 program id, 2 version, 3 to 8 store, terminal and staff pairs.
        ' Slot 8 is the staff code that subTANTO_Get reads, and slot 9 is the staff name written
        ' after the check.
        With CntHP
            .mcntHP_NAME(0) = "予算マスター メンテナンス"
            .mcntHP_NAME(1) = gstrPGMID
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者
            .mcntHP_Disp()
        End With
        '------------------------------------------------------------------------

        'Key制御(0:=OFF,1:=ON)
        With CntFP

            ' Slots 0 and 1 are enabled before the labels are set. Slot 1 is F1, End.
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True

            'Keyのコントロール
            .mcntFPstrL_NAME(1) = "F1"
            .mcntFPstrB_NAME(1) = "終了"
            .mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
            .mcntFPcolFColor(1) = System.Drawing.Color.Black

            .mcntFPintF_FUNC(3) = False
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = System.Drawing.Color.LightPink
            .mcntFPcolFColor(3) = System.Drawing.Color.Red

            'Key5でフリーモードに切り替える。＋＋＋＞ 177
            .mcntFPintF_FUNC(5) = True
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "フリー"
            .mcntFPcolBColor(5) = gcolBフリー
            .mcntFPcolFColor(5) = gcolFフリー

            .mcntFPintF_FUNC(6) = True
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "新規"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規

            .mcntFPintF_FUNC(7) = True
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "変更"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更

            .mcntFPintF_FUNC(8) = True
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "削除"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除

            .mcntFPintF_FUNC(9) = False
            .mcntFPstrL_NAME(9) = "F9"
            .mcntFPstrB_NAME(9) = "出力"
            .mcntFPcolBColor(9) = gcolB印字
            .mcntFPcolFColor(9) = gcolF印字

            .mcntFPintF_FUNC(11) = False
            .mcntFPstrL_NAME(11) = "F11"
            .mcntFPstrB_NAME(11) = "検索"
            .mcntFPcolBColor(11) = Color.LightGray
            .mcntFPcolFColor(11) = Color.Black

            .mcntFPintF_FUNC(12) = False
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = "実行"
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen

            .mcntFPintF_FUNC(13) = False
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black

            .mcntFPintF_FUNC(17) = False
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black


        End With

        ' Takes the panel's flag array after the labels are set. Later code edits Fkey and calls
        ' subFkey_Function to apply it.
        Fkey = CntFP.mcntFPintF_FUNC

        ' Shows the normal key set. Display 2 is the Shift set that Frm_KeyDown switches to while
        ' Shift is held.
        CntFP.cntsubFP_Disp(1)

        With MrsYosan
            ' Vertical scrolling only. The grid has a fixed width.
            .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            '「Enter ⇒ 右」のショートカットカスタマイズ
            Me.MrsYosan.ShortcutKeyManager.Register(GrapeCity.Win.MultiRow.SelectionActions.MoveToNextCell, Keys.Enter)
            ' AutoSize is turned off so the grid keeps its designer size whatever the row count.
            .AutoSize = False
        End With


        '画面⇔項目の連動性
        mint処理区分 = フリー
        ' Colours the form for free mode. mconCONTROL is still the off-form placeholder here, so
        ' no visible focus change happens.
        Call sub処理区分画面設定()

        'ｲﾌﾞﾆﾝｸﾞ-------------------------------------------------------------------------------
        Call subXml_画面定義_Read()
        '画面初期化
        Call sub画面初期化()
        '------------------------------------------------------------------------------------

        'ステータス行の設定
        'ﾌﾟﾛｸﾞﾗﾑ起動時に一度だけ表示する
        mblnChk_Cancel = False
        ' The XML has already been read, so mudt項目Data is ready when the staff check positions the
        ' controls through subTANTO_OK.
        Call subTANTO_Get(False)
        ' Staff code from the settings goes into header slot 8, the slot subTANTO_Get reads.
        With CntHP
            .mcntHP_NAME(8) = glngIni担当者
            ' Repeats the staff check until slot 8 holds a positive code. A failed check calls
            ' subHome_Key_Down(0), which opens the staff picker (master 14 from item 0) while the
            ' grid is empty. If the picker is cancelled, slot 8 stays 0 and the loop runs again.
            Do While CLng(.mcntHP_NAME(8)) <= 0
                Call subTANTO_Get(False)
            Loop
            .mcntHP_Disp()
        End With

        ' The item texts are replaced, but the order still matches the SelectedIndex mapping in
        ' subKUBN_Get.
        cmbKUBN.Items(0) = "1：部門予算"
        cmbKUBN.Items(1) = "2：仕入先予算"
        cmbKUBN.Items(2) = "3：担当者予算"
        cmbKUBN.Items(3) = "4：店舗予算"
        cmbKUBN.Items(4) = "5：バイヤー予算"

        ' gdtbYosan gets its columns and key once per run. sub予算_Get_MAIN only clears its rows.
        Call subdtbYosanDataTable_Set()

        ' System row 0 is loaded for this company. sub予算_Get_MAIN later reads its period start and
        ' closing day to work out the month's date range.
        gobjSYSTM.subシステム_Clear_All()

        gobjSYSTM.mudtSYSTM(0).mintKAISYA = gintIni会社
        ' Must finish before any month is entered, because the date range depends on it.
        gobjSYSTM.fncシステム_get()

    End Sub
#End Region

#Region " Fun キー 制御 "
    '**********************************************************
    '*　処理概要： Fun キー 制御
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subFkey_Function
    '**********************************************************
    Private Sub subFkey_Function()

        ' Pushes the edited Fkey flags into the panel and redraws it with the normal key set.
        CntFP.mcntFPintF_FUNC = Fkey
        CntFP.cntsubFP_Disp(1)

    End Sub

#End Region

#Region " フォーカス取得時  サブルーチン "
    '**********************************************************
    '*　処理概要： Text  フォーカス取得時
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subTextBox_GotFocus
    '**********************************************************
    Private Sub subTextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag of the focused box, used as an index into mudt項目Data.
        Dim TextBoxTAG As Integer

        '対象のTAGを取得
        TextBoxTAG = CType(CType(sender, NnsTextBox.NnsTextBox).Tag, Integer)

        ' Shows the item's Memo1 guidance from the XML in the message line. A Tag outside 0 to 4
        ' would make the index throw.
        lblMemo1.Text = mudt項目Data(TextBoxTAG).mstrMemo1
        ' Records which item box is active.
        mintBoxNo = TextBoxTAG

    End Sub
#End Region

#Region " フォーカス消失時  サブルーチン "
    '**********************************************************
    '*　処理概要： Text  フォーカス消失時
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subTextBox_Leave
    '**********************************************************
    Private Sub subTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Keeps the form's active control at the moment a box loses focus. Mode changes put focus
        ' back on it.
        mconCONTROL = Me.ActiveControl

    End Sub
#End Region

#Region " 画面項目のセット処理  サブルーチン "
    '**********************************************************
    '*　処理概要： 画面項目のセット処理
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subSet_DISPLAY_Value
    '**********************************************************
    Private Sub sub画面項目セット処理()
        ' Item index used for mudt項目Data and mbln有効. It is set to 2, 3 and 4 in turn.
        Dim intCnt As Integer

        ' Item 2 is the store. Its XML fields give the row (mintLine), the label x (mintPos1), the
        ' box x (mintPos2) and the name box x (mintPos3). With the default line, the box goes to x
        ' 113, y 100 and the name to x 163.
        intCnt = 2

        'ラベル設定
        lblTENPO.Visible = True
        ' Label text comes from the XML name column, trimmed.
        lblTENPO.Text = mudt項目Data(intCnt).mstrName
        lblTENPO.Top = mudt項目Data(intCnt).mintLine
        lblTENPO.Left = mudt項目Data(intCnt).mintPos1
        lblTENPO.Width = 107
        lblTENPO.Height = 22

        'テキストボックス設定
        With txtTENPO
            .Visible = True
            .Top = mudt項目Data(intCnt).mintLine
            .Left = mudt項目Data(intCnt).mintPos2
            ' Tab order and Tag come from the XML index and Tag columns, so editing the file can
            ' change which mudt項目Data entry the box uses.
            .TabIndex = mudt項目Data(intCnt).mintIndex
            .Tag = mudt項目Data(intCnt).mintTag
            ' A non-zero TabStop column gives True. The default store line has 0001, so the box is
            ' a tab stop.
            .TabStop = CBool(mudt項目Data(intCnt).mintTabStop)

        End With

        ' The name box shares the store's row and sits at mintPos3. It is never a tab stop.
        With txtNM
            .Visible = True
            .Top = mudt項目Data(intCnt).mintLine
            .Left = mudt項目Data(intCnt).mintPos3
            .TabStop = False

        End With

        ' The store item is always enabled.
        mbln有効(intCnt) = True  'True:有効 False:無効

        ' Item 3 is the breakdown. Only its label is placed. The combo box keeps its designer
        ' position.
        intCnt = 3

        'ラベル設定
        lblKUBN.Visible = True
        lblKUBN.Text = mudt項目Data(intCnt).mstrName
        lblKUBN.Top = mudt項目Data(intCnt).mintLine
        lblKUBN.Left = mudt項目Data(intCnt).mintPos1
        lblKUBN.Width = 107
        lblKUBN.Height = 22

        ' The breakdown item is always enabled.
        mbln有効(intCnt) = True

        ' Item 4 is the month, placed from its XML line like the store box.
        intCnt = 4

        'ラベル設定
        lblYYYYMM.Visible = True
        lblYYYYMM.Text = mudt項目Data(intCnt).mstrName
        lblYYYYMM.Top = mudt項目Data(intCnt).mintLine
        lblYYYYMM.Left = mudt項目Data(intCnt).mintPos1
        lblYYYYMM.Width = 107
        lblYYYYMM.Height = 22

        'テキストボックス設定
        With txtYYYYMM
            ' With the default line the box goes to x 884 with tab index 4.
            .Visible = True
            .Top = mudt項目Data(intCnt).mintLine
            .Left = mudt項目Data(intCnt).mintPos2
            .TabIndex = mudt項目Data(intCnt).mintIndex
            .Tag = mudt項目Data(intCnt).mintTag
            ' The default month line has 0001 in the tab column, so the box is a tab stop.
            .TabStop = CBool(mudt項目Data(intCnt).mintTabStop)
        End With

        ' The month item is always enabled.
        mbln有効(intCnt) = True

        '-------------------------------------------------------------------
        For intCnt = 5 To 10

            ' Indexes 5 to 10 have no screen items but are enabled for the help and output
            ' screens, which take the whole array.
            mbln有効(intCnt) = True  'True:有効 False:無効

        Next intCnt

        'グローバル変数データを
        '画面項目のセット処理に移送する
        gobjYOSAN.mbln有効 = mbln有効

    End Sub
#End Region

#Region " 画面初期化  サブルーチン "
    '**********************************************************
    '*　処理概要： 画面初期化
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/sub着荷消込画面初期化
    '**********************************************************
    Private Sub sub画面初期化()

        ' Reset key set: End, Cancel, Free, New, Change and Delete are on. Output, Search,
        ' Execute, Staff and Settings are off.
        Fkey(F終了) = True
        Fkey(F中止) = True

        'Key5でフリーモードに切り替える。＋＋＋＞ 177
        Fkey(Fフリー) = True
        Fkey(F新規) = True
        Fkey(F変更) = True
        Fkey(F削除) = True

        Fkey(F出力) = False
        Fkey(F検索) = False
        Fkey(F実行) = False
        Fkey(F担当) = False
        Fkey(F設定) = False

        '画面⇔項目の連動性
        mint処理区分 = フリー
        ' Every reset starts in free mode.
        Call sub処理区分画面設定()


        ''キー制御
        Call subFkey_Function()

        '処理区分No設定
        mblnChk_Cancel = False
        ' The settings' maintenance mode replaces free mode only when its value is below 削除. Any
        ' other value leaves the screen in free mode.
        If gintIniメンテMode < 削除 Then
            mint処理区分 = gintIniメンテMode
            Call sub処理区分画面設定()
        End If

        ' Breakdown and month are cleared before the combo box is reset below.
        gintKUBN = 0
        gintYYYYMM = 0

        'm_ｽﾄｯｸ=規定値で初期化
        mint処理区分Stock = 0

        ' The combo box can be locked by a loaded budget, so it is unlocked again.
        cmbKUBN.Enabled = True
        ' The month is cleared before the combo box is reset. Resetting it moves focus to the
        ' month box and then away again, and with an empty month the LostFocus handler stops at
        ' its empty check without loading anything.
        txtYYYYMM.Text = ""

        ' Going from a selection to -1 raises SelectedIndexChanged. subKUBN_Get finds no index 0
        ' to 4 and leaves gintKUBN at the 0 just set, then focuses the month box.
        cmbKUBN.SelectedIndex = -1
        cmbKUBN.Enabled = True
        txtYYYYMM.Enabled = True

        ' Sets or frees the store and moves focus to the first box the user must fill.
        Call subiniTENPO()

        ' Empties the grid. subHome_Key_Down opens help screens only while the grid has no rows.
        Me.MrsYosan.RowCount = 0

    End Sub
#End Region


#Region " 店舗-初期表示項目設定 サブルーチン "
    '**********************************************************
    '*　処理概要： 店舗-初期表示項目設定
    '*　戻　り値： None
    '*　互換性　：
    '**********************************************************
    Private Sub subiniTENPO()

        '画面表示
        If gintIni処理店舗 = 99999 Then
            'フリー入力可能
            txtTENPO.Enabled = True
            ' Free entry: no store is chosen yet.
            gintTENPO = 0
            ' Focus starts on the store box and is remembered for later mode changes.
            txtTENPO.Focus()
            mconCONTROL = txtTENPO
        Else
            ' Fixed store: the number is assigned to the text and converted under Option Strict
            ' Off. The lookup that follows fills the store name.
            txtTENPO.Text = gintIni処理店舗
            '運用を開始したときに担当できる店舗なので店舗名を再表示する
            Call subTENPO_Get(False)
            ' The store cannot be changed, so input starts at the breakdown.
            txtTENPO.Enabled = False
            cmbKUBN.Focus()
            ' Mode changes will put focus back on the combo box.
            mconCONTROL = cmbKUBN
        End If

    End Sub
#End Region

#Region " Key Down  処理"
    '**********************************************************
    '*　処理概要： Key Down キー 処理
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subKey_Down
    '**********************************************************
    Private Sub Frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Tag of the active control, used to find its Home help entry.
        Dim intTAG1 As Integer

        'KeyDown の時 Shiftｷｰが押されていたらShift用のファンクションキーを表示する
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            ' While Shift is held the panel shows the Shift key set. Frm_KeyUp switches back.
            CntFP.cntsubFP_Disp(2)
            Exit Sub
        End If

        'ファンクションキーが押された場合の処理
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            ' Gives the panel the key number counted from 1: F1 gives 1 and F12 gives 12.
            ' KeyPreview is on, so the form sees the key before the focused box.
            CntFP.cntFkey_Down_Chk((e.KeyCode - Keys.F1) + 1)
            Exit Sub
        End If


        '*************************************************************************
        If e.KeyCode = Keys.Home Then
            ' The Tag is turned into an item index, so the active control needs a Tag between 0
            ' and 4.
            intTAG1 = CType(ActiveControl.Tag, Integer)
            If mudt項目Data(intTAG1).mintHome > 0 Then
                ' Opens the help screen named by that item's Home value.
                Call subHome_Key_Down(intTAG1)
            End If
            ' Home is used up here whether or not a help screen opened.
            Exit Sub
        End If

    End Sub
#End Region

#Region " Key  Up  処理"
    '**********************************************************
    '*　処理概要： Key Up キー 処理
    '*　戻　り値： None
    '*　互換性　：
    '**********************************************************
    Private Sub Frm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        'KeyUp の時 Shiftｷｰが押されていたらShift用のファンクションキー表示を戻す
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            ' Back to the normal key set when Shift is released.
            CntFP.cntsubFP_Disp(1)
            Exit Sub
        End If

    End Sub
#End Region

#Region " Fun キー 制御 "
    '**********************************************************
    '*　処理概要： Fun キー 制御
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/cntFkey_Down
    '**********************************************************
    Private Sub CntFP_cntFkey_Down(ByVal intKey As Integer) Handles CntFP.cntFkey_Down

        'F1キーが押された場合の処理
        If intKey = F終了 Then
            ' F1 closes the form, which runs FormClosed and ends the session.
            Me.Close()
            Exit Sub
        End If

        'F3キーが押された場合の処理
        If intKey = F中止 Then

            '***********************************************************************************
            Call subResetErr() '警告はあるかも知れないが....先にエラーチェックを解除しておく
            '************************************************************************************
            Call sub画面初期化()
            ' F3 clears the error flag first, then resets the whole screen through sub画面初期化.
            Exit Sub
        End If

        'F5キーが押された場合の処理
        If intKey = Fフリー Then

            ' F5 sets free mode. Only the colour and label change; any loaded data stays.
            mint処理区分 = フリー

            ' Recolours the form and puts focus back on the remembered control.
            Call sub処理区分画面設定()
            Exit Sub
        End If
        'F6キーが押された場合の処理
        If intKey = F新規 Then

            ' F6 sets new mode. sub判定_Noget later accepts only a month with no budget in this
            ' mode.
            mint処理区分 = 新規
            Call sub処理区分画面設定()
            Exit Sub
        End If
        'F7キーが押された場合の処理
        If intKey = F変更 Then

            ' F7 sets change mode. sub判定_Get accepts a month that already has a budget.
            mint処理区分 = 変更
            Call sub処理区分画面設定()
            Exit Sub
        End If
        'F8キーが押された場合の処理
        If intKey = F削除 Then

            ' F8 sets delete mode. sub実行処理 then zeroes every amount before writing.
            mint処理区分 = 削除
            Call sub処理区分画面設定()
            Exit Sub
        End If

        'F9キーが押された場合の処理
        If intKey = F出力 Then
            ' Counter for the output form's enable list, which is filled for indexes 1 to 50.
            Dim intCnt As Integer
            ' Output screen for budget data. It receives mode 1, master 21 and the company.
            Dim frmOUT As New frmYOSAN_Out.mFrmYOSAN_OUT

            With frmOUT
                .mintInMode = 1
                ' Master 21 is also the month item's Home value in the default XML.
                .mintInMaster = 21
                .mintInKaisya = gintIni会社
                ' Store and month checks skip their lookups while focus moves into the dialog.
                mblnChk_Cancel = True

                ' The output form's enable array must have at least 51 entries.
                For intCnt = 1 To 50
                    .mblnIn有効(intCnt) = True
                Next intCnt

                ' Condition 1 is a store range of 1 to 99999. Condition 2 is the breakdown range
                ' from the department constant to the buyer constant.
                .mblnInCond1_Flag = True
                .mstrInCond1_Name = "店舗:"
                .mlngInCond1_From = 1
                .mlngInCond1_To = 99999

                .mblnInCond2_Flag = True
                .mstrInCond2_Name = "区分:"
                .mlngInCond2_From = C_int部門
                .mlngInCond2_To = C_intバイヤー

                ' Modal, so nothing here runs until the output form is closed.
                .ShowDialog()
                ' The With block holds its own reference, so the next line still reaches the form
                ' after the variable is cleared.
                frmOUT = Nothing
                .mintInMode = 0
            End With

            Exit Sub
        End If

        'F11キーが押された場合の処理 担当者
        If intKey = F検索 Then

            ' F11 asks for help number 15. subHome_Key_Down treats 15 as a request for the budget
            ' list.
            Call subHome_Key_Down(15)
            Exit Sub
        End If

        'F12キーが押された場合の処理
        If intKey = F実行 Then

            '***********************************************************************************
            Call subResetErr() 'エラー項目のリセットで判定
            '************************************************************************************
            If NnsTextBox.NnsTextBox.NnsErrValueSh = True Then

                ' The shared error flag on the box class means some box is still flagged, so focus
                ' moves on instead of saving.
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Else

                ' All boxes pass, so the check-and-write sequence runs.
                Call sub実行処理()

            End If

            Exit Sub

        End If

    End Sub
#End Region


#Region " エラーRESET処理  サブルーチン "
    '**********************************************************
    '*　処理概要： エラーRESET処理
    '*　戻　り値： None
    '*　互換性　： Solution  HH8010/subResetErr
    '**********************************************************
    Private Sub subResetErr()

        ' Clears the error flag left by the last check. Nothing else is reset.
        If mblnERR_On Then

            mblnERR_On = False
            Exit Sub

        End If

    End Sub


#End Region
#Region " 画面⇔項目の連動性 "

    '**********************************************************
    '*　処理概要： 画面⇔項目の連動性
    '*　戻　り値： None
    '*　互換性　： HH8010
    '**********************************************************
    Private Sub sub処理区分画面設定()

        ' Sets the form background, the label colour and the label text for the current mode. Any
        ' value other than the five cases leaves the screen unchanged.
        Select Case mint処理区分

            ' Free mode: no operation chosen yet.
            Case フリー '空白
                BackColor = gcolBフリー
                lbl処理区分.ForeColor = gcolFフリー
                lbl処理区分.Text = gstrフリー処理

            Case 新規
                BackColor = gcolB新規
                lbl処理区分.ForeColor = gcolF新規
                lbl処理区分.Text = gstr新規処理

            Case 変更
                BackColor = gcolB変更
                lbl処理区分.ForeColor = gcolF変更
                lbl処理区分.Text = gstr変更処理

            Case 削除
                BackColor = gcolB削除
                lbl処理区分.ForeColor = gcolF削除
                lbl処理区分.Text = gstr削除処理

            ' Output mode uses the print colours.
            Case 出力
                BackColor = gcolB印字
                lbl処理区分.ForeColor = gcolF印字
                lbl処理区分.Text = gstr印字処理

        End Select

        ' Every mode change ends by focusing the remembered control, so callers must set
        ' mconCONTROL first if focus should go elsewhere.
        mconCONTROL.Focus()

    End Sub
#End Region




    '-----------------------------------------------------------------------------------
    '   キー制御処理
    '-----------------------------------------------------------------------------------
    Private Sub subHome_Key_Down(intTag As Integer)
        ' Help screen number: 15 for the budget list, otherwise a master number from the item's
        ' Home column.
        Dim intKey_No As Integer

        '   グリッドにデータが無い場合
        If MrsYosan.RowCount <= 0 Then
            If 0 < MrsYosan.RowCount Then
                intKey_No = Keys.Return
            Else
                ' Tag 15 comes from F11. Any other Tag reads the Home number of its item. Tag 0
                ' gives 14, the staff picker.
                If intTag = 15 Then
                    intKey_No = 15
                Else
                    intKey_No = mudt項目Data(intTag).mintHome
                End If
            End If
            ' Help 15 opens the budget list only when the search setting is 1. Otherwise 15 goes
            ' to the master picker like any other number.
            If intKey_No = 15 And gintIni検索 = 1 Then
                ' In this mode the output form is used as a picker. Its result is not read back
                ' here.
                Dim frmOut As New frmYOSAN_Out.mFrmYOSAN_OUT
                With frmOut                    '20150323
                    ' Store condition 0 to 99999. Breakdown condition from the department constant
                    ' to the staff constant. Condition 3 is the current month's day range from the
                    ' last budget load.
                    .mblnInCond1_Flag = True        '""以降引数 caption
                    .mstrInCond1_Name = "店舗:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 99999
                    .mblnInCond2_Flag = True        '        "" caption
                    .mstrInCond2_Name = "区分"
                    .mlngInCond2_From = C_int部門
                    .mlngInCond2_To = C_int担当者
                    .mlngInCond3_From = gintDate_F
                    .mlngInCond3_To = gintDate_T
                    .mintInMode = 0
                    .mintInMaster = intKey_No
                    .mintInKaisya = gintIni会社
                    mblnChk_Cancel = True
                    ' The output form gets the same enable list as the screen items.
                    .mblnIn有効 = mbln有効
                    .mbln選択 = True
                    .ShowDialog()
                    frmOut = Nothing
                    .mbln選択 = False
                    If .mblnOutFlag Then
                    End If
                End With
                ' Afterwards the breakdown item is recorded as the active box.
                mintBoxNo = 3
            Else
                ' Master picker. It gets the common object and connection so it can query with the
                ' same session.
                Dim frm As New frmMASTER_GET.mfrmMASTER_GET
                With frm
                    .mobjCmn = gobjCommDB
                    .mcnnMate = gobjCommDB.mcnnMate

                    ' Both conditions start off. Only master 5 switches condition 1 on below.
                    .mblnInCond1_Flag = False           '""以降引数 caption
                    .mstrInCond1_Name = ""
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 0
                    '20141215復活
                    .mblnInCond2_Flag = False           '        "" 発注日
                    .mstrInCond2_Name = ""
                    .mlngInCond2_From = 0
                    .mlngInCond2_To = 0

                    ' The picker opens on the master chosen above, such as 3 for stores or 14 for
                    ' staff.
                    .mintInMaster = intKey_No
                    .mintInKaisya = gintIni会社

                    ' Checks skip their lookups while focus moves into the picker.
                    mblnChk_Cancel = True
                    Select Case .mintInMaster
                        ' Master 5 gets a code range of 0 to 9999 labelled as a classification.
                        Case 5      'カテゴリマスタ
                            .mblnInCond1_Flag = True            '""以降引数 caption
                            .mstrInCond1_Name = "分類:"
                            .mlngInCond1_From = 0
                            .mlngInCond1_To = 9999
                        Case Else
                    End Select

                    ' A taller dialog makes room for the condition rows: 500 with one condition,
                    ' 525 with two.
                    If (.mblnInCond1_Flag) Then
                        .Height = 500
                        If .mblnInCond2_Flag Then

                            .Height = 525
                        End If

                    End If

                    '   ヘルプ画面のShow
                    .ShowDialog()
                    '   呼び出し元へのデータ設定処理
                    If .mblnOutFlag = True Then
                        ' Only stores and staff are copied back. A pick from any other master
                        ' changes nothing here.
                        Select Case .mintInMaster
                            Case 3            '店舗マスタ
                                ' Store codes are shown with four digits, so code 12 becomes
                                ' "0012". Focus then moves to the next box, which triggers the
                                ' store's LostFocus check.
                                txtTENPO.Text = Format(.mlngOutCD, "0000")
                                txtNM.Text = .mstrOutNM
                                SelectNextControl(ActiveControl, True, True, True, True)
                            Case 14             '担当者
                                ' The picked staff code goes into header slot 8. The flag is
                                ' cleared so the check below really looks the staff up, with a
                                ' password prompt.
                                CntHP.mcntHP_NAME(8) = Format(.mlngOutCD, "0000")
                                mblnChk_Cancel = False
                                ' A True argument makes subTANTO_Get ask for the password when the
                                ' staff member has one.
                                subTANTO_Get(True)
                                SelectNextControl(ActiveControl, True, True, True, True)
                                subFkey_Function()
                                ' After choosing staff, input returns to the store.
                                txtTENPO.Focus()
                        End Select
                    Else
                        ' Cancelling a picker opened with Tag 0 restores the key panel.
                        If intTag = 0 Then
                            subFkey_Function()
                        End If
                    End If
                    ' Drops the picker reference once the With block has read its results.
                    frm = Nothing
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the staff code in header slot 8. A True argument makes it ask for the password when
    ''' the staff member has one. On success subTANTO_OK records the staff member; on failure the
    ''' staff picker opens again.
    ''' </summary>
    Private Sub subTANTO_Get(blnCheck As Boolean)
        Dim lngTANTO As Long
        Dim blnDAT As Boolean

        ' Assumes failure until the code is accepted.
        mblnERR_On = True
        ' The whole check is skipped while a help dialog is taking focus.
        If mblnChk_Cancel = False Then
            ' Slot 8 holds text, and it is converted to a number under Option Strict Off.
            lngTANTO = CntHP.mcntHP_NAME(8)
            gobjTANTO.mintKAISYA = gintIni会社
            gobjTANTO.mlngCD = lngTANTO
            ' Looks up this company's staff code. A True result means the code exists.
            blnDAT = gobjTANTO.fncTANTO_Check()

            If blnDAT = True Then
                ' The False call at startup skips the password prompt.
                If blnCheck = False Then
                    subTANTO_OK(lngTANTO)
                Else
                    ' A stored password of 0 means no password is needed.
                    If gobjTANTO.mintPassWord = 0 Then
                        subTANTO_OK(lngTANTO)
                    Else
                        ' The shared password dialog collects a number, which is compared with the
                        ' staff record.
                        gobjPassWord.ShowDialog()
                        If gobjTANTO.mintPassWord = gobjPassWord.mintPassWord Then
                            subTANTO_OK(lngTANTO)
                        Else
                            MsgBox("パスワードが違います。担当者入力できません")
                            mblnERR_On = True
                            ' Wrong password: the error stays set and the staff picker opens again
                            ' through item 0's Home value.
                            subHome_Key_Down(0)
                        End If
                    End If
                End If
            Else
                ' Unknown code: the name slot shows an unregistered message and the picker opens
                ' again.
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                subHome_Key_Down(0)
            End If
        End If
        ' Redraws the header whatever the result, so slot 9 shows the name or the error text.
        CntHP.mcntHP_Disp()
        ' Clears the skip flag so the next check runs normally.
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Records an accepted staff member: header code and name, the global code and level, and a
    ''' cleared error flag.
    ''' </summary>
    Private Sub subTANTO_OK(lngTANTO As Long)
        ' Codes are shown with five digits, so 7 becomes "00007".
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTANTO.mstrTANTO_Name
        ' FormClosed writes this global back to the settings.
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTANTO.mintLevel
        mblnERR_On = False
        ' A fixed store has its box disabled, so focus moves to the next control after it.
        If txtTENPO.Enabled = True Then
            txtTENPO.Focus()
        Else
            SelectNextControl(txtTENPO, True, True, True, True)
        End If

        '画面項目セット
        sub画面項目セット処理()

    End Sub
    '-----------------------------------------------------------------------------------
    '       　フォーカス喪失時処理
    '-----------------------------------------------------------------------------------
    Private Sub subTextBox_LostFocus(sender As Object, e As EventArgs) Handles txtTENPO.LostFocus, txtYYYYMM.LostFocus, txtKUBN.LostFocus
        ' Tag of the box that lost focus, which picks the check to run.
        Dim intChk_No As Integer
        Dim txtBox As NnsTextBox.NnsTextBox
        Dim intTAG_TENPO As Integer = 2
        Dim intTAG_KUBN As Integer = 3
        Dim intTAG_YYYYMM As Integer = 4

        '********************************
        ' TAG値の取得
        '********************************
        txtBox = CType(sender, NnsTextBox.NnsTextBox)
        ' The Tag is converted under Option Strict Off. Tags 0 and 1 are not checked.
        intChk_No = txtBox.Tag
        If intChk_No <= 1 Then
            Exit Sub
        End If
        '********************************
        '対象TAG値のアイテムの対象項目が未入力の場合は処理しない
        '********************************
        If cntTextBox(intChk_No).Text = "" Then
            ' An empty box is not checked, which also stops a month load when the reset clears the
            ' month box.
            Exit Sub
        End If
        '********************************
        '対象TAG値のアイテムの項目処理実行
        '********************************
        Select Case intChk_No
            ' Tag 2 checks the store, Tag 3 the breakdown and Tag 4 the month.
            Case intTAG_TENPO
                subTENPO_Get(False)
            Case intTAG_KUBN
                subKUBN_Get(False)
            Case intTAG_YYYYMM
                subYMD_Get(False)
                ' Leaving the month loads the budget, so the store and category must already be
                ' set. A month that the box has flagged is not loaded.
                If Not txtYYYYMM.NnsErrValue Then sub予算_Get_MAIN()
        End Select
    End Sub
    ''' <summary>
    ''' Looks up the store typed in the box and shows its name. gintTENPO is set even when the store
    ''' is not found, and only a match clears the error flag.
    ''' </summary>
    Private Sub subTENPO_Get(ERR_OK As Boolean)
        Dim blnDAT As Boolean

        ' Assumes failure until the store is found.
        mblnERR_On = True
        ' Skips the lookup while a dialog is taking focus or when the box has already flagged its
        ' value as out of range.
        If mblnChk_Cancel = True Or txtTENPO.NnsErrValue Then
        ElseIf txtTENPO.Text = Nothing Then
            ' No store typed: focus returns to the box.
            txtTENPO.Focus()
            mblnERR_On = True
        Else
            ' The store number becomes the global that every later query and write filters on.
            gintTENPO = CInt(txtTENPO.Text)
            gobjTENPO.mintKAISYA = gintIni会社
            gobjTENPO.mintCD = gintTENPO
            ' Looks up this company's store. A True result means the store exists.
            blnDAT = gobjTENPO.fncTENPO_Check()
            If blnDAT = True Then
                txtNM.Text = gobjTENPO.mstrTENPO_Name
                mblnERR_On = False
            Else
                ' Unknown store: the name box shows a message and the number is selected for
                ' retyping.
                txtNM.Text = "店舗未登録"
                txtTENPO.SelectAll()
            End If
        End If

        ' Clears the skip flag for the next check.
        mblnChk_Cancel = False
    End Sub
    ''' <summary>
    ''' A new choice sets the breakdown at once and moves to the month box. This also runs when the
    ''' reset sets the index to -1.
    ''' </summary>
    Private Sub cmbKUBN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKUBN.SelectedIndexChanged
        subKUBN_Get(True)
        txtYYYYMM.Focus()
    End Sub
    ''' <summary>
    ''' Maps the combo box selection to a breakdown constant.
    ''' </summary>
    Private Sub subKUBN_Get(ERR_OK As Boolean)
        ' Indexes 0 to 4 map in list order: department, supplier, staff, store, buyer. Index -1
        ' leaves gintKUBN unchanged.
        Select Case cmbKUBN.SelectedIndex
            Case 0
                gintKUBN = C_int部門
            Case 1
                gintKUBN = C_int仕入先
            Case 2
                gintKUBN = C_int担当者
            Case 3
                gintKUBN = C_int店舗
            Case 4
                gintKUBN = C_intバイヤー
        End Select
        If cmbKUBN.Text = "1" Then
            gintKUBN = C_int部門
        End If
        If cmbKUBN.Text = "2" Then
            gintKUBN = C_int仕入先
        End If
        If cmbKUBN.Text = "3" Then
            gintKUBN = C_int担当者
        End If
        If cmbKUBN.Text = "4" Then
            gintKUBN = C_int店舗
        End If
        If cmbKUBN.Text = "5" Then
            gintKUBN = C_intバイヤー
        End If
    End Sub
    ''' <summary>
    ''' Stores the typed month as a six-digit number in gintYYYYMM and shows it with a slash.
    ''' </summary>
    Private Sub subYMD_Get(ERR_OK As Boolean)

        ' Assumes failure, and this routine never clears the flag.
        mblnERR_On = True


        ' An empty box is filled with the current year and month.
        If txtYYYYMM.Text = "" Then
            txtYYYYMM.Text = Format(Now, "yyyy/MM")
        End If

        ' Skipped while a dialog is taking focus or when the box has flagged its value.
        If mblnChk_Cancel = True Or txtYYYYMM.NnsErrValue Then
        ElseIf txtYYYYMM.Text = Nothing Then
            txtYYYYMM.Focus()
            mblnERR_On = True
        Else
            ' Removing the slash leaves the six digits, converted to a number under Option Strict
            ' Off.
            gintYYYYMM = txtYYYYMM.Text.Replace("/", "")
            ' Formats the number back with a slash before the last two digits.
            txtYYYYMM.Text = Format(gintYYYYMM, "####/##")
        End If
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Checks for an existing budget and reads one record per master code into gobjYOSAN.mudtYOSAN.
    ''' </summary>
    Private Function fncYOSAN_Rec_Chk() As Boolean
        Dim ret As Boolean
        Dim lngCnt As Integer

        ret = gobjYOSAN.fncYOSAN_Check(0)
        ' ReDim without Preserve clears the array and gives it gintMAXCD + 2 entries.
        ReDim gobjYOSAN.mudtYOSAN(gintMAXCD + 1)

        If ret = True Then
            ' A budget exists, so the existing-budget rules apply before the per-code reads.
            Call sub判定_Get(gintTENPO, gintYYYYMM)
            ' Each pass sets the code from the loaded master list for the current breakdown, then
            ' reads that code's record into slot lngCnt.
            For lngCnt = 0 To gintMAXCD
                Select Case gintKUBN
                    Case C_int部門  '部門マスタ入力
                        gobjYOSAN.mlngCD = gobjBUMON.mudtBUMON(lngCnt).mintCD
                    Case C_int仕入先  '仕入先マスタ入力
                        gobjYOSAN.mlngCD = gobjSIIRE.mudtSIIRE(lngCnt).mintCD
                    Case C_int担当者  '担当者マスタ入力
                        gobjYOSAN.mlngCD = gobjTANTO.mudtTANTO(lngCnt).mlngCD
                    Case C_int店舗  '店舗マスタ入力
                        gobjYOSAN.mlngCD = gobjTENPO.mudtTENPO(lngCnt).mintCD
                    Case C_intバイヤー
                        gobjYOSAN.mlngCD = gobjTANTO.mudtTANTO(lngCnt).mlngCD
                End Select
                gobjYOSAN.fnc予算_get(lngCnt)
            Next
            fncYOSAN_Rec_Chk = True

        Else
            ' No budget: the new-budget rules apply instead.
            Call sub判定_Noget(gintTENPO, gintYYYYMM)
            fncYOSAN_Rec_Chk = False
        End If

    End Function
    '予算データ処理区分判定処理
    Private Sub sub判定_Get(intTENPO As Integer, intYYYYMM As Integer)
        ' The month argument is replaced by the value read from the box.
        intYYYYMM = txtYYYYMM.Text.Replace("/", "")

        ' The budget object's company, store, breakdown and month are set from the screen.
        gobjYOSAN.mintKAISYA = gintIni会社
        gobjYOSAN.mintTENPO = CInt(txtTENPO.Text)
        gobjYOSAN.mintKUBN = gintKUBN
        gobjYOSAN.mintYYYYMM = intYYYYMM

        '20150323
        If mint処理区分 = フリー Or mint処理区分 = 変更 Or mint処理区分 = 削除 Then

            ' Free, change or delete mode accepts an existing budget. Free mode turns into change
            ' mode.
            If mint処理区分 = フリー Then
                mint処理区分 = 変更
            End If
            ' Recolours the form for the resulting mode.
            Call sub処理区分画面設定()
            ' While a loaded budget is open only Cancel, Change, Delete and Execute are available.
            ' End, mode switches and help stay off until a reset.
            Fkey(F中止) = True
            Fkey(F変更) = True
            Fkey(F削除) = True
            Fkey(F実行) = True

            Fkey(F終了) = False
            Fkey(Fフリー) = False
            Fkey(F新規) = False
            Fkey(F出力) = False
            Fkey(F検索) = False
            Fkey(F担当) = False
            Fkey(F設定) = False

            subFkey_Function()
            mblnERR_On = False
            ' Store, breakdown and month are locked so the loaded budget cannot be switched to
            ' another key.
            txtTENPO.Enabled = False
            cmbKUBN.Enabled = False
            txtYYYYMM.Enabled = False

            ' The global store is set from the argument.
            gintTENPO = intTENPO
        Else
            ' New mode does not accept a month that already has a budget. The error stays set, the
            ' store is cleared and focus goes back to it.
            MsgBox("すでに予算登録済みです。", , "注意")
            mblnERR_On = True
            txtTENPO.Text = ""
            txtTENPO.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Accepts a month with no saved budget in free or new mode and switches to new mode. In change
    ''' or delete mode it shows a not-registered message and leaves the error flag set.
    ''' </summary>
    Private Sub sub判定_Noget(intTENPO As Integer, intYYYYMM As Integer)

        ' Free and new modes both end up in new mode.
        If mint処理区分 = フリー Or mint処理区分 = 新規 Then
            mint処理区分 = 新規
            Call sub処理区分画面設定()

            ' Only Cancel and Execute are available while a new budget is being entered.
            Fkey(F中止) = True
            Fkey(F実行) = True

            Fkey(F終了) = False
            Fkey(Fフリー) = False
            Fkey(F新規) = False
            Fkey(F変更) = False
            Fkey(F削除) = False
            Fkey(F出力) = False
            Fkey(F検索) = False
            Fkey(F担当) = False
            Fkey(F設定) = False

            ' Error cleared, and store, name and month are locked.
            mblnERR_On = False
            txtTENPO.Enabled = False
            txtNM.Enabled = False
            txtYYYYMM.Enabled = False

            subFkey_Function()
            txtTENPO.Focus()
            gintTENPO = intTENPO
        Else
            ' Change or delete mode needs an existing budget, so the error stays set.
            MsgBox("予算は未登録です。", , "注意")
            mblnERR_On = True
            txtTENPO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps each amount and its percentage of last year in step when a grid cell is validated.
    ''' Editing a _YSO cell sets the amount to _ZEN × percent / 100, and editing an amount sets _YSO
    ''' to amount / _ZEN × 100. With last year at 200000 and 110 entered, the amount becomes 220000.
    ''' Entering 220000 gives back 110.
    ''' </summary>
    Private Sub MrsYosan_CellValidated(sender As Object, e As CellEventArgs) Handles MrsYosan.CellValidated
        Dim lngLine As Integer
        Dim strName As String
        Dim i As Integer
        Dim decDATA1 As Decimal
        Dim decDATA2 As Decimal


        ' Row and cell name of the current cell decide which pair is updated.
        lngLine = MrsYosan.CurrentRow.Index
        strName = MrsYosan.CurrentCell.Name
        i = 0
        decDATA1 = 0
        decDATA2 = 0

        ' The selection stays visible when focus leaves the grid.
        MrsYosan.HideSelection = False

        ' No current row means nothing to update.
        If lngLine < 0 Then Exit Sub

        i = lngLine

        With gobjYOSAN.mudtYOSAN(i)
            Select Case strName
                ' Percentage cells: nothing is recalculated when last year is 0 or less, or when
                ' the percentage is 0.
                Case "URIAGE_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "URIAGE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            ' Amount from last year times the percentage.
                            MrsYosan.Item(lngLine, "URIAGE").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If
                Case "SIIRE_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "SIIRE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "SIIRE").Value = (decDATA1 * decDATA2) / 100
                        End If

                    End If

                Case "ARARI_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "ARARI_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ARARI").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If
                Case "ZAIKO_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "ZAIKO_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ZAIKO").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If
                Case "BAIHEN_YSO"
                    decDATA1 = 0
                    decDATA2 = 0
                    decDATA1 = MrsYosan.Item(lngLine, "BAIHEN_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "BAIHEN").Value = (decDATA1 * decDATA2) / 100

                        End If

                    End If

                ' Amount cells: the percentage is recalculated only when last year is above 0 and
                ' the amount is not 0.
                Case "URIAGE"
                    decDATA1 = MrsYosan.Item(lngLine, "URIAGE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            ' Amount as a percentage of last year. A 0 amount leaves the old
                            ' percentage in place.
                            MrsYosan.Item(lngLine, "URIAGE_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case "SIIRE"
                    decDATA1 = MrsYosan.Item(lngLine, "SIIRE_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "SIIRE_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If

                Case "ARARI"
                    decDATA1 = MrsYosan.Item(lngLine, "ARARI_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ARARI_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case "ZAIKO"
                    decDATA1 = MrsYosan.Item(lngLine, "ZAIKO_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "ZAIKO_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case "BAIHEN"
                    decDATA1 = MrsYosan.Item(lngLine, "BAIHEN_ZEN").Value
                    decDATA2 = MrsYosan.Item(lngLine, strName).Value
                    If decDATA1 > 0 Then
                        If decDATA2 = 0 Then
                        Else
                            MrsYosan.Item(lngLine, "BAIHEN_YSO").Value = (decDATA2 / decDATA1) * 100
                        End If
                    End If
                Case Else
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Clicking the HIWARI cell opens the daily screen for that row and writes its returned amounts
    ''' back into the grid.
    ''' </summary>
    Private Sub MrsYosan_CellMouseClick(sender As Object, e As CellMouseEventArgs) Handles MrsYosan.CellMouseClick
        Dim lngLine As Integer
        Dim strName As String

        ' Nothing to open on an empty grid.
        If MrsYosan.RowCount <= 0 Then Exit Sub
        lngLine = MrsYosan.CurrentRow.Index
        strName = MrsYosan.CurrentCell.Name
        Select Case strName
            Case "HIWARI"
                ' 日別　画面へ行く                                '2015/09/01
                Dim frmH8111MT_Day_In As New FrmH8110MT_Day

                ' Store, row code, name and the five amounts are passed to the daily screen
                ' through globals.
                gintTENPO = Me.txtTENPO.Text
                gstrTENPONM = Me.txtNM.Text
                '店舗明細　表示用日別データへ
                glngCD = MrsYosan(lngLine, "CD").Value   '区分CD 2014.5.2 S_Code→CD　
                gstrCDNM = MrsYosan(lngLine, "NM").Value       '区分明 2014.5.2 S_Name→NM　

                ' The daily screen starts from the row's current monthly amounts.
                gdecURIAGE = MrsYosan(lngLine, "URIAGE").Value
                gdecSIIRE = MrsYosan(lngLine, "SIIRE").Value
                gdecARARI = MrsYosan(lngLine, "ARARI").Value
                gdecZAIKO = MrsYosan(lngLine, "ZAIKO").Value
                gdecBAIHEN = MrsYosan(lngLine, "BAIHEN").Value
                ' Modal. The globals hold the daily screen's results once it closes.
                frmH8111MT_Day_In.ShowDialog()
                With frmH8111MT_Day_In
                    ' The grid row takes back whatever amounts the daily screen left in the
                    ' globals.
                    MrsYosan(lngLine, "URIAGE").Value = gdecURIAGE
                    MrsYosan(lngLine, "SIIRE").Value = gdecSIIRE
                    MrsYosan(lngLine, "ARARI").Value = gdecARARI
                    MrsYosan(lngLine, "ZAIKO").Value = gdecZAIKO
                    MrsYosan(lngLine, "BAIHEN").Value = gdecBAIHEN
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the columns for the two store lookup tables. Adding columns with the same names
    ''' again would throw, so this must run only once.
    ''' </summary>
    Private Sub SubDataTable_Set()
        Dim ColPK(0) As DataColumn

        ' gdtbTenpoS is keyed on SCD and holds one row per SCD.
        gdtbTenpoS.Clear()                                      '店舗変換用
        ' Setting SCD as the primary key means loading two rows with the same SCD overwrites
        ' instead of adding.
        ColPK(0) = gdtbTenpoS.Columns.Add("SCD", GetType(Integer))
        gdtbTenpoS.Columns("SCD").DefaultValue = 0
        gdtbTenpoS.PrimaryKey = ColPK
        gdtbTenpoS.Columns.Add("CD", GetType(Integer))
        gdtbTenpoS.Columns("CD").DefaultValue = 0
        gdtbTenpoS.Columns.Add("NM", GetType(String))
        gdtbTenpoS.Columns("NM").DefaultValue = ""

        ' gdtbTenpo is keyed on the store code CD and holds one row per store.
        gdtbTenpo.Clear()                                      '店舗変換用
        ColPK(0) = gdtbTenpo.Columns.Add("CD", GetType(Integer))
        gdtbTenpo.Columns("CD").DefaultValue = 0
        gdtbTenpo.PrimaryKey = ColPK
        gdtbTenpo.Columns.Add("SCD", GetType(Integer))
        gdtbTenpo.Columns("SCD").DefaultValue = 0
        gdtbTenpo.Columns.Add("NM", GetType(String))
        gdtbTenpo.Columns("NM").DefaultValue = ""

    End Sub
    ''' <summary>
    ''' Loads both store lookup tables for this company. SubDataTable_Set must run first.
    ''' </summary>
    Private Sub sub店舗変換_Get()
        Dim strSQL As String = ""

        strSQL = ""
        ' Grouped by SCD, taking the lowest CD and name in each group. Stores 3 and 5 sharing SCD
        ' 1 give one row: SCD 1, CD 3.
        strSQL = strSQL & "SELECT "
        strSQL = strSQL & "  NVL(A.SCD      ,0  ) as SCD "
        strSQL = strSQL & " ,NVL(MIN(A.CD ) ,0  ) as CD"
        strSQL = strSQL & " ,NVL(MIN(A.NM ) ,' ') as NM"
        strSQL = strSQL & " FROM TENPO A "
        ' The company number is joined into the SQL as text.
        strSQL = strSQL & " WHERE A.KAISYA = " & gintIni会社
        strSQL = strSQL & " GROUP BY SCD "
        strSQL = strSQL & " ORDER BY 1 "

        ' テーブルへの書き込み実行
        gdtbTenpoS.Clear()
        ' Table load errors are logged by FncSQL_Read_Exec and not raised, so an empty table can
        ' follow a failed query.
        Call FncSQL_Read_Exec(strSQL, gdtbTenpoS)

        ' Every store, ordered by code. NVL turns null codes into 0 and null names into a space.
        strSQL = ""
        strSQL = strSQL & "SELECT "
        strSQL = strSQL & "  NVL(A.CD  ,0  ) as CD "
        strSQL = strSQL & " ,NVL(A.SCD ,0  ) as SCD"
        strSQL = strSQL & " ,NVL(A.NM  ,' ') as NM"
        strSQL = strSQL & " FROM TENPO A "
        strSQL = strSQL & " WHERE A.KAISYA = " & gintIni会社
        strSQL = strSQL & " ORDER BY 1 "

        ' テーブルへの書き込み実行
        gdtbTenpo.Clear()
        ' Loads into the table keyed on store code.
        Call FncSQL_Read_Exec(strSQL, gdtbTenpo)
    End Sub



    '画面項目データ構造体

    '売上データ件数
    '仕入データ件数
    '在庫データ件数
    '残粗／売変率データ件数

    '画面定義ファイル(h8110_Set.xml)

    '文字コード(Shift_JIS)

    ' *** データベースインスタンス ***

    Private Sub subBUYER_YOSAN()
        '■□集計処理
        '■□今年売上データ■□
        CntFP.mcntFPintPbar(1) = 6
        ' Progress step 6 of 10, redrawn at once because the aggregation dialogs block the screen.
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subUriake_buyer()

        '■□仕入データ■□
        CntFP.mcntFPintPbar(1) = 7
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subSiire_buyer()

        '■□在庫データ■□
        CntFP.mcntFPintPbar(1) = 8
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subZaiko_buyer()

        '■□残粗／売変率データ■□
        CntFP.mcntFPintPbar(1) = 9
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        SubZANNEN_BAIHEN_Get()

    End Sub

    ''' <summary>
    ''' Last year's sales for the buyer breakdown, read through the shared aggregation dialog. Date
    ''' range, store and a code range from the loaded staff list are set, the dialog runs modally,
    ''' and the result goes to gDBTable1 with its row count in mdecRec_Cnt_U.
    ''' </summary>
    Private Sub subUriake_buyer()
        'いま年売上(1)売上ヘッダから取得
        Dim FrmFrm集計明細 As mFrm集計明細

        ' The dialog is the shared global instance, so parameters left from an earlier run must be
        ' reset.
        FrmFrm集計明細 = gFrm集計明細

        ' The count is cleared before the call.
        mdecRec_Cnt_U = 0
        ' Resets the dialog's parameters before this query's settings go in.
        FrmFrm集計明細.subPara_new()

        ' Type 0 with data table 1: a sales query.
        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 1      '売上
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        ' The global parameter arrays take the dialog's arrays. They are edited and then assigned
        ' back before ShowDialog.
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        ' Last year's month, set by sub予算_Get_MAIN.
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        ' A single-store filter. Group 0 here and group 1 on the code range below.
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        '分類
        gPara基本(34).blnWhereFlag = True
        gPara基本(34).intGroup = 1
        ' The range runs from entry 0 to entry gintMAXCD - 1, the last entry of the loaded list.
        ' The list must hold at least one entry, or this line throws.
        gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
        gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        ' Detail items 2 and 4 plus result item 51 make up this sales query.
        gPara明細(4).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(51).blnGetFlag = True

        ' Hands the edited parameter arrays back to the dialog.
        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        ' The dialog runs the aggregation and returns when it closes.
        FrmFrm集計明細.ShowDialog()
        ' Result table 1 and its row count. subLastYear_1 reads column 1 of each row as the code.
        gDBTable1 = FrmFrm集計明細.gudtOutTable_1
        ' The row count is kept as Decimal and used as a loop bound in subLastYear_1.
        mdecRec_Cnt_U = FrmFrm集計明細.gintRowCo

        ' Only the local reference is cleared. The shared dialog stays for the next query.
        FrmFrm集計明細 = Nothing
    End Sub

    ''' <summary>
    ''' Last year's purchases for the buyer breakdown: data table 2, the same date, store and staff
    ''' code range, result item 53. The output goes to gDBTable2 and mdecRec_Cnt_S.
    ''' </summary>
    Private Sub subSiire_buyer()
        '当年仕入(3)仕入ヘッダの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_S = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 2    '仕入
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        '分類
        gPara基本(34).blnWhereFlag = True
        gPara基本(34).intGroup = 1
        gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
        gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(53).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable2 = FrmFrm集計明細.gudtOutTable_2
        mdecRec_Cnt_S = FrmFrm集計明細.gintRowCo

        FrmFrm集計明細 = Nothing
    End Sub

    ''' <summary>
    ''' Last year's stock for the buyer breakdown: data table 3 with the date filter off, one store,
    ''' the staff code range and result items 1 and 7 to 12. The output goes to gDBTable3 and
    ''' mdecRec_Cnt_Z.
    ''' </summary>
    Private Sub subZaiko_buyer()
        '当年在庫データの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        ' The stock count is cleared before the call.
        mdecRec_Cnt_Z = 0

        ' The parameters are reset before the stock settings go in.
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 3    '在庫
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '在庫日付　当年 
        gPara基本(3).intGroup = 0
        '日付
        gPara基本(1).blnWhereFlag = False
        ' With the date filter off, the range is set to last year's month end.
        gPara基本(1).intGroup = 1
        gPara基本(1).lngFrom = gintLastDate_T
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        '分類
        gPara基本(34).blnWhereFlag = True
        gPara基本(34).intGroup = 1
        gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
        gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

        ' *** 取得項目の設定 ***
        FrmFrm集計明細.gPara取得(41).blnGetFlag = True

        ' *** 表示名称の設定 ***
        FrmFrm集計明細.gPara取得(1).blnGetFlag = True
        ' Each result item gets an intTotal41 sign: 1 for items 1 and 7 to 10 and 12, -1 for item
        ' 11.
        FrmFrm集計明細.gPara取得(1).intTotal41 = 1
        FrmFrm集計明細.gPara取得(7).blnGetFlag = True
        FrmFrm集計明細.gPara取得(7).intTotal41 = 1
        FrmFrm集計明細.gPara取得(8).blnGetFlag = True
        FrmFrm集計明細.gPara取得(8).intTotal41 = 1
        FrmFrm集計明細.gPara取得(9).blnGetFlag = True
        FrmFrm集計明細.gPara取得(9).intTotal41 = 1
        FrmFrm集計明細.gPara取得(10).blnGetFlag = True
        FrmFrm集計明細.gPara取得(10).intTotal41 = 1
        FrmFrm集計明細.gPara取得(11).blnGetFlag = True
        ' Item 11 is the only one with a negative sign.
        FrmFrm集計明細.gPara取得(11).intTotal41 = -1
        FrmFrm集計明細.gPara取得(12).blnGetFlag = True
        FrmFrm集計明細.gPara取得(12).intTotal41 = 1

        ' Detail item 2 is the last parameter set before handing back.
        gPara明細(2).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        ' The output is read from result table 3.
        FrmFrm集計明細.ShowDialog()
        gDBTable3 = FrmFrm集計明細.gudtOutTable_3
        mdecRec_Cnt_Z = FrmFrm集計明細.gintRowCo

        FrmFrm集計明細 = Nothing
    End Sub

    ''' <summary>
    ''' Loads the screen definition. SYS_TYPE 1 tries the system directory first and falls back to
    ''' the start folder; any other type uses the start folder. A missing file is created with the
    ''' defaults and then parsed. A file that cannot be deserialised closes the form.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        Dim stream1 As StreamReader

        With gobjCommDB
            ' Only SYS_TYPE 1 looks in the system directory.
            If .gintSYS_TYPE = 1 Then
                mstrXml画面定義_File = .mstrSYSTEM_DIR + mstr画面定義_File
                ' No file in the system directory: the start folder is used, and a default file
                ' would be written there.
                If File.Exists(mstrXml画面定義_File) = False Then
                    mstrXml画面定義_File = gstrAPL_PATH + mstr画面定義_File
                End If
            Else
                mstrXml画面定義_File = gstrAPL_PATH + mstr画面定義_File
            End If
        End With

        ' The file is opened only when it exists. Otherwise the defaults are used and saved.
        If File.Exists(mstrXml画面定義_File) = True Then
            ' Read with Shift_JIS, the same encoding subXML_NoFile writes with.
            stream1 = New StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try
                ' Any deserialise error, or a line with too few fields during parsing, goes to the
                ' Catch below.
                mXml画面定義 = CType(serializer.Deserialize(stream1), XmlData)
                stream1.Close()

                ' The comma lines are turned into item entries right after reading.
                subXml_to_項目Data()
            Catch ex As Exception
                ' The stream is closed before the form closes, so the file is not left locked.
                stream1.Close()
                Me.Close()
            End Try

        Else
            ' No file: the defaults are written to the chosen path so the next run finds them.
            subXML_NoFile()

            ' Parses the default lines just set.
            subXml_to_項目Data()

        End If

    End Sub


    '****************************************
    '画面定義(XML)が無かった時の既定値
    '****************************************
    Private Sub subXML_NoFile()
        ' Column header line: name, level, Tag, line, pos1 to pos4, tab index, tab stop, Home, a
        ' set value, Memo1, a spacer and Memo2. subXml_to_項目Data does not parse it.
        mXml画面定義.Xml名称 = "        Name ,leve,Tag,line,pos1,pos2,pos3,pos4,inde,tabs,Home,Set   ,Memo1,                                                                  ,memo2,"
        ' Item 1: Tag 1, Home 3 (store master).
        mXml画面定義.Xml店舗 = "       店舗*:,0000,001,0100,0009,0165,0000,0000,0000,0001,0003,000000,店舗コードを設定してください　１－９９９                                ,     ,"
        mXml画面定義.XmlTENPO = "      店舗*:,0009,002,0100,0000,0113,0163,0000,0002,0001,0003,000000,店舗コードを設定してください　１－９９９                                ,     ,"
        ' Item 3, the breakdown: Tag 3, label x 514, tab stop off, Home 0 (no help).
        mXml画面定義.XmlKUBN = "       区分 :,0009,003,0100,0514,0000,0000,0000,0003,0000,0000,     1,予算区分を設定してください。1：部門  2：仕入先  3：担当者               ,     ,"
        ' Item 4, the month: Tag 4, label x 766, box x 884, tab index 4, Home 21.
        mXml画面定義.XmlYYYYMM = " 予算年月 :,0009,004,0100,0766,0884,0000,0000,0004,0001,0021,000001,年月を6桁で設定してください。                                           ,     ,"

        '書き出し
        Dim stream1 As StreamWriter = New StreamWriter(mstrXml画面定義_File, False, Shift_JIS)

        ' ファイルに書き込む
        serializer.Serialize(stream1, mXml画面定義)
        ' Closing the writer flushes the default file to disk.
        stream1.Close()
    End Sub

    ''' <summary>
    ''' Fills mudt項目Data from the four item lines. Index 0 is not in the file and only gets a Home
    ''' value.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        Dim strItem() As String = Nothing

        ' Item 0's Home of 14 sends Tag 0 help requests, such as a failed staff check, to the
        ' staff master.
        mudt項目Data(0).mintHome = 14

        ' Each line is split on commas. A trailing comma adds an empty last field, which is not
        ' used.
        strItem = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strItem, 1)

        strItem = Split(mXml画面定義.XmlTENPO, ",")
        Call sub各項目定義変換処理(strItem, 2)

        strItem = Split(mXml画面定義.XmlKUBN, ",")
        Call sub各項目定義変換処理(strItem, 3)

        strItem = Split(mXml画面定義.XmlYYYYMM, ",")
        ' The month line fills index 4, which txtYYYYMM's Tag points at.
        Call sub各項目定義変換処理(strItem, 4)

    End Sub

    '**************************************
    '各項目初期値設定
    '**************************************
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Turns one split line into an item definition. Fields 0 to 13 are read by position, so a
        ' line with fewer than 14 fields throws. The numeric fields go through CInt, so "0100"
        ' becomes 100.
        With mudt項目Data(intI)
            ' Only the name is trimmed. Both memos keep their padding.
            .mstrName = Trim(strData(0))
            ' The level field is read but not used on this screen.
            .mintLevel = CInt(strData(1))
            .mintTag = CInt(strData(2))
            .mintLine = CInt(strData(3))
            .mintPos1 = CInt(strData(4))
            .mintPos2 = CInt(strData(5))
            .mintPos3 = CInt(strData(6))
            .mintPos4 = CInt(strData(7))
            .mintIndex = CInt(strData(8))
            .mintTabStop = CInt(strData(9))
            .mintHome = CInt(strData(10))
            ' The set field stays as text.
            .mstrNewSet = strData(11)
            ' Memo1 is the guidance that subTextBox_GotFocus shows.
            .mstrMemo1 = strData(12)
            ' Memo2 is the field after Memo1. In the default lines it is blank.
            .mstrMemo2 = strData(13)
        End With
    End Sub

    '********************************************************************************
    '　関数名    : Read_Exec_SQLの実行                                   (A)
    '　機能      : 引数のSQLを実行し、結果をテーブルへ格納する          (A)
    '　備考      :                                                       (A)
    '********************************************************************************
    Private Function FncSQL_Read_Exec(ByVal strSQL As String, ByRef dtbTable As DataTable) As Boolean
        ' Runs a query on the shared command and connection and loads the rows into dtbTable.
        ' Returns True on success, or False after logging the SQL.
        FncSQL_Read_Exec = True
        Try
            With mcmdMate
                .CommandText = strSQL
                .Connection = mcnnMate
            End With

            'SQLステートメントをデータベースに対して実行し、取得した結果セットをOracleDataReaderに格納する
            mdrdMate = mcmdMate.ExecuteReader

            ' Existing rows are cleared before the load, so the table only holds this query's
            ' result.
            dtbTable.Clear()

            ' OverwriteChanges means a result row whose primary key is already in the table
            ' replaces that row instead of adding one.
            dtbTable.Load(mdrdMate, LoadOption.OverwriteChanges)

            FncSQL_Read_Exec = True
        Catch oExcept As Exception
            'エラー処理
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            ' The SQL text is logged with the program id and the error is not raised, so callers
            ' must check the result.
            FncSQL_Read_Exec = False
        End Try

        'リーダークローズ
        If mdrdMate IsNot Nothing Then
            ' The shared reader is closed on every path that sets it, leaving the connection free
            ' for the next command.
            mdrdMate.Close()
        End If

    End Function

    ' *******************************************************
    ' Description: WRITE処理
    ' 　　　　　　  内部のSQL文を実行 (UPDATE,INSERT,DELETE他)
    ' *******************************************************
    Private Function FncSQL_write_Exec(ByVal strSQL As String) As Integer
        ' Runs an insert, update or delete on the shared command and returns the number of rows
        ' affected, or -1 after logging a failure.
        Dim intRst As Integer = 0
        Try
            With mcmdMate
                .CommandType = CommandType.Text
                .CommandText = strSQL
                .Connection = mcnnMate
            End With
            ' The form's own transaction field is attached, so the write runs inside it when it is
            ' set.
            mcmdMate.Transaction = mtrnOracle
            'UPDATE処理実行
            intRst = mcmdMate.ExecuteNonQuery()
        Catch oExcept As Exception
            'エラー処理
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            ' -1 marks failure so callers can tell it from 0 affected rows.
            intRst = -1
        End Try

        Return intRst
    End Function

    '********************************************************************************
    '　関数名    : Read_sql_Execの実行                                   (A)
    '　機能      : 引数のSQLを実行し、結果をテーブルへ格納する          (A)
    '　備考      :                                                       (A)
    '********************************************************************************
    Private Function FncSQL_Read_Exec_Table(ByVal strSQL As String, ByRef dtbTable As DataTable) As Boolean
        ' Same steps as FncSQL_Read_Exec: shared command, clear, load, close the reader, and log
        ' and return False on error.
        FncSQL_Read_Exec_Table = True
        Try
            With mcmdMate
                .CommandText = strSQL
                .Connection = mcnnMate
            End With

            'SQLステートメントをデータベースに対して実行し、取得した結果セットをOracleDataReaderに格納する
            mdrdMate = mcmdMate.ExecuteReader

            dtbTable.Clear()

            dtbTable.Load(mdrdMate, LoadOption.OverwriteChanges)

            FncSQL_Read_Exec_Table = True
        Catch oExcept As Exception
            'エラー処理
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            FncSQL_Read_Exec_Table = False
        End Try

        'リーダークローズ
        If mdrdMate IsNot Nothing Then
            mdrdMate.Close()
        End If

    End Function

    ''' <summary>
    ''' Last year's figures for the store breakdown: sales, purchases and stock for the whole store,
    ''' then markdown, as progress steps 6 to 9.
    ''' </summary>
    Private Sub subTENPO_YOSAN()
        '■□集計処理
        '■□今年売上データ■□
        CntFP.mcntFPintPbar(1) = 6
        ' Redrawn at once because each aggregation dialog blocks the screen.
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subUriake_Tenpo()

        '■□仕入データ■□
        CntFP.mcntFPintPbar(1) = 7
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subSiire_Tenpo()

        '■□在庫データ■□
        CntFP.mcntFPintPbar(1) = 8
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        subZaiko_Tenpo()

        '■□残粗／売変率データ■□
        CntFP.mcntFPintPbar(1) = 9
        CntFP.cntsubFP_Disp(6)
        CntFP.Refresh()
        '取得処理
        SubZANNEN_BAIHEN_Get()

    End Sub

    ''' <summary>
    ''' Store-breakdown sales: only date and store filters, so the dialog returns totals for the
    ''' whole store. subLastYear_2 expects exactly one row.
    ''' </summary>
    Private Sub subUriake_Tenpo()
        'いま年売上(1)売上ヘッダから取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_U = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 1      '売上
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        ' One store, so the result is not split by any code.
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        gPara明細(4).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(51).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable1 = FrmFrm集計明細.gudtOutTable_1
        mdecRec_Cnt_U = FrmFrm集計明細.gintRowCo

        FrmFrm集計明細 = Nothing
    End Sub

    ''' <summary>
    ''' Store-breakdown purchases with result item 53 and no code filter.
    ''' </summary>
    Private Sub subSiire_Tenpo()
        '当年仕入(2)仕入ヘッダの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_S = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 2      '仕入
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '日付
        gPara基本(1).blnWhereFlag = True
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' *** 取得項目の設定 ***
        gPara明細(2).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(53).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable2 = FrmFrm集計明細.gudtOutTable_2
        mdecRec_Cnt_S = FrmFrm集計明細.gintRowCo

        FrmFrm集計明細 = Nothing
    End Sub

    ''' <summary>
    ''' Store-breakdown stock: date filter off, store filter on, the same result items and signs as
    ''' the other stock queries.
    ''' </summary>
    Private Sub subZaiko_Tenpo()
        '当年在庫(3)データの取得
        Dim FrmFrm集計明細 As mFrm集計明細

        FrmFrm集計明細 = gFrm集計明細

        mdecRec_Cnt_Z = 0

        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        FrmFrm集計明細.gintDataTableNo = 3    '在庫
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '在庫日付　当年 
        '日付
        gPara基本(1).blnWhereFlag = False
        ' With the date filter off, the range is set to last year's month end.
        gPara基本(1).lngFrom = gintLastDate_T
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' *** 取得項目の設定 ***
        FrmFrm集計明細.gPara取得(41).blnGetFlag = True

        ' *** 表示名称の設定 ***
        FrmFrm集計明細.gPara取得(1).blnGetFlag = True
        FrmFrm集計明細.gPara取得(1).intTotal41 = 1
        FrmFrm集計明細.gPara取得(7).blnGetFlag = True
        FrmFrm集計明細.gPara取得(7).intTotal41 = 1
        FrmFrm集計明細.gPara取得(8).blnGetFlag = True
        FrmFrm集計明細.gPara取得(8).intTotal41 = 1
        FrmFrm集計明細.gPara取得(9).blnGetFlag = True
        FrmFrm集計明細.gPara取得(9).intTotal41 = 1
        FrmFrm集計明細.gPara取得(10).blnGetFlag = True
        FrmFrm集計明細.gPara取得(10).intTotal41 = 1
        FrmFrm集計明細.gPara取得(11).blnGetFlag = True
        FrmFrm集計明細.gPara取得(11).intTotal41 = -1
        FrmFrm集計明細.gPara取得(12).blnGetFlag = True
        FrmFrm集計明細.gPara取得(12).intTotal41 = 1


        gPara明細(2).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        gDBTable3 = FrmFrm集計明細.gudtOutTable_3
        mdecRec_Cnt_Z = FrmFrm集計明細.gintRowCo

        FrmFrm集計明細 = Nothing
    End Sub

    ''' <summary>
    ''' Builds the columns of the working budget table. The key is code plus date. Each code gets
    ''' one row per day and a summary row with DATE 99999999. FLAG marks rows loaded from the
    ''' database, which are updated instead of inserted.
    ''' </summary>
    Private Sub subdtbYosanDataTable_Set()

        ' Clear only removes rows, so this must run only once; adding the same columns again would
        ' throw.
        gdtbYosan.Clear()

        ' *** 主キー
        Dim pk(1) As DataColumn
        ' The two-column key means each code and day pair appears once. The summary row uses the
        ' date 99999999 so it stays unique too.
        pk(0) = gdtbYosan.Columns.Add("CD", GetType(Long))                                     'CD
        pk(1) = gdtbYosan.Columns.Add("DATE", GetType(Integer))                                     '日付
        gdtbYosan.Columns("CD").DefaultValue = 0L
        gdtbYosan.Columns("DATE").DefaultValue = 0
        ' Rows.Find in the load and check routines searches on this key with a two-value array.
        gdtbYosan.PrimaryKey = pk
        ' *** 通常項目 ***
        gdtbYosan.Columns.Add("NAME", GetType(String))                                     '名称
        gdtbYosan.Columns("NAME").DefaultValue = ""
        gdtbYosan.Columns.Add("LINE", GetType(Integer))                                     '通算;
        gdtbYosan.Columns("LINE").DefaultValue = 0
        gdtbYosan.Columns.Add("YOUBI", GetType(Integer))                                     '曜日
        gdtbYosan.Columns("YOUBI").DefaultValue = 0
        gdtbYosan.Columns.Add("URIAGE", GetType(Decimal))                                     '売上金額
        gdtbYosan.Columns("URIAGE").DefaultValue = 0D
        gdtbYosan.Columns.Add("SIIRE", GetType(Decimal))                                     '仕入金額
        gdtbYosan.Columns("SIIRE").DefaultValue = 0D
        gdtbYosan.Columns.Add("ARARI", GetType(Decimal))                                     '粗利額
        gdtbYosan.Columns("ARARI").DefaultValue = 0D
        gdtbYosan.Columns.Add("ZAIKO", GetType(Decimal))                                     '在庫金額
        gdtbYosan.Columns("ZAIKO").DefaultValue = 0D
        gdtbYosan.Columns.Add("ARITU", GetType(Decimal))                                     '粗利率
        gdtbYosan.Columns("ARITU").DefaultValue = 0D
        ' Set to True by subYOYAKU_UpDate when a saved budget row is merged in. Fnc予算実行_main
        ' updates such rows and inserts the others.
        gdtbYosan.Columns.Add("FLAG", GetType(Boolean))                                     '0:予算書, 1:First処理
        gdtbYosan.Columns("FLAG").DefaultValue = False
        gdtbYosan.Columns.Add("BAIHEN", GetType(Decimal))                                     '売変額ロス額
        gdtbYosan.Columns("BAIHEN").DefaultValue = 0D

    End Sub

    ''' <summary>
    ''' Last year's markdown through data table 1 with detail item 3 and result item 19. The code
    ''' filter depends on the breakdown: department uses item 6, supplier 7, staff 11 and buyer 34.
    ''' The store breakdown gets no code filter. The output goes to gDBTable4 and mdecRec_Cnt_B.
    ''' </summary>
    Private Sub SubZANNEN_BAIHEN_Get()

        Dim FrmFrm集計明細 As mFrm集計明細

        ' The shared dialog instance.
        FrmFrm集計明細 = gFrm集計明細

        ' The markdown count is cleared before the call.
        mdecRec_Cnt_B = 0
        FrmFrm集計明細.subPara_new()

        FrmFrm集計明細.gintBaraType = 0
        ' Same data table as the sales queries, with different detail and result items.
        FrmFrm集計明細.gintDataTableNo = 1
        ' バラパラ情報の引渡し
        gPara基本 = FrmFrm集計明細.gPara基本
        gPara明細 = FrmFrm集計明細.gPara明細
        gPara取得 = FrmFrm集計明細.gPara取得

        ' *** WHERE条件の設定 ***
        '売上日付　当年 
        gPara基本(1).blnWhereFlag = True
        ' Last year's month again.
        gPara基本(1).lngFrom = gintLastDate_F
        gPara基本(1).lngTo = gintLastDate_T

        '店舗
        gPara基本(3).blnWhereFlag = True
        gPara基本(3).intGroup = 0
        gPara基本(3).lngFrom = gintTENPO
        gPara基本(3).lngTo = gintTENPO

        ' The code range runs from the first to the last entry of the breakdown's loaded list.
        Select Case gintKUBN
            ' Department codes go in parameter item 6.
            Case C_int部門 'Ａ．部門別
                gPara基本(6).intGroup = 1
                gPara基本(6).blnWhereFlag = True
                gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
                gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD - 1).mintCD

            Case C_int仕入先 'Ｂ．仕入先別
                gPara基本(7).intGroup = 1
                gPara基本(7).blnWhereFlag = True
                gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
                gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD - 1).mintCD

            Case C_int担当者 'Ｃ．担当者別
                gPara基本(11).intGroup = 1
                gPara基本(11).blnWhereFlag = True
                gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
                gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

            ' Store breakdown: the store filter above is enough.
            Case C_int店舗 'Ｄ．店舗別

            ' Buyer codes go in parameter item 34, the same item the buyer sales query uses.
            Case C_intバイヤー 'Ｅ．バイヤー別予算書
                '分類
                gPara基本(34).blnWhereFlag = True
                gPara基本(34).intGroup = 1
                gPara基本(34).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
                gPara基本(34).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

        End Select

        ' *** 取得項目の設定 ***
        gPara明細(3).blnGetFlag = True
        ' *** 表示名称の設定 ***
        gPara取得(19).blnGetFlag = True

        FrmFrm集計明細.gPara基本 = gPara基本
        FrmFrm集計明細.gPara明細 = gPara明細
        FrmFrm集計明細.gPara取得 = gPara取得

        FrmFrm集計明細.ShowDialog()
        ' The result comes from table 1 but is kept as gDBTable4, separate from the sales result
        ' in gDBTable1.
        gDBTable4 = FrmFrm集計明細.gudtOutTable_1
        mdecRec_Cnt_B = FrmFrm集計明細.gintRowCo

        FrmFrm集計明細 = Nothing
    End Sub



#Region "予算画面"
    ''' <summary>
    '''　売上、粗利、仕入、在庫、返品取得 
    ''' </summary>
    Private Sub sub予算_Get_MAIN()

        ' First and last day of the chosen month. The same days one year back give last year's
        ' range.
        Dim dtmS_Date As Date           'Start基準年月
        Dim dtme_Date As Date           'End基準年月

        Dim W_intYM As Integer

        ' The month box text without the slash, as a six-digit number.
        W_intYM = CInt(Replace(txtYYYYMM.Text, "/", ""))

        '***** 取得中メッセージ ****:
        With CntFP
            ' Shows the loading message and starts a progress bar with a maximum of 10 at step 1.
            .mcntFPstrMsg = "予算データー取得中です。"
            .cntsubFP_Disp(5)
            .mcntFPintPbar(0) = 10
            .mcntFPintPbar(1) = 1
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '予算日付内容セット
        With gobj日付管理
            ' The date helper takes the period start and closing day from the system row loaded in
            ' Frm_Shown, and the same month as start and end.
            .mint期首 = gobjSYSTM.mudtSYSTM(0).mintHAJIME   ' 期首
            .mint締日 = gobjSYSTM.mudtSYSTM(0).mintSIME          ' 締日
            .mintStart年月度 = W_intYM
            .mintEnd年月度 = W_intYM
            ' Works out the first and last dates of the month as eight-digit numbers.
            .Fnc年月範囲取得()

            ' Format "0000/00/00" puts slashes after the fourth and sixth digits, so CDate can
            ' read the eight-digit number.
            dtmS_Date = CDate(Format(.mintStart月日付, "0000/00/00"))
            dtme_Date = CDate(Format(.mintEnd月日付, "0000/00/00"))  '当年日付

            ' This year's range drives the saved-budget read and the check routine.
            gintDate_F = .mintStart月日付           '月初日付（本年）
            gintDate_T = .mintEnd月日付             '月末日付（本年）

            ' AddYears(-1) gives last year's dates. 29 February becomes 28 February.
            gintLastDate_F = CInt(Format(dtmS_Date.AddYears(-1), "yyyyMMdd")) '月初日付（昨年）
            gintLastDate_T = CInt(Format(dtme_Date.AddYears(-1), "yyyyMMdd")) '月末日付（昨年）
        End With

        ' The guidance line is cleared while loading.
        lblMemo1.Text = ""

        'ＤＢデータ取得(売上、粗利、返品)
        With CntFP
            .mcntFPintPbar(1) = 2
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' Loads the master list for the breakdown. Afterwards gintMAXCD must hold the number of
        ' codes, because every later step loops on it.
        Select Case gintKUBN
            Case C_int部門          '部門
                subKubn_Bumon()
            Case C_int仕入先          '仕入先
                subKubn_Siire()
            ' Staff and buyer both use the staff master list.
            Case C_int担当者, C_intバイヤー       '担当者、バイヤー
                subKubn_Tanto()
            Case C_int店舗         '店舗
                subKubn_tenpo()
        End Select

        'ＤＢデータ取得(昨年実績　売上、粗利、仕入、在庫、返品)
        With CntFP
            .mcntFPintPbar(1) = 3
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' データテーブル作成（売上、粗利、仕入、在庫、返品）
        gdtbYosan.Clear()
        ' One row per code per day plus a summary row per code, built from the master list just
        ' loaded.
        subYosan_DataTable_Syokika(dtmS_Date, dtme_Date)

        With CntFP
            .mcntFPintPbar(1) = 4
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' 予算画面初期化（グリッド作成）
        sub予算画面初期化()

        With CntFP
            .mcntFPintPbar(1) = 5
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        'ＤＢデータ有。読込
        If Fnc本年予算取得() = True Then
            mint処理区分Stock = mint処理区分 '★★0213

            ' 画面表示（昨年実績）
            sub昨年実績_Get()
            ' A budget was accepted: mode saved, last year loaded, and focus moved into the grid.
            MrsYosan.Focus()  '当月売上　グリッドへカーソル
        Else

            ' The month was rejected by the judgement rules, so the screen is reset.
            sub画面初期化()

        End If

        With CntFP
            .mcntFPstrMsg = ""
            .cntsubFP_Disp(5)
            ' Clears the message and resets the progress bar.
            .mcntFPintPbar(0) = 0
            .cntsubFP_Disp(6)
            .Refresh()
        End With

    End Sub

    '****************************************************************************
    '*	機能：予算２の入力情報をセット
    '*	戻値：
    '****************************************************************************
    Private Sub subKubn_Bumon()

        '------------------------------------------------------------------
        '   部門マスター読込み
        '------------------------------------------------------------------
        gobjBUMON.sub部門_Clear_All()
        ' Lists every department of this company with codes 1 to 99999.
        gobjBUMON.mintKaisya = gintIni会社

        ' The code range covers the whole master.
        gobjBUMON.mintCD_from = 1
        gobjBUMON.mintCD_to = 99999

        ' The department list fills mudtBUMON. Later steps use gintMAXCD as the number of entries.
        gobjBUMON.fncBUMON_Select(gintMAXCD)

    End Sub
    '****************************************************************************
    '*	機能：予算２の入力情報をセット
    '*	戻値：
    '****************************************************************************
    Private Sub subKubn_Siire()

        '------------------------------------------------------------------
        '   仕入先マスター　読込み
        '------------------------------------------------------------------
        gobjSIIRE.sub_Clear_All()
        ' Lists every supplier of this company with codes 1 to 999999.
        gobjSIIRE.mintKAISYA = gintIni会社

        gobjSIIRE.mintCD_from = 1
        gobjSIIRE.mintCD_to = 999999

        ' The supplier list fills mudtSIIRE, with gintMAXCD used as its count afterwards.
        gobjSIIRE.fncSIIRE_Select(gintMAXCD)

    End Sub
    '****************************************************************************
    '*	機能：予算２の入力情報をセット
    '*	戻値：
    '****************************************************************************
    Private Sub subKubn_Tanto()
        '------------------------------------------------------------------
        '   担当者マスター読込み
        '------------------------------------------------------------------
        gobjTANTO.sub_Clear_All()
        ' Lists every staff member with codes 1 to 999999999. The buyer breakdown uses the same
        ' list.
        gobjTANTO.mintKAISYA = gintIni会社

        gobjTANTO.mlngCD_from = 1
        gobjTANTO.mlngCD_to = 999999999

        ' The staff list fills mudtTANTO, with gintMAXCD used as its count afterwards.
        gobjTANTO.fncTANTO_Select(gintMAXCD)

    End Sub
    ''' <summary>
    ''' 店舗毎表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subKubn_tenpo()
        ' The store breakdown has a single entry: the chosen store.
        With gobjTENPO
            ' ReDim without Preserve leaves exactly one entry.
            ReDim .mudtTENPO(0)

            ' Only the code and company are set before the lookup fills the name.
            .mudtTENPO(0).mintCD = gintTENPO
            .mudtTENPO(0).mintKAISYA = gintIni会社
            ' A store that is not found still gets an entry, named as unregistered.
            If .fnc店舗_get = False Then
                .mudtTENPO(0).mstrNM = "店舗未登録"
            End If

            ' One grid row for the store breakdown.
            gintMAXCD = 1
        End With
    End Sub

    '****************************************************************************
    '*	機能：予算用DataTable作成
    '*	戻値：
    '****************************************************************************
    Private Sub subYosan_DataTable_Syokika(ByVal dtmS_Date As Date, ByVal dtme_Date As Date)

        ' New row being built for gdtbYosan.
        Dim wRow As System.Data.DataRow
        Dim wDate As Date           'テンポラリー日
        Dim intCnt As Integer       'カウント件数
        Dim intLine As Integer      'カウント件数
        Dim intDay_Co As Integer    '日数
        Dim W_Youbi As Integer

        Dim lngCode As Long         '★★0109 コード

        Dim W_str As String

        intCnt = 0
        intLine = 0
        lngCode = 0

        W_str = ""

        ' Number of days in the range: the day difference plus 1, so a range from the 1st to the
        ' 30th gives 30 rows per code.
        intDay_Co = dtme_Date.Subtract(dtmS_Date).Days + 1
        ' Kept as a global for other screens.
        gintDay_Co = intDay_Co

        ' Three codes in a 30-day month give 3 × (30 + 1) = 93 rows. A code listed twice breaks
        ' the key and Rows.Add throws.
        For intCnt = 0 To gintMAXCD - 1
            '------------------------------------------------------------------
            '   コード名称設定
            '------------------------------------------------------------------
            Select Case gintKUBN
                ' Code and name come from the breakdown's master list entry.
                Case C_int部門
                    lngCode = gobjBUMON.mudtBUMON(intCnt).mintCD
                    W_str = gobjBUMON.mudtBUMON(intCnt).mstrNM
                Case C_int仕入先
                    lngCode = gobjSIIRE.mudtSIIRE(intCnt).mintCD
                    W_str = gobjSIIRE.mudtSIIRE(intCnt).mstrNM
                Case C_int担当者
                    lngCode = gobjTANTO.mudtTANTO(intCnt).mlngCD
                    W_str = gobjTANTO.mudtTANTO(intCnt).mstrNM
                ' The store breakdown uses code 0 with the store's name.
                Case C_int店舗
                    lngCode = 0
                    W_str = "店舗"
                    lngCode = 0
                    W_str = gobjTENPO.mudtTENPO(intCnt).mstrNM

                Case C_intバイヤー
                    lngCode = gobjTANTO.mudtTANTO(intCnt).mlngCD
                    W_str = gobjTANTO.mudtTANTO(intCnt).mstrNM
            End Select

            ' One row per day, in date order. sub日別集計 relies on that order for stock.
            For intLine = 0 To intDay_Co - 1

                ' Day number intLine from the first date.
                wDate = dtmS_Date.AddDays(intLine)            '日付保存
                ' Weekday number, with Sunday as 1.
                W_Youbi = Weekday(wDate)                ' 曜日取得

                wRow = gdtbYosan.NewRow()
                wRow("CD") = lngCode                    ' コード
                ' The formatted date text goes into the Integer DATE column.
                wRow("DATE") = Format(wDate, "yyyyMMdd") ' 日付
                wRow("NAME") = W_str                    ' 名称
                wRow("LINE") = intLine + 1           'No.
                wRow("YOUBI") = W_Youbi           '曜日()
                ' Amount columns start at 0 and FLAG at False from the column defaults.
                gdtbYosan.Rows.Add(wRow)                ' 行追加
            Next

            'テンポラリーデータ
            wRow = gdtbYosan.NewRow()
            ' Summary row for the code. Its DATE 99999999 keeps it apart from the day rows.
            wRow("CD") = lngCode                    ' コード'
            ' Every loop that walks this table uses this value to tell summary rows from day rows.
            wRow("DATE") = 99999999                  ' 日付
            wRow("NAME") = W_str                    ' 名称
            gdtbYosan.Rows.Add(wRow)                ' 行追加

        Next intCnt

    End Sub

    '****************************************************************************
    '*	機能：予算初期化
    '*	戻値：
    '****************************************************************************
    Private Sub sub予算画面初期化()

        Dim iForm_R As Integer              ' フォームループ用カウンター
        Dim iData_R As Integer              ' データループ用カウンター

        ' One grid row per code.
        MrsYosan.RowCount = gintMAXCD

        ' Next grid row to fill. It moves only on summary rows.
        iForm_R = 0
        '==========================================================================
        '       画面行数分処理
        '==========================================================================
        For iData_R = 0 To gdtbYosan.Rows.Count - 1
            ' Walks the table in order. Each summary row fills the next grid row, so grid order
            ' matches master list order.
            With gdtbYosan.Rows(iData_R)
                '------------------------------------------------------------------
                '   テンポラリーデータなら、画面設定処理
                '------------------------------------------------------------------
                If CInt(.Item("DATE")) = 99999999 Then
                    '------------------------------------------------------------------
                    '   行、コード、名称設定
                    '------------------------------------------------------------------
                    MrsYosan.Item(iForm_R, "LINE").Value = Format(iForm_R + 1, "0")

                    ' Both branches show the code with no padding. The store breakdown shows 0.
                    Select Case gintKUBN
                        Case C_int店舗
                            MrsYosan.Item(iForm_R, "CD").Value = Format(CInt(.Item("CD")), "0")
                        Case Else
                            MrsYosan.Item(iForm_R, "CD").Value = Format(CInt(.Item("CD")), "0")
                    End Select
                    ' Row name from the summary row.
                    MrsYosan.Item(iForm_R, "NM").Value = CStr(.Item("NAME"))

                    ' Moves to the next grid row.
                    iForm_R += 1
                End If

            End With
        Next

        ' Number of grid rows filled. Fnc実行チェック loops this many times.
        gintYosan_Co = iForm_R

        ' # コントロールの状態

        txtTENPO.Enabled = False
        ' The key boxes are locked while a budget is on screen.
        cmbKUBN.Enabled = False
        txtYYYYMM.Enabled = False

    End Sub
    '****************************************************************************
    '*	機能：内容表示（売上、粗利、仕入、在庫、返品）
    '*	戻値：
    '****************************************************************************
    Private Sub sub昨年実績_Get()

        ' Runs the aggregation queries for the breakdown, which fill gDBTable1 to gDBTable4 and
        ' their counts.
        Select Case gintKUBN
            Case C_int部門 ':'部門
                subBumon_Yosan()

            Case C_int仕入先 ':'仕入先
                subSIIRE_Yosan()

            Case C_int担当者 ':'担当者
                subTANTO_Yosan()

            Case C_int店舗 ':'店舗 '================================20221018
                subTENPO_YOSAN()

            Case C_intバイヤー ':'ﾊﾞｲﾔｰ
                subBUYER_YOSAN()


        End Select

        ' The store breakdown reads single totals. Every other breakdown matches result rows to
        ' grid codes.
        Select Case gintKUBN
            Case C_int店舗 '20221018
                subLastYear_2()
            Case Else
                subLastYear_1()
        End Select


    End Sub

    ''' <summary>
    ''' Copies last year's results into the _ZEN cells, matching each result row's column 1 to a
    ''' grid row's CD. Result rows whose code is not on the grid are skipped.
    ''' </summary>
    Private Sub subLastYear_1()

        Dim w_dat As Integer
        Dim w_dec_1 As Decimal
        Dim w_dec_2 As Decimal
        Dim i As Integer   '=========================================20221018
        Dim j As Integer   '=========================================20221018
        Dim w_cd As Integer
        Dim wRowU As DataRow
        Dim wRowS As DataRow
        Dim wRowZ As DataRow
        Dim wRowB As DataRow

        ' The sales count from the aggregation is the bound.
        For i = 0 To mdecRec_Cnt_U - 1
            wRowU = gDBTable1.Rows(i)

            ' Column 1 holds the code. The result must have at least two columns.
            w_dat = CInt(wRowU.Item(1))             '部門ｺｰﾄﾞ
            ' URIALL_DKEI is taken away from the sales total to give gross profit.
            w_dec_1 = CDec(wRowU.Item("URIALL_DKEI")) '総売上　粗利

            w_dec_2 = CDec(wRowU.Item("URIALL_URKEI")) '売上

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                ' Linear search over the grid rows for the matching code.
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                ' The first match gets the values and the search stops.
                If w_dat = w_cd Then
                    MrsYosan.Item(j, "URIAGE_ZEN").Value = w_dec_2      '売上
                    ' Sales 500000 with DKEI 380000 gives a gross profit of 120000.
                    MrsYosan.Item(j, "ARARI_ZEN").Value = w_dec_2 - w_dec_1 '粗利
                    Exit For
                End If
            Next
        Next

        '-----------------------------------------------------------------------
        For i = 0 To mdecRec_Cnt_S - 1
            ' Purchase total for the code from gDBTable2.
            wRowS = gDBTable2.Rows(i)

            w_dat = CInt(wRowS.Item(1))              '部門コード
            w_dec_1 = CDec(wRowS.Item("SIRALL_DKEI")) '総仕入(掛＋現）

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then
                    MrsYosan.Item(j, "SIIRE_ZEN").Value = w_dec_1    '仕入
                    Exit For
                End If
            Next
        Next
        '-----------------------------------------------------------------------
        For i = 0 To mdecRec_Cnt_Z - 1
            wRowZ = gDBTable3.Rows(i)

            w_dat = CInt(wRowZ.Item(1))                  '部門コード
            ' Stock amount for the code from gDBTable3.
            w_dec_1 = CDec(wRowZ.Item("TOT1_DKEI")) '期末棚卸金額(前)

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then
                    MrsYosan.Item(j, "ZAIKO_ZEN").Value = w_dec_1   '在庫
                    Exit For
                End If
            Next
        Next

        '-----------------------------------------------------------------------
        For i = 0 To mdecRec_Cnt_B - 1
            wRowB = gDBTable4.Rows(i)

            w_dat = CInt(wRowB.Item(1))                   '部門コード
            ' Markdown amount for the code from gDBTable4.
            w_dec_1 = CDec(wRowB.Item("FUR_O_UKEI"))      ' 仕入返品額

            '-----------------------------
            For j = 0 To gintMAXCD - 1
                w_cd = CInt(MrsYosan.Item(j, "CD").Value)

                If w_dat = w_cd Then

                    MrsYosan.Item(j, "BAIHEN_ZEN").Value = w_dec_1   '仕入返品額
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Store breakdown: writes last year's single totals into the one grid row. A table with any
    ''' row count other than 1 leaves its _ZEN cells unchanged.
    ''' </summary>
    Private Sub subLastYear_2()

        Dim w_dec_1 As Decimal
        Dim w_dec_2 As Decimal
        Dim w_int As Integer
        Dim j As Integer   '=========================================20221018

        Dim wRowU As DataRow
        Dim wRowS As DataRow
        Dim wRowZ As DataRow
        Dim wRowB As DataRow

        ' Exactly one row expected, since the store query has no code split.
        If gDBTable1.Rows.Count = 1 Then
            ' Only row 0 is read.
            wRowU = gDBTable1.Rows(0)

            w_int = CInt(wRowU.Item(0))             '部門ｺｰﾄﾞ
            w_dec_1 = CDec(wRowU.Item("URIALL_DKEI")) '総売上　粗利

            ' Sales total. The gross profit cell gets sales minus URIALL_DKEI.
            w_dec_2 = CDec(wRowU.Item("URIALL_URKEI")) '売上

            '-----------------------------
            MrsYosan.Item(j, "URIAGE_ZEN").Value = w_dec_2      '売上
            ' j is never assigned, so it stays 0, the only grid row when gintMAXCD is 1.
            MrsYosan.Item(j, "ARARI_ZEN").Value = w_dec_2 - w_dec_1 '粗利
        End If

        ' Purchase total from the single row.
        If gDBTable2.Rows.Count = 1 Then
            wRowS = gDBTable2.Rows(0)

            w_int = CInt(wRowS.Item(0))              '部門コード
            w_dec_1 = CDec(wRowS.Item("SIRALL_DKEI")) '総仕入(掛＋現）

            '-----------------------------
            MrsYosan.Item(j, "SIIRE_ZEN").Value = w_dec_1    '仕入
        End If

        '-----------------------------------------------------------------------
        If gDBTable3.Rows.Count = 1 Then
            ' Stock total from the single row.
            wRowZ = gDBTable3.Rows(0)

            w_int = CInt(wRowZ.Item(0))                  '部門コード
            w_dec_1 = CDec(wRowZ.Item("TOT1_DKEI")) '期末棚卸金額(前)


            '-----------------------------
            MrsYosan.Item(j, "ZAIKO_ZEN").Value = w_dec_1   '在庫

        End If

        '-----------------------------------------------------------------------
        If gDBTable4.Rows.Count = 1 Then
            ' Markdown total from the single row.
            wRowB = gDBTable4.Rows(0)

            w_int = CInt(wRowB.Item(0))                   '部門コード
            w_dec_1 = CDec(wRowB.Item("FUR_O_UKEI"))      ' 仕入返品額


            '-----------------------------
            MrsYosan.Item(j, "BAIHEN_ZEN").Value = w_dec_1   '仕入返品額

        End If

    End Sub

    ''' <summary>
    ''' 売上、粗利、仕入、在庫、返品データーを表示位置にセット
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc本年予算取得() As Boolean

        ' Returns False only when a judgement routine leaves the error flag set. A failed read
        ' still returns True.
        Fnc本年予算取得 = True
        ' Holds the saved budget rows for this store, breakdown and month.
        Dim dtbTable As DataTable = New DataTable

        ' The read is keyed by company, store, breakdown and this year's date range.
        With gobjYOSAN
            .mintKAISYA = gintIni会社
            .mintTENPO = gintTENPO
            .mintKUBN = gintKUBN
            .mintDate_F = gintDate_F
            .mintDate_T = gintDate_T

            '------------------------------------------------------------------
            '   データ存在
            '------------------------------------------------------------------
            dtbTable.Clear()
            ' True means the read ran. A False result skips both the judgement and the display.
            If .Fnc予算取得_SN(dtbTable) = True Then

                ' Cleared first, so only a judgement routine can set it.
                mblnERR_On = False
                ' No rows means no saved budget, so the new-budget rules apply. Any rows mean the
                ' existing-budget rules apply.
                If dtbTable.Rows.Count = 0 Then
                    'メッセージ
                    sub判定_Noget(gintTENPO, CInt(Replace(txtYYYYMM.Text, "/", "")))
                Else
                    'メッセージ
                    sub判定_Get(gintTENPO, CInt(Replace(txtYYYYMM.Text, "/", "")))
                End If

                ' A rejected month stops here. sub予算_Get_MAIN then resets the screen.
                If mblnERR_On = True Then
                    ' False makes the caller reset the screen.
                    Fnc本年予算取得 = False
                    Exit Function
                End If

                ' 修正
                sub本年予算_To_gdtbYOSAN(dtbTable)
                ' 予算表示
                sub予算内容表示()

            End If

        End With

    End Function

    ''' <summary>
    '''　データーテーブルから予算データテーブル作成（修正）
    ''' </summary>
    Private Sub sub本年予算_To_gdtbYOSAN(ByVal dtbTable As DataTable)

        ' One saved budget row.
        Dim wRow As DataRow
        Dim lngCD As Long
        Dim intDate As Integer
        Dim i As Integer
        Dim pwrow(1) As Object '検索用キー

        ' データテーブルから一行ずつ挿入
        For i = 0 To dtbTable.Rows.Count - 1

            ' Each saved row is added to its own day row and to the code's summary row, so the
            ' summary ends up as the month total. Day rows of 1000 and 2000 give a summary of
            ' 3000.
            wRow = dtbTable.Rows(i)
            ' Code and date from the saved row form the key.
            lngCD = CInt(wRow.Item("CD"))                    ' コード
            intDate = CInt(wRow.Item("YMD"))    ' 日付

            ' Key values in the order of gdtbYosan's primary key: code, then date.
            pwrow(0) = lngCD
            pwrow(1) = intDate

            Dim wRowFind As System.Data.DataRow
            ' The day row for that code and date.
            wRowFind = gdtbYosan.Rows.Find(pwrow)

            ' A saved row whose code is not on the list or whose date is outside the range is
            ' skipped.
            If wRowFind Is Nothing Then
            Else
                ' Adds the saved amounts and marks the day row as loaded.
                subYOYAKU_UpDate(wRow, wRowFind)
            End If

            'テンポラリーデータ
            intDate = 99999999
            ' Same code with the summary date.
            pwrow(0) = lngCD
            pwrow(1) = intDate

            ' The summary row collects the total of all saved days for the code.
            wRowFind = gdtbYosan.Rows.Find(pwrow)
            If wRowFind Is Nothing Then
            Else
                subYOYAKU_UpDate(wRow, wRowFind)
            End If

        Next i

    End Sub

    ''' <summary>
    ''' 予約データー設定（売上、粗利、仕入、在庫、返品）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subYOYAKU_UpDate(ByVal Row As DataRow, ByVal RowFind As DataRow)

        ' Adds instead of replacing, so the summary row totals every day merged into it.
        RowFind.Item("URIAGE") = CDec(RowFind.Item("URIAGE")) + CDec(Row.Item("URIAGE"))
        RowFind.Item("SIIRE") = CDec(RowFind.Item("SIIRE")) + CDec(Row.Item("SIIRE"))
        RowFind.Item("ZAIKO") = CDec(RowFind.Item("ZAIKO")) + CDec(Row.Item("ZAIKO"))
        RowFind.Item("ARARI") = CDec(RowFind.Item("ARARI")) + CDec(Row.Item("ARARI"))
        RowFind.Item("BAIHEN") = CDec(RowFind.Item("BAIHEN")) + CDec(Row.Item("BAIHEN"))

        ' Marks the row as saved, so the write updates it instead of inserting.
        RowFind.Item("FLAG") = True

    End Sub
    '****************************************************************************
    '*	機能：予算内容表示
    '*	戻値：
    '****************************************************************************
    Private Sub sub予算内容表示()

        ' Table row index.
        Dim i As Integer
        Dim j As Integer
        Dim lngCD As Long

        '==========================================================================
        '       画面行数分処理
        '==========================================================================
        For i = 0 To gdtbYosan.Rows.Count - 1
            ' Only summary rows are shown. Day rows stay in the table for the daily screen and the
            ' write.
            With gdtbYosan.Rows(i)
                '------------------------------------------------------------------
                '   テンポラリーデータなら、画面設定処理
                '------------------------------------------------------------------
                If CInt(.Item("DATE")) = 99999999 Then
                    ' Linear search for the grid row with the same code.
                    For j = 0 To gintMAXCD - 1
                        ' The grid code text is converted back to a number for the match.
                        lngCD = CLng(MrsYosan.Item(j, "CD").Value)
                        ' The first matching row gets the totals.
                        If lngCD = CLng(.Item("CD")) Then         'コードが一致するか

                            ' Amounts are shown with thousands separators and no decimals, so
                            ' 1234567 shows as "1,234,567". Fnc実行チェック converts these texts back
                            ' with CInt.
                            MrsYosan.Item(j, "URIAGE").Value = Format(CDec(.Item("URIAGE")), "#,##0")     '　売上
                            MrsYosan.Item(j, "SIIRE").Value = Format(CDec(.Item("SIIRE")), "#,##0")       '　仕入
                            MrsYosan.Item(j, "ARARI").Value = Format(CDec(.Item("ARARI")), "#,##0")       '　粗利
                            MrsYosan.Item(j, "ZAIKO").Value = Format(CDec(.Item("ZAIKO")), "#,##0")       '  在庫
                            MrsYosan.Item(j, "BAIHEN").Value = Format(CDec(.Item("BAIHEN")), "#,##0")     '　返品

                            ' One grid row per code, so the search stops at the first match.
                            Exit For
                        End If
                    Next
                End If

            End With
        Next

    End Sub

    '***************************************************************  Start
    '***************************************************************
    ' 一覧表用データー取得（取得用  =>　print）
    '***************************************************************
    Private Sub subBumon_Yosan()

        '***** 取得中メッセージ ****
        With CntFP
            ' Department breakdown: progress steps 6 to 9 for sales, purchases, stock and
            ' markdown, each redrawn before its blocking dialog.
            .mcntFPintPbar(1) = 6
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' １．売上＋粗利
        '=====================================================================================
        subUriake()

        '***** 取得中メッセージ ****
        With CntFP
            .mcntFPintPbar(1) = 7
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' ２．仕入
        '=====================================================================================
        subSiire()

        '***** 取得中メッセージ ****
        With CntFP
            .mcntFPintPbar(1) = 8
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' ３．在庫
        '=====================================================================================
        subZaiko()

        '***** 取得中メッセージ ****
        With CntFP
            .mcntFPintPbar(1) = 9
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '=====================================================================================
        ' ４．前期仕入返品額
        '=====================================================================================
        SubZANNEN_BAIHEN_Get()

    End Sub
    '***************************************************************
    '　売上＋粗利取得
    '***************************************************************
    Private Sub subUriake()

        ' Department sales: data table 1, last year's month, one store, and department codes from
        ' the first to the last list entry in parameter item 6. The output goes to gDBTable1 and
        ' mdecRec_Cnt_U.
        Dim wFrm集計明細 As mFrm集計明細

        ' The shared dialog instance.
        wFrm集計明細 = gFrm集計明細

        ' The sales count is cleared before the call.
        mdecRec_Cnt_U = 0

        ' All dialog settings go through this block.
        With wFrm集計明細

            ' Resets the dialog's parameters.
            .subPara_new()
            '------------------------------
            ' 売上＋粗利
            .gintBaraType = 0


            ' Data table 1 is sales.
            .gintDataTableNo = 1

            ' The global arrays take the dialog's arrays, are edited, and go back before
            ' ShowDialog.
            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '------------------------------------------------------------------
            '基本Para
            '------------------------------------------------------------------

            '日付
            gPara基本(1).blnWhereFlag = True
            ' Last year's month range.
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            ' 店舗目ソート項目
            gPara基本(3).blnWhereFlag = True
            ' A single-store filter with group 0.
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            ' 部門目ソート項目
            gPara基本(6).intGroup = 1
            ' Department codes are grouped and filtered from entry 0 to entry gintMAXCD - 1.
            gPara基本(6).blnWhereFlag = True
            ' Needs at least one department in the list.
            gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
            gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD - 1).mintCD

            '------------------------------------------------------------------
            '取得para   1:商品ｺｰﾄﾞ~9:前期仕入返品額
            '------------------------------------------------------------------

            '商品コード

            gPara明細(2).blnGetFlag = True

            ' 家計簿区分
            gPara明細(4).blnGetFlag = True

            ' 集計値
            gPara取得(51).blnGetFlag = True

            ' Hands the edited arrays back to the dialog.
            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得

            '------------------------------
            ' ======================
            .ShowDialog()
            ' ======================
            gDBTable1 = .gudtOutTable_1
            ' Row count for the copy loop in subLastYear_1.
            mdecRec_Cnt_U = .gintRowCo
        End With

        ' Drops only the local reference.
        wFrm集計明細 = Nothing

    End Sub

    ''' <summary>
    ''' Department purchases: data table 2 with the same filters and result item 53. The output goes
    ''' to gDBTable2 and mdecRec_Cnt_S.
    ''' </summary>
    Private Sub subSiire()

        Dim wFrm集計明細 As mFrm集計明細

        wFrm集計明細 = gFrm集計明細

        ' The purchase count is cleared before the call.
        mdecRec_Cnt_S = 0

        ' All dialog settings go through this block.
        With wFrm集計明細
            .subPara_new()

            .gintBaraType = 0


            ' Data table 2 is purchases.
            .gintDataTableNo = 2

            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '------------------------------------------------------------------
            '基本Para

            '日付
            gPara基本(1).blnWhereFlag = True
            ' Last year's month range.
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            ' 店舗目ソート項目
            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            '部門目ソート項目
            gPara基本(6).blnWhereFlag = True
            gPara基本(6).intGroup = 1
            ' Same department code range as the sales query.
            gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
            gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD - 1).mintCD

            '------------------------------------------------------------------
            '取得para   1:商品ｺｰﾄﾞ~9:前期仕入返品額

            '商品コード
            gPara明細(2).blnGetFlag = True

            ' 仕入総額
            gPara取得(53).blnGetFlag = True

            ' Hands the edited arrays back.
            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得

            ' Modal aggregation run.
            .ShowDialog()

            ' 取得テーブル退避
            gDBTable2 = .gudtOutTable_2
            ' Row count for the purchase copy loop.
            mdecRec_Cnt_S = .gintRowCo

        End With
        ' Drops only the local reference.
        wFrm集計明細 = Nothing

    End Sub
#End Region



    ''' <summary>
    ''' Department stock: data table 3, date filter off, one store, the department range and result
    ''' items 1 and 7 to 12. The output goes to gDBTable3 and mdecRec_Cnt_Z.
    ''' </summary>
    Private Sub subZaiko()
        ' Data table number for stock.
        Const cint在庫 As Integer = 3


        ' All dialog settings go through this block.
        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_Z = 0 ' レコード　クリア

            ' Resets the parameters before the stock settings.
            .subPara_new()   '初期処理
            ' Type 0, as in every query on this screen.
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            ' Data table 3 is stock.
            .gintDataTableNo = cint在庫 ' DBﾃｰﾌﾞﾙ№


            ' The global arrays take the dialog's arrays.
            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '■編集用(得意先･店舗･商品)





            gPara基本(1).blnWhereFlag = False
            ' With the date filter off, the range is set to last year's month end.
            gPara基本(1).lngFrom = gintLastDate_T
            gPara基本(1).lngTo = gintLastDate_T


            ' A single-store filter.
            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            ' The department range is applied as a grouped filter.
            gPara基本(6).blnWhereFlag = True
            ' Group 1 groups the result rows by department code.
            gPara基本(6).intGroup = 1
            ' The range runs from entry 0 to entry gintMAXCD - 1, the last entry. It covers every
            ' code only if the list is in code order, and it throws if the list is empty.
            gPara基本(6).lngFrom = gobjBUMON.mudtBUMON(0).mintCD
            gPara基本(6).lngTo = gobjBUMON.mudtBUMON(gintMAXCD - 1).mintCD
            '■明細
            .gPara取得(41).blnGetFlag = True
            ' Result items 1 and 7 to 12 are flagged with intTotal41 signs. Item 11 is the only
            ' one with -1.
            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1
            .gPara取得(12).blnGetFlag = True
            .gPara取得(12).intTotal41 = 1
            ' Detail item 2 is also flagged.
            gPara明細(2).blnGetFlag = True


            ' Hands the edited arrays back.
            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            ' Modal aggregation run.
            .ShowDialog()

            ' Stock result and its row count.
            gDBTable3 = .gudtOutTable_3
            mdecRec_Cnt_Z = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Supplier breakdown: progress steps 6 to 9 around the supplier sales, purchase and stock
    ''' queries, then markdown.
    ''' </summary>
    Private Sub subSIIRE_Yosan()




        With CntFP
            .mcntFPintPbar(1) = 6
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' subSiire_S uses the global parameter arrays left by this call, so the two must run in
        ' this order.
        Call subUriake_S()

        With CntFP
            .mcntFPintPbar(1) = 7
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' Purchases by supplier.
        Call subSiire_S()


        With CntFP
            .mcntFPintPbar(1) = 8
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' Stock by supplier.
        Call subZaiko_S()
        With CntFP
            .mcntFPintPbar(1) = 9
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '前年情報取得(SELECT)
        Call SubZANNEN_BAIHEN_Get()


    End Sub
    ''' <summary>
    ''' Supplier sales: data table 1, last year's month, one store, and supplier codes in parameter
    ''' item 7. The output goes to gDBTable1.
    ''' </summary>
    Private Sub subUriake_S()
        ' Data table number for sales.
        Const cint売掛 As Integer = 1


        ' All dialog settings go through this block.
        With gFrm集計明細
            '*--------------------------------------

            mdecRec_Cnt_U = 0 ' レコード　クリア

            ' Resets the parameters.
            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint売掛 ' DBﾃｰﾌﾞﾙ№


            ' The global arrays take the dialog's arrays.
            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            ' Last year's month range.
            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO


            ' Supplier codes are grouped through item 7.
            gPara基本(7).intGroup = 1
            gPara基本(7).blnWhereFlag = True
            ' Needs at least one supplier in the list.
            gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
            gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD - 1).mintCD

            '■明細
            gPara明細(2).blnGetFlag = True
            ' Detail items 2 and 4 with result item 51, as in the other sales queries.
            gPara明細(4).blnGetFlag = True

            ' Result item 51.
            gPara取得(51).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            ' Modal aggregation run.
            .ShowDialog()

            ' Sales result and row count.
            gDBTable1 = .gudtOutTable_1
            mdecRec_Cnt_U = .gintRowCo


            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Supplier purchases. The global parameter arrays are not re-read from the dialog here, so
    ''' they still hold what subUriake_S set. The items this query needs are overwritten before the
    ''' arrays go back.
    ''' </summary>
    Private Sub subSiire_S()
        ' Data table number for purchases.
        Const cint仕入 As Integer = 2


        ' All dialog settings go through this block.
        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_S = 0 ' レコード　クリア

            ' Resets the dialog's own parameters. The globals edited below are handed back
            ' afterwards.
            .subPara_new()   '初期処理
            ' Type 0 aggregation.
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            ' Data table 2 is purchases.
            .gintDataTableNo = cint仕入 ' DBﾃｰﾌﾞﾙ№

            ' Date, store and supplier settings are written over the arrays kept from subUriake_S.
            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            ' Supplier code range from the loaded list.
            gPara基本(7).intGroup = 1
            gPara基本(7).blnWhereFlag = True
            gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
            gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD - 1).mintCD


            '■明細
            gPara明細(2).blnGetFlag = True
            ' Result item 53 is added. Flags left on from the previous query are handed back as
            ' well.
            gPara取得(53).blnGetFlag = True

            ' Hands the arrays back.
            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            ' Modal aggregation run.
            .ShowDialog()

            ' Purchase result and row count.
            gDBTable2 = .gudtOutTable_2
            mdecRec_Cnt_S = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Supplier stock: date filter off, one store, supplier codes in item 7 and the usual stock
    ''' result items. The output goes to gDBTable3.
    ''' </summary>
    Private Sub subZaiko_S()
        Const cint在庫 As Integer = 3


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_Z = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint在庫 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '■編集用(得意先･店舗･商品)
            gPara基本(1).blnWhereFlag = False
            gPara基本(1).lngFrom = gintLastDate_T
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(7).blnWhereFlag = True
            gPara基本(7).intGroup = 1
            gPara基本(7).lngFrom = gobjSIIRE.mudtSIIRE(0).mintCD
            gPara基本(7).lngTo = gobjSIIRE.mudtSIIRE(gintMAXCD - 1).mintCD

            '■明細
            .gPara取得(41).blnGetFlag = True
            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1
            .gPara取得(12).blnGetFlag = True
            .gPara取得(12).intTotal41 = 1
            gPara明細(2).blnGetFlag = True


            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable3 = .gudtOutTable_3
            mdecRec_Cnt_Z = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Staff breakdown: progress steps 6 to 9 around the staff sales, purchase and stock queries,
    ''' then markdown.
    ''' </summary>
    Private Sub subTANTO_Yosan()

        '担当者


        With CntFP
            ' Step 6 before the sales dialog.
            .mcntFPintPbar(1) = 6
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        ' subSiire_t uses the global parameter arrays left by this call, so the order matters.
        Call subUriake_t()

        With CntFP
            .mcntFPintPbar(1) = 7
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subSiire_t()


        With CntFP
            .mcntFPintPbar(1) = 8
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        Call subZaiko_T()
        With CntFP
            .mcntFPintPbar(1) = 9
            .cntsubFP_Disp(6)
            .Refresh()
        End With

        '前年情報取得(SELECT)
        Call SubZANNEN_BAIHEN_Get()


    End Sub
    ''' <summary>
    ''' Staff sales: data table 1, last year's month, one store, and staff codes in parameter item
    ''' 11. The output goes to gDBTable1.
    ''' </summary>
    Private Sub subUriake_t()
        Const cint売掛 As Integer = 1


        With gFrm集計明細
            '*--------------------------------------

            mdecRec_Cnt_U = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint売掛 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO


            gPara基本(11).intGroup = 1
            gPara基本(11).blnWhereFlag = True
            gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
            gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

            '■明細
            gPara明細(2).blnGetFlag = True
            gPara明細(4).blnGetFlag = True

            gPara取得(51).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable1 = .gudtOutTable_1
            mdecRec_Cnt_U = .gintRowCo


            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Staff purchases. Like subSiire_S, it keeps the global arrays from the sales call and
    ''' overwrites only the items it needs.
    ''' </summary>
    Private Sub subSiire_t()
        Const cint仕入 As Integer = 2


        ' All dialog settings go through this block.
        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_S = 0 ' レコード　クリア

            ' Resets the dialog's own parameters only.
            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint仕入 ' DBﾃｰﾌﾞﾙ№

            ' Date, store and staff settings are written over the kept arrays.
            gPara基本(1).blnWhereFlag = True
            gPara基本(1).lngFrom = gintLastDate_F
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(11).intGroup = 1
            gPara基本(11).blnWhereFlag = True
            gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
            gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD

            '■明細
            gPara明細(2).blnGetFlag = True
            gPara取得(53).blnGetFlag = True

            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable2 = .gudtOutTable_2
            mdecRec_Cnt_S = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With

    End Sub

    ''' <summary>
    ''' Staff stock: date filter off, one store, staff codes in item 11 and the usual stock result
    ''' items. The output goes to gDBTable3.
    ''' </summary>
    Private Sub subZaiko_T()
        Const cint在庫 As Integer = 3


        With gFrm集計明細
            '*--------------------------------------


            mdecRec_Cnt_Z = 0 ' レコード　クリア

            .subPara_new()   '初期処理
            .gintBaraType = 0 ' 0:集計 1:解析金額 2:解析数量
            .gintDataTableNo = cint在庫 ' DBﾃｰﾌﾞﾙ№


            gPara基本 = .gPara基本
            gPara明細 = .gPara明細
            gPara取得 = .gPara取得


            '■編集用(得意先･店舗･商品)

            gPara基本(1).blnWhereFlag = False
            gPara基本(1).lngFrom = gintLastDate_T
            gPara基本(1).lngTo = gintLastDate_T

            gPara基本(3).blnWhereFlag = True
            gPara基本(3).intGroup = 0
            gPara基本(3).lngFrom = gintTENPO
            gPara基本(3).lngTo = gintTENPO

            gPara基本(11).blnWhereFlag = True
            gPara基本(11).intGroup = 1
            gPara基本(11).lngFrom = gobjTANTO.mudtTANTO(0).mlngCD
            gPara基本(11).lngTo = gobjTANTO.mudtTANTO(gintMAXCD - 1).mlngCD
            '■明細
            .gPara取得(41).blnGetFlag = True
            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1
            .gPara取得(12).blnGetFlag = True
            .gPara取得(12).intTotal41 = 1
            gPara明細(2).blnGetFlag = True


            .gPara基本 = gPara基本
            .gPara明細 = gPara明細
            .gPara取得 = gPara取得
            .ShowDialog()

            gDBTable3 = .gudtOutTable_3
            mdecRec_Cnt_Z = .gintRowCo

            '**-------------------------------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Loads the code-to-name table for department, supplier or staff. Other breakdowns load
    ''' nothing.
    ''' </summary>
    Private Sub subGetNM(ByVal intKUBN As Integer)

        ' The store and buyer breakdowns have no case here.
        Select Case intKUBN

            Case C_int部門
                Call subGetBUMON_NM()
            Case C_int仕入先
                Call subGetSIIRE_NM()
            Case C_int担当者
                Call subGetTANTO_NM()
        End Select



    End Sub

    ''' <summary>
    ''' Fills gdtbBUMON with department codes and names. The key column is added only while the
    ''' table has no columns, so repeated calls do not add it twice.
    ''' </summary>
    Private Sub subGetBUMON_NM()

        ' Primary key holder for the CD column.
        Dim dcKEY(0) As DataColumn
        Dim strSQL As String = ""

        ' Column setup runs only on the first call.
        If gdtbBUMON.Columns.Count = 0 Then
            ' CD is the primary key, so each department appears once.
            dcKEY(0) = gdtbBUMON.Columns.Add("CD", GetType(Integer))
            gdtbBUMON.PrimaryKey = dcKEY
            gdtbBUMON.Columns.Add("NM", GetType(String))

        End If
        ' Company filter for the load.
        With gobjBUMON
            .mintKaisya = gintIni会社
            ' The department object loads its rows into the table passed in.
            .fncSQL_DataTable_DataGridIndex_Get(gdtbBUMON)
        End With

    End Sub

    ''' <summary>
    ''' Same as the department version, for suppliers into gdtbSIIRE.
    ''' </summary>
    Private Sub subGetSIIRE_NM()

        Dim dcKEY(0) As DataColumn
        Dim strSQL As String = ""

        If gdtbSIIRE.Columns.Count = 0 Then
            dcKEY(0) = gdtbSIIRE.Columns.Add("CD", GetType(Integer))
            gdtbSIIRE.PrimaryKey = dcKEY
            gdtbSIIRE.Columns.Add("NM", GetType(String))

        End If
        With gobjSIIRE
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_DataGridIndex_Get(gdtbSIIRE)
        End With

    End Sub

    ''' <summary>
    ''' Same as the department version, for staff into gdtbTANTO.
    ''' </summary>
    Private Sub subGetTANTO_NM()

        Dim dcKEY(0) As DataColumn
        Dim strSQL As String = ""

        If gdtbTANTO.Columns.Count = 0 Then
            dcKEY(0) = gdtbTANTO.Columns.Add("CD", GetType(Integer))
            gdtbTANTO.PrimaryKey = dcKEY
            gdtbTANTO.Columns.Add("NM", GetType(String))

        End If
        With gobjTANTO
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_DataGridIndex_Get(gdtbTANTO)
        End With

    End Sub

    ''' <summary>
    ''' F12 save: restores the saved mode if the screen is in free mode, checks the monthly amounts
    ''' against the daily rows, asks for confirmation when the setting requires it, then writes.
    ''' Delete mode zeroes all amounts first. The screen is reset afterwards whether the write
    ''' worked or not.
    ''' </summary>
    Private Sub sub実行処理()
        ' Answer to the confirmation box.
        Dim resDialog As DialogResult
        Dim strMSG As String = ""
        Dim strKUBUN As String = ""


        ' The month is read again from the box for the messages and log.
        gintYYYYMM = CInt(Me.txtYYYYMM.Text.Replace("/", ""))
        ' Switching to free mode after a load would otherwise lose the operation, so the mode
        ' saved at load time comes back.
        If mint処理区分 = フリー Then
            ' Stays free if no budget was loaded in this session, because the saved mode is reset
            ' to 0.
            mint処理区分 = mint処理区分Stock


        End If


        ' Any monthly and daily mismatch stops the save before anything is written.
        If Fnc実行チェック() = False Then
            Exit Sub
        End If
        ' Confirmation is asked only when the execute-confirm setting is on.
        If gblnIni実行chk = False Then

        Else


            '連動チェックOK
            If (mint処理区分 = 新規) Then
                strMSG = "　新規登録処理　を実行してもいいですか？　"
            ElseIf (mint処理区分 = 変更) Then
                strMSG = "　変更登録処理　を実行してもいいですか？　"
            ElseIf (mint処理区分 = 削除) Then
                strMSG = "　削除処理　を実行してもいいですか？　"
            End If
            ' Confirmation text for new, change or delete. Other modes ask with an empty message.
            resDialog = MessageBox.Show(strMSG, _
                             "確認", _
                             MessageBoxButtons.YesNo)
            ' Answering No leaves the screen as it is.
            If resDialog = DialogResult.No Then
                Exit Sub
            End If
        End If


        ' Delete is done as an update of every saved day to zero.
        If (mint処理区分 = 削除) Then
            ' Zeroes every amount in gdtbYosan, summary rows included.
            Call subgdtbYosan_Del_Set()
        End If
        ' Writes every day row in one transaction and returns False if any write fails.
        If Fnc予算実行_main() = True Then        '予算実行

            ' Breakdown label for the status message and log.
            Select Case gintKUBN
                Case C_int部門
                    strKUBUN = " 1:部門"
                Case C_int仕入先
                    strKUBUN = " 2:仕入"
                Case C_int担当者
                    strKUBUN = " 3:担当者"
                Case C_int店舗
                    strKUBUN = " 4:店舗"
                Case C_intバイヤー
                    strKUBUN = " 5:バイヤー"

            End Select


            ' The status text and the log line both carry store, breakdown, month and staff.
            Select Case mint処理区分
                Case 新規
                    ' The month is shown with a slash before its last two digits.
                    Me.CntFP.mcntFPstrMsg = "店舗 : " & gintTENPO & _
                                                ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                                " を,新規登録しました。"

                    'LOGS
                    Call gobjCommDB.psbログ出力(gstrPGMID & ",店舗 : " & gintTENPO & _
                                   ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                   " を,新規登録しました。" + ", 担当者:" & glngIni担当者)

                Case 変更
                    Me.CntFP.mcntFPstrMsg = "店舗 : " & gintTENPO & _
                                                ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                                " を,変更登録しました。"
                    'LOGS
                    Call gobjCommDB.psbログ出力(gstrPGMID & ",店舗 : " & gintTENPO & _
                                   ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                   " を,変更登録しました。" + ", 担当者:" & glngIni担当者)

                Case 削除
                    Me.CntFP.mcntFPstrMsg = "店舗 : " & gintTENPO & _
                                                ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                                " を,削除しました。"

                    'LOGS
                    Call gobjCommDB.psbログ出力(gstrPGMID & ",店舗 : " & gintTENPO & _
                                   ",区分 : " & strKUBUN & _
                                                ",予算年月 : " & Format(gintYYYYMM, "####/##") & _
                                   " を,削除登録しました。" + ", 担当者:" & glngIni担当者)

            End Select

            'FORM
            Call Me.CntFP.cntsubFP_Disp(5)

        Else
            ' Failure message with the month. The screen is still reset below.
            MsgBox("予算年月 : " & Format(gintYYYYMM, "####/##") & " の登録(削除)に失敗しました。")
        End If


        ' Re-enables the grid before the reset.
        Me.MrsYosan.Enabled = True

        ' Every save attempt ends with a full reset, so the next budget starts from the store box.
        Call sub画面初期化()

    End Sub


    ''' <summary>
    ''' Serialised shape of the definition file. Each field holds one comma-separated line that
    ''' subXml_to_項目Data splits.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public Xml店舗 As String
        Public XmlTENPO As String
        Public XmlKUBN As String
        Public XmlYYYYMM As String
    End Structure



    ''' <summary>
    ''' One screen item: label text, level, Tag, row, four x positions, tab index, tab-stop flag,
    ''' Home help number and the set, Memo1 and Memo2 texts.
    ''' </summary>
    Public Structure 項目
        Dim mstrName As String
        Dim mintLevel As Integer
        Dim mintTag As Integer
        Dim mintLine As Integer

        Dim mintPos1 As Integer
        Dim mintPos2 As Integer
        Dim mintPos3 As Integer
        Dim mintPos4 As Integer
        Dim mintIndex As Integer

        Dim mintTabStop As Integer
        Dim mintHome As Integer
        Dim mstrNewSet As String
        Dim mstrMemo1 As String
        Dim mstrMemo2 As String

    End Structure

    ''' <summary>
    ''' Per-code amounts: code, sales, purchases, gross profit, stock and profit rate.
    ''' </summary>
    Private Structure stockData

        Dim mlngCD As Long
        Dim mdecURIAGE As Decimal
        Dim mdecSIIRE As Decimal
        Dim mdecARARI As Decimal
        Dim mdecZAIKO As Decimal
        Dim mdecARITU As Decimal

    End Structure


    ''' <summary>
    ''' Checks each grid row against its day rows. A measure whose day rows add up to 0 gets the
    ''' monthly amount written onto one day: the first day for sales, purchases, gross profit and
    ''' markdown, the last day for stock. A measure with non-zero days must equal the monthly
    ''' amount. With monthly sales of 300000, day rows totalling 0 put 300000 on the first day,
    ''' while day rows totalling 290000 stop with a message.
    ''' </summary>
    Private Function Fnc実行チェック() As Boolean
        ' Returns True unless a mismatch is found.
        Fnc実行チェック = True

        Dim intLoopId As Integer

        Dim lngCD As Long
        Dim strNM As String
        Dim strMSG As String

        Dim c売上 As Decimal
        Dim c仕入 As Decimal
        Dim c粗利 As Decimal
        Dim c売変 As Decimal

        Dim c日計売上 As Decimal
        Dim c日計仕入 As Decimal
        Dim c日計粗利 As Decimal
        Dim c日計売変 As Decimal

        Dim c在庫 As Decimal

        Dim c日計在庫 As Decimal

        Dim keys(1) As Object

        Dim foundRows As DataRow
        ' Only the gintYosan_Co rows filled by sub予算画面初期化 are checked.
        For intLoopId = 0 To gintYosan_Co - 1

            ' Code and name for the message and the table lookups.
            lngCD = MrsYosan(intLoopId, "CD").Value
            strNM = MrsYosan(intLoopId, "NM").Value
            ' The message starts with code and name so the user can find the row.
            strMSG = "コード : " & Format$(lngCD, "0") & "　名称 : " & strNM & vbCrLf & vbCrLf

            ' The grid amounts go through CInt, which rounds to whole numbers.
            c売上 = CInt(MrsYosan(intLoopId, "URIAGE").Value)
            c仕入 = CInt(MrsYosan(intLoopId, "SIIRE").Value)
            c粗利 = CInt(MrsYosan(intLoopId, "ARARI").Value)
            c在庫 = CInt(MrsYosan(intLoopId, "ZAIKO").Value)
            c売変 = CInt(MrsYosan(intLoopId, "BAIHEN").Value)

            ' The daily totals start at 0, because sub日別集計 adds into them.
            c日計売上 = 0
            c日計仕入 = 0
            c日計粗利 = 0
            c日計在庫 = 0
            c日計売変 = 0

            ' Adds up this code's day rows for each measure. Stock takes its latest positive day
            ' instead.
            sub日別集計(lngCD, c日計売上, c日計仕入, c日計粗利, c日計在庫, c日計売変)

            ' No daily sales entered: the monthly figure goes onto the first day.
            If c日計売上 = 0 Then
                ' Key for the first day of the month.
                keys(0) = lngCD
                keys(1) = gintDate_F
                ' The day row for this code on the first day.
                foundRows = gdtbYosan.Rows.Find(keys)
                ' The month's total lands on one day, so the later write stores it as that day's
                ' amount.
                If foundRows Is Nothing = False Then
                    foundRows("URIAGE") = c売上
                End If
            Else
                ' Daily sales entered: they must add up to the monthly figure exactly.
                If c売上 <> c日計売上 Then
                    MsgBox(strMSG & "売上の月と日別合計が違います。")
                    Fnc実行チェック = False
                    ' Stops at the first mismatch. Rows checked earlier keep the amounts already
                    ' written into the table.
                    Exit For
                End If
            End If

            If c日計仕入 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("SIIRE") = c仕入
                End If
            Else
                If c仕入 <> c日計仕入 Then
                    MsgBox(strMSG & "仕入の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            If c日計粗利 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("ARARI") = c粗利
                End If
            Else
                If c粗利 <> c日計粗利 Then
                    MsgBox(strMSG & "粗利の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            ' Stock goes onto the last day when no day has stock.
            If c日計在庫 = 0 Then
                keys(0) = lngCD
                ' Key for the last day of the month.
                keys(1) = gintDate_T
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("ZAIKO") = c在庫
                End If
            Else
                If c在庫 <> c日計在庫 Then
                    MsgBox(strMSG & "在庫の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            If c日計売変 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("BAIHEN") = c売変
                End If
            Else
                If c売変 <> c日計売変 Then
                    MsgBox(strMSG & "売変の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If


        Next


    End Function

    ''' <summary>
    ''' Adds this code's day rows into the ByRef totals and skips the summary row. Stock is not
    ''' summed: it takes the last positive day value in table order, which is date order. Days of 0,
    ''' 5000, 0 and 4000 give 4000.
    ''' </summary>
    Private Sub sub日別集計(ByVal lngCD As Long, ByRef decUriage As Decimal, ByRef decSiire As Decimal, ByRef decArari As Decimal, ByRef decZaiko As Decimal, ByRef decBAIHEN As Decimal)

        Dim I As Integer
        Dim drwLoop As DataRow

        ' Full table scan, so the check costs codes × rows.
        For I = 0 To gdtbYosan.Rows.Count - 1


            drwLoop = gdtbYosan.Rows(I)

            ' Only rows of this code.
            If CLng(drwLoop.Item("CD")) = lngCD Then
                ' Summary rows are skipped so the month total is not counted twice.
                If CInt(drwLoop.Item("DATE")) <> 99999999 Then
                    decUriage = decUriage + CType(drwLoop.Item("URIAGE"), Decimal)
                    decSiire = decSiire + CType(drwLoop.Item("SIIRE"), Decimal)
                    decArari = decArari + CType(drwLoop.Item("ARARI"), Decimal)

                    ' A later positive stock replaces an earlier one. Zero or negative days leave
                    ' it unchanged.
                    If CType(drwLoop.Item("ZAIKO"), Decimal) > 0 Then
                        decZaiko = CType(drwLoop.Item("ZAIKO"), Decimal)
                    End If

                    ' Markdown is summed like the other measures.
                    decBAIHEN = decBAIHEN + CType(drwLoop.Item("BAIHEN"), Decimal)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets every amount in gdtbYosan to 0 for delete mode. FLAG is left as it is, so saved days
    ''' are updated to zero and unsaved days are skipped by the write.
    ''' </summary>
    Private Sub subgdtbYosan_Del_Set()
        Dim I As Integer
        Dim drwLoop As DataRow

        ' Every row, summary rows included.
        For I = 0 To gdtbYosan.Rows.Count - 1

            drwLoop = gdtbYosan.Rows(I)


            ' Zero goes into every amount column of the row.
            drwLoop.Item("URIAGE") = 0
            drwLoop.Item("SIIRE") = 0
            drwLoop.Item("ZAIKO") = 0
            drwLoop.Item("ARARI") = 0
            drwLoop.Item("BAIHEN") = 0

        Next

    End Sub

    ''' <summary>
    ''' Writes every day row of gdtbYosan for this company, store and breakdown inside one
    ''' transaction on the common connection. Rows never saved and all zero are skipped, other
    ''' unsaved rows are inserted, and saved rows are updated. The transaction is committed only
    ''' when every write succeeds.
    ''' </summary>
    Private Function Fnc予算実行_main() As Boolean

        Dim I As Integer
        ' Stays True unless a write fails.
        Fnc予算実行_main = True


        Dim lngCD As Long
        Dim intYMD As Integer

        Dim decURIAGE As Decimal
        Dim decSIIRE As Decimal
        Dim decARARI As Decimal
        Dim decZAIKO As Decimal
        Dim decBAIHEN As Decimal
        Dim drwLoop As DataRow
        Dim blnFLAG As Boolean


        ' The key and terminal details are set on the budget object once for all rows.
        With gobjYOSAN

            ' Company, store, breakdown, terminal and program id identify the written rows.
            .mintKAISYA = gintIni会社
            .mintTENPO = gintTENPO
            .mintKUBN = gintKUBN
            .mintTNMTNO = gintIni端末
            .mstrPGMID = gstrPGMID

            ' The transaction starts on the common connection. Every write below goes through
            ' gobjYOSAN inside it.
            .mtrnOracle = gobjCommDB.mcnnMate.BeginTransaction

            ' Walks the table in order. The first failing write stops the loop.
            For I = 0 To gdtbYosan.Rows.Count - 1

                drwLoop = gdtbYosan.Rows(I)

                ' Summary rows hold display totals only and are never written.
                If CInt(drwLoop.Item("DATE")) <> 99999999 Then
                    lngCD = CLng(drwLoop.Item("CD"))
                    intYMD = CInt(drwLoop.Item("DATE"))

                    decURIAGE = CType(drwLoop.Item("URIAGE"), Decimal)
                    decSIIRE = CType(drwLoop.Item("SIIRE"), Decimal)
                    decARARI = CType(drwLoop.Item("ARARI"), Decimal)

                    decZAIKO = CType(drwLoop.Item("ZAIKO"), Decimal)
                    decBAIHEN = CType(drwLoop.Item("BAIHEN"), Decimal)

                    ' FLAG decides between insert and update.
                    blnFLAG = drwLoop.Item("FLAG")

                    ' Not saved before: insert, unless every amount is zero.
                    If blnFLAG = False Then

                        ' An unsaved day with nothing entered is skipped, so empty days make no
                        ' records.
                        If decURIAGE = 0 And decSIIRE = 0 And decARARI = 0 And decZAIKO = 0 And decBAIHEN = 0 Then
                            ''以前なし
                        Else
                            ' Record 0 of the budget object is cleared and filled for one day.
                            .sub_Clear_All()
                            .mlngCD = lngCD
                            .mudtYOSAN(0).mintYMD = intYMD
                            .mudtYOSAN(0).mdecURIAGE = decURIAGE
                            .mudtYOSAN(0).mdecSIIRE = decSIIRE
                            .mudtYOSAN(0).mdecARARI = decARARI
                            .mudtYOSAN(0).mdecZAIKO = decZAIKO
                            ' The markdown amount goes into mdecURIAGE1.
                            .mudtYOSAN(0).mdecURIAGE1 = decBAIHEN

                            ' Profit rate is gross profit over sales × 100, worked out only when
                            ' both are positive. 250000 over 1000000 gives 25.
                            If decURIAGE > 0 And decARARI > 0 Then
                                .mudtYOSAN(0).mdecARITU = decARARI / decURIAGE * 100
                                ' Rates above 999 are stored as 999.
                                If .mudtYOSAN(0).mdecARITU > 999 Then .mudtYOSAN(0).mdecARITU = 999
                            End If

                            ' Insert SQL built from record 0. A failed write ends the loop.
                            If .FncSQL_write_Exec_No(.FncYOSAN_Insert_SQL()) Then
                            Else
                                ' Nothing is committed after a failure.
                                Fnc予算実行_main = False
                                Exit For
                            End If
                        End If
                    Else

                        ' Saved before: always updated, even when every amount is now zero, which
                        ' is how delete mode clears a budget.
                        .sub_Clear_All()
                        .mlngCD = lngCD
                        .mudtYOSAN(0).mintYMD = intYMD
                        .mudtYOSAN(0).mdecURIAGE = decURIAGE
                        .mudtYOSAN(0).mdecSIIRE = decSIIRE
                        .mudtYOSAN(0).mdecARARI = decARARI
                        .mudtYOSAN(0).mdecZAIKO = decZAIKO
                        .mudtYOSAN(0).mdecURIAGE1 = decBAIHEN

                        If decURIAGE > 0 And decARARI > 0 Then
                            .mudtYOSAN(0).mdecARITU = decARARI / decURIAGE * 100
                            If .mudtYOSAN(0).mdecARITU > 999 Then .mudtYOSAN(0).mdecARITU = 999
                        End If


                        ' Update SQL built from record 0. A failed write ends the loop.
                        If .FncSQL_write_Exec_No(.FncYosan_UpDate_SQL_SN()) Then
                        Else
                            Fnc予算実行_main = False
                            Exit For
                        End If

                    End If

                End If

            Next

            ' Commits only when the loop finished without a failed write.
            If Fnc予算実行_main = True Then
                ' Commit makes every day's write permanent together.
                .mtrnOracle.Commit()
            End If

        End With

    End Function

End Class
'***************************************************************  END
