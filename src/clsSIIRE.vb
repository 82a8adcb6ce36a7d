Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsSIIRE

    ''' <summary>
    ''' 仕入先マスター SIIRE の読込み。
    ''' </summary>
    Public Class mclsSIIRE

        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' Both must be set by the caller before reading, and mcnnMate must already be open,
        ''' because pfcSQL_Read runs the command on it as given.
        ''' </summary>
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public mintKAISYA As Integer            '会社コード
        '一覧読込み用のコード範囲
        Public mintCD_from As Integer
        ''' <summary>
        ''' The range is inclusive at both ends; a From above To simply returns 0 rows.
        ''' </summary>
        Public mintCD_to As Integer

        Public Structure udtSIIRE
            Public mintCD As Integer            '仕入先コード
            Public mstrNM As String             '仕入先名称
        End Structure
        ''' <summary>
        ''' Never empty: mudtSIIRE(0) exists even when no supplier was read.
        ''' </summary>
        Public mudtSIIRE(0) As udtSIIRE

#Region " クリア "
        Public Sub sub_Clear_All()
            mintKAISYA = 0
            mintCD_from = 0
            mintCD_to = 0
            ' ReDim without Preserve throws away the previously read suppliers.
            ReDim mudtSIIRE(0)
        End Sub
#End Region

#Region " 一覧読込み "
        '**********************************************************
        '*　処理概要： mintCD_from～mintCD_to の仕入先をコード順に mudtSIIRE(0～件数-1) へ
        '*　　　　　　 件数を intCount に返す(0 件でも mudtSIIRE(0) は空で残す)
        '*　戻　り値： True 正常 / False エラー(件数 0)
        '**********************************************************
        Public Function fncSIIRE_Select(ByRef intCount As Integer) As Boolean
            ' On error, pfcSQL_Read logs under this name and leaves the message in
            ' mobjcommDB.mstrSQL_ERR.
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsSIIRE.fncSIIRE_Select",
                "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_FROM AND :CD_TO ORDER BY CD",
                New OracleParameter("KAISYA", mintKAISYA), New OracleParameter("CD_FROM", mintCD_from), New OracleParameter("CD_TO", mintCD_to))

            intCount = 0
            ' Resetting before the Nothing test means a failure leaves intCount 0 and one empty
            ' element.
            ReDim mudtSIIRE(0)
            If dtbRead Is Nothing Then Return False

            intCount = dtbRead.Rows.Count
            ' For 0 rows, Math.Max still keeps one element; 5 rows give ReDim mudtSIIRE(4), filled
            ' at indexes 0 to 4.
            ReDim mudtSIIRE(Math.Max(intCount - 1, 0))
            For i As Integer = 0 To intCount - 1
                mudtSIIRE(i).mintCD = CInt(dtbRead.Rows(i)("CD"))
                mudtSIIRE(i).mstrNM = dtbRead.Rows(i)("NM").ToString()      'NULL は ""
            Next
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 会社 mintKAISYA の仕入先(CD, NM)を dtbOut へ読み込む(前の行は消す)
        '*　　　　　　 dtbOut には呼出し側で CD(Integer), NM(String) の列を作っておく
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtbOut As DataTable) As Boolean
            ' Reads all suppliers of the company; the mintCD_from and mintCD_to range is not
            ' applied.
            Return mobjcommDB.pfcCD_NM_Get(mcnnMate, "clsSIIRE.fncSQL_DataTable_DataGridIndex_Get", "SIIRE", mintKAISYA, dtbOut)
        End Function
#End Region

    End Class

End Namespace
