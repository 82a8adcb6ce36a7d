Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsTANTO

    ''' <summary>
    ''' 担当者マスター TANTO の読込み(バイヤーも担当者コード)。
    ''' </summary>
    Public Class mclsTANTO

        ''' <summary>
        ''' Both must be set before any read method runs; every query goes through this connection
        ''' and helper.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        ''' <summary>
        ''' Company filter used by fncTANTO_Check, fncTANTO_Select and the pfcCD_NM_Get load.
        ''' </summary>
        Public mintKAISYA As Integer            '会社コード
        '存在チェック用(in: mlngCD / out: mstrTANTO_Name, mintPassWord, mintLevel)
        Public mlngCD As Long
        Public mstrTANTO_Name As String = ""
        Public mintPassWord As Integer          '0 はパスワード無し
        Public mintLevel As Integer
        '一覧読込み用のコード範囲
        Public mlngCD_from As Long
        ''' <summary>
        ''' Inclusive bounds through BETWEEN; if mlngCD_from is greater than mlngCD_to, the query
        ''' returns no rows, the count is 0 and the result is still True.
        ''' </summary>
        Public mlngCD_to As Long

        Public Structure udtTANTO
            Public mlngCD As Long               '担当者コード
            Public mstrNM As String             '担当者名称
        End Structure
        ''' <summary>
        ''' fncTANTO_Select resizes this array, but index 0 always exists, even after a zero-row
        ''' read.
        ''' </summary>
        Public mudtTANTO(0) As udtTANTO

#Region " クリア "
        ''' <summary>
        ''' Resets every input and output field; the connection and helper references are kept.
        ''' </summary>
        Public Sub sub_Clear_All()
            mintKAISYA = 0
            mlngCD = 0
            mstrTANTO_Name = ""
            mintPassWord = 0
            mintLevel = 0
            mlngCD_from = 0
            mlngCD_to = 0
            ReDim mudtTANTO(0)
        End Sub
#End Region

#Region " 存在チェック "
        '**********************************************************
        '*　処理概要： 会社 mintKAISYA の担当者 mlngCD を読み、名称・パスワード・レベルを入れる
        '*　戻　り値： True 有り / False 無い、またはエラー
        '**********************************************************
        Public Function fncTANTO_Check() As Boolean
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsTANTO.fncTANTO_Check",
                "SELECT NM, PASSWD, LVL FROM TANTO WHERE KAISYA = :KAISYA AND CD = :CD",
                New OracleParameter("KAISYA", mintKAISYA), New OracleParameter("CD", mlngCD))

            ' Outputs are cleared before the result check, so a failed lookup never leaves the
            ' previous operator's name, password or level behind.
            mstrTANTO_Name = ""
            mintPassWord = 0
            mintLevel = 0
            If dtbRead Is Nothing OrElse dtbRead.Rows.Count = 0 Then Return False
            mstrTANTO_Name = dtbRead.Rows(0)("NM").ToString()              'NULL は ""
            ' PASSWD and LVL are converted with CInt, so a NULL in either column throws instead of
            ' returning False.
            mintPassWord = CInt(dtbRead.Rows(0)("PASSWD"))
            mintLevel = CInt(dtbRead.Rows(0)("LVL"))
            Return True
        End Function
#End Region

#Region " 一覧読込み "
        '**********************************************************
        '*　処理概要： mlngCD_from～mlngCD_to の担当者をコード順に mudtTANTO(0～件数-1) へ
        '*　　　　　　 件数を intCount に返す(0 件でも mudtTANTO(0) は空で残す)
        '*　戻　り値： True 正常 / False エラー(件数 0)
        '**********************************************************
        Public Function fncTANTO_Select(ByRef intCount As Integer) As Boolean
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsTANTO.fncTANTO_Select",
                "SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_FROM AND :CD_TO ORDER BY CD",
                New OracleParameter("KAISYA", mintKAISYA), New OracleParameter("CD_FROM", mlngCD_from), New OracleParameter("CD_TO", mlngCD_to))

            ' Count and array are reset first, so a DB error returns False with intCount 0 and one
            ' empty element.
            intCount = 0
            ReDim mudtTANTO(0)
            If dtbRead Is Nothing Then Return False

            intCount = dtbRead.Rows.Count
            ' Math.Max keeps the upper bound at 0 or more: 3 rows give ReDim(2), indices 0–2; 0
            ' rows give ReDim(0) and the loop is skipped, leaving one empty element. Callers must
            ' rely on intCount, not on the array length.
            ReDim mudtTANTO(Math.Max(intCount - 1, 0))
            For i As Integer = 0 To intCount - 1
                mudtTANTO(i).mlngCD = CLng(dtbRead.Rows(i)("CD"))
                mudtTANTO(i).mstrNM = dtbRead.Rows(i)("NM").ToString()      'NULL は ""
            Next
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 会社 mintKAISYA の担当者(CD, NM)を dtbOut へ読み込む(前の行は消す)
        '*　　　　　　 dtbOut には呼出し側で CD(Integer), NM(String) の列を作っておく
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtbOut As DataTable) As Boolean
            ' Delegates to the shared CD/NM loader with table name TANTO; how rows are cleared and
            ' errors reported depends on pfcCD_NM_Get.
            Return mobjcommDB.pfcCD_NM_Get(mcnnMate, "clsTANTO.fncSQL_DataTable_DataGridIndex_Get", "TANTO", mintKAISYA, dtbOut)
        End Function
#End Region

    End Class

End Namespace
