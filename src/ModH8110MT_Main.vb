' Holds the process-wide shared state for H8110MT as public module members: startup arguments,
' profile settings, date and processing-mode values, shared helper objects, color and label pairs
' per processing mode, and shared DataTables. Any code in the project can read or write these
' members, so they act as shared state rather than owned state. The one function, FncTENPO_NM_Get,
' turns a code into a name by looking it up in gdtbTenpo, so that table must be filled and given a
' primary key before the function is called.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports Oracle.DataAccess.Client

Module ModH8110MT_Main

    '***************************')　外部参照　Das')
    '*　Def Module
    Public mtrnOracle As OracleTransaction

    '* 起動引数
    Public gintIni会社 As Integer
    ''' <summary>
    ''' Startup argument values, kept apart from the similarly named 起動パラメｰタ fields further down.
    ''' </summary>
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintIni複数起動 As Integer

    '* Profile(b)
    Public gstrIniオラクル As String
    ''' <summary>
    ''' Each CSV path has a matching PATHLast string and Last integer, one trio for reading and one
    ''' for writing.
    ''' </summary>
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrAPL_PATH As String
    '* Profile(e)
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer

    '* その他
    Public gintYosan_Co As Integer      '予算月(YR8111MT)
    Public gintDay_Co As Integer        '予算月の日数(YR8111MT)

    '起動パラメｰタ
    Public gintTNMTNO As Integer           '店銘柄コード
    Public gintKAISYA As Integer           '会社コード
    Public gintTENPO As Integer            '店舗ｺｰﾄﾞ
    Public gstrTENPONM As String           '店舗名称
    Public gintKUBN As Integer             '照会区分
    Public glngCD As Long                  'コード
    Public gstrCDNM As String              '名称
    Public gintYMD As Integer              '日付
    '明細出力
    Public gdecURIAGE As Decimal           '売上
    Public gdecSIIRE As Decimal            '仕入
    Public gdecARARI As Decimal            '粗利
    Public gdecZAIKO As Decimal            '在庫
    Public gdecARITU As Decimal            '粗利率
    Public gdecBAIHEN As Decimal           '売変額

    '***************************')　外部参照　End')

    '-----------------------------------------------------------
    '定数定義(b)
    Public Const C_int部門 As Integer = 1
    Public Const C_int仕入先 As Integer = 2
    Public Const C_int担当者 As Integer = 3
    Public Const C_int店舗 As Integer = 4
    Public Const C_intバイヤー As Integer = 5
    '定数定義(e)
    '-----------------------------------------------------------
    '変数定義(b)
    Public gintMODE As Integer
    ''' <summary>
    ''' The two values 0 and 1, declared next to gintMODE, for 月別 and 日別.
    ''' </summary>
    Public Const c_月別 As Integer = 0
    Public Const c_日別 As Integer = 1
    Public gintMAXCD As Integer         'マスターの最大件数を取得
    Public gintMAXDATE As Integer
    Public gintDate_F As Integer
    Public gintDate_T As Integer
    Public gintLastDate_F As Integer
    Public gintLastDate_T As Integer
    Public gintYYYYMM As Integer
    Public gintBoxNo As Integer         '画面コントロール
    ''' <summary>
    ''' Takes the processing-mode constants below. Those constants also include 印字 = 5 and 設定 = 6,
    ''' beyond the 0 to 4 listed in this comment.
    ''' </summary>
    Public mint処理区分 As Integer      ' 処理区分　0:フリー  1:新規  2:変更  3:削除  4:出力
    Public Const フリー As Integer = 0      '処理区分
    Public Const 新規 As Integer = 1        '処理区分
    Public Const 変更 As Integer = 2        '処理区分
    Public Const 削除 As Integer = 3        '処理区分
    Public Const 出力 As Integer = 4        '処理区分
    Public Const 印字 As Integer = 5        '処理区分
    Public Const 設定 As Integer = 6        '処理区分
    ''' <summary>
    ''' Function-key numbers are a separate numbering from the processing modes. For example, 新規 is
    ''' 1 but F新規 is 6, so the two sets must not be mixed.
    ''' </summary>
    Public Const F終了 As Integer = 1       'Function
    Public Const F中止 As Integer = 3       'Function
    Public Const Fフリー As Integer = 5     'Function
    Public Const F新規 As Integer = 6       'Function
    Public Const F変更 As Integer = 7       'Function
    Public Const F削除 As Integer = 8       'Function
    Public Const F出力 As Integer = 9       'Function
    Public Const F検索 As Integer = 11      'Function
    Public Const F実行 As Integer = 12      'Function
    Public Const F担当 As Integer = 13      'Function
    Public Const F設定 As Integer = 17      'Function
    '変数定義(e)
    '-----------------------------------------------------------
    '共通クラス
    Public gobjCommDB As New clsCommDB.mclsCommDB
    ''' <summary>
    ''' Each helper object is created with New when the module is first touched, so all of them
    ''' already exist before any member is used.
    ''' </summary>
    Public gobjSYSTM As New clsSYSTM.mclsSYSTM
    Public gobjTENPO As New clsTENPO.mclsTENPO
    Public gobjTANTO As New clsTANTO.mclsTANTO
    Public gobjYOSAN As New clsYOSAN.mclsYOSAN
    Public gobjBUMON As New clsBUMON.mclsBUMON
    Public gobjSIIRE As New clsSIIRE.mclsSIIRE
    Public gobj日付管理 As New cls共通.mCls日付管理     'Add 2018.12.05
    Public gobjPassWord As New cls共通.mFrmPassWord    'Add 2018.12.05
    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET

    '頁情報変更
    Public gFrm集計明細 As New Frm集計明細.mFrm集計明細
    ''' <summary>
    ''' VB array bounds are inclusive, so these arrays hold indexes 0 to 30, 0 to 70 and 0 to 20
    ''' (31, 71 and 21 slots).
    ''' </summary>
    Public gPara基本(30) As Frm集計明細.mFrm集計明細.基本項目
    Public gPara取得(70) As Frm集計明細.mFrm集計明細.取得項目
    Public gPara明細(20) As Frm集計明細.mFrm集計明細.明細項目

    'SI 名称
    Public gstrName As String = "WELVOLOR_MATE"
    'Verｾｯﾄ用(SI_VER名称)
    Public gstrVER As String = ""

    Public gstrPGMID As String = "H8110MT"        '共通処理
    ''' <summary>
    ''' Created without a connection string, so one must be assigned before the connection is
    ''' opened.
    ''' </summary>
    Public mcnnMate As New OracleConnection

    '登録時や参照時の色管理 ********************************************************** START_Color
    Public gcolFフリー As System.Drawing.Color = System.Drawing.Color.Black '起動時状態前景色
    Public gcolF新規 As System.Drawing.Color = System.Drawing.Color.Blue '新規状態前景色
    Public gcolF変更 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)  '変更状態前景色
    Public gcolF削除 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)  '削除状態前景色
    Public gcolF印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)  '印字状態前景色

    Public gcolBフリー As System.Drawing.Color = System.Drawing.Color.FromArgb(235, 235, 235) '起動時状態背景色
    Public gcolB新規 As System.Drawing.Color = System.Drawing.Color.LightCyan  '新規状態背景色
    Public gcolB変更 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)    '変更状態背景色
    Public gcolB削除 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)    '削除状態背景色
    Public gcolB印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)    '印字状態背景色

    Public gstrフリー処理 As String = ""
    Public gstr新規処理 As String = "[ 新規処理 ]"
    Public gstr変更処理 As String = "[ 変更処理 ]"
    Public gstr削除処理 As String = "[ 削除処理 ]"
    ''' <summary>
    ''' The 印字 label reads 出力処理, so print mode shows the output caption.
    ''' </summary>
    Public gstr印字処理 As String = "[ 出力処理 ]"
    '******************************************************************************** END_Color
    '共通マスター
    Public gdtbBUMON As New DataTable
    Public gdtbSIIRE As New DataTable 'CLS追加
    Public gdtbTANTO As New DataTable
    Public gDBTable1 As New DataTable   'データテーブル1'
    Public gDBTable2 As New DataTable   'データテーブル2'
    Public gDBTable3 As New DataTable   'データテーブル3'
    Public gDBTable4 As New DataTable   'データテーブル4'
    Public gdtbYosan As New DataTable
    Public gdtbTenpo As New DataTable   '店マスター'
    'Add 2018.02.28
    Public gdtbTenpoS As New DataTable   '店マスター(検索用)'

    ''' <summary>
    ''' Returns the NM column of the gdtbTenpo row whose key equals intCD, or "未登録" when no row
    ''' matches. For example, a code with no matching row gives "未登録".
    ''' </summary>
    Public Function FncTENPO_NM_Get(ByVal intCD As Integer) As String
        Dim strRtn As String = "未登録"
        Dim drwR As DataRow

        ' Rows.Find searches by the table's primary key, here a single column. It throws if
        ' gdtbTenpo has no primary key defined.
        drwR = gdtbTenpo.Rows.Find(New Object() {intCD})

        If drwR Is Nothing Then
            '見つからない場合
        Else
            '見つかった場合(名称を返す)
            strRtn = CStr(drwR("NM"))
        End If

        Return strRtn

    End Function

End Module
