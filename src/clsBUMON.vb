Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsBUMON

    ''' <summary>
    ''' 部門マスター BUMON の読込み。
    ''' </summary>
    Public Class mclsBUMON

        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' The caller sets both before reading. mcnnMate must already be open, since pfcSQL_Read
        ''' runs the command on it as given.
        ''' </summary>
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public mintKaisya As Integer            '会社コード
        '一覧読込み用のコード範囲
        Public mintCD_from As Integer
        ''' <summary>
        ''' Both bounds are inclusive; a From greater than To returns 0 rows without error.
        ''' </summary>
        Public mintCD_to As Integer

        Public Structure udtBUMON
            Public mintCD As Integer            '部門コード
            Public mstrNM As String             '部門名称
        End Structure
        ''' <summary>
        ''' Always holds at least one element, so mudtBUMON(0) exists even when nothing was read.
        ''' </summary>
        Public mudtBUMON(0) As udtBUMON

#Region " クリア "
        Public Sub sub部門_Clear_All()
            mintKaisya = 0
            mintCD_from = 0
            mintCD_to = 0
            ' ReDim without Preserve discards previously read codes and names.
            ReDim mudtBUMON(0)
        End Sub
#End Region

#Region " 一覧読込み "
        '**********************************************************
        '*　処理概要： mintCD_from～mintCD_to の部門をコード順に mudtBUMON(0～件数-1) へ
        '*　　　　　　 件数を intCount に返す(0 件でも mudtBUMON(0) は空で残す)
        '*　戻　り値： True 正常 / False エラー(件数 0)
        '**********************************************************
        Public Function fncBUMON_Select(ByRef intCount As Integer) As Boolean
            ' Errors are logged by pfcSQL_Read under this name, and the message is left in
            ' mobjcommDB.mstrSQL_ERR.
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsBUMON.fncBUMON_Select",
                "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_FROM AND :CD_TO ORDER BY CD",
                New OracleParameter("KAISYA", mintKaisya), New OracleParameter("CD_FROM", mintCD_from), New OracleParameter("CD_TO", mintCD_to))

            intCount = 0
            ' The reset happens before the error test, so a failure leaves intCount 0 and a single
            ' empty element.
            ReDim mudtBUMON(0)
            If dtbRead Is Nothing Then Return False

            intCount = dtbRead.Rows.Count
            ' Math.Max keeps one element for 0 rows; 3 rows give ReDim mudtBUMON(2), filled at
            ' indexes 0 to 2.
            ReDim mudtBUMON(Math.Max(intCount - 1, 0))
            For i As Integer = 0 To intCount - 1
                mudtBUMON(i).mintCD = CInt(dtbRead.Rows(i)("CD"))
                mudtBUMON(i).mstrNM = dtbRead.Rows(i)("NM").ToString()      'NULL は ""
            Next
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 会社 mintKaisya の部門(CD, NM)を dtbOut へ読み込む(前の行は消す)
        '*　　　　　　 dtbOut には呼出し側で CD(Integer), NM(String) の列を作っておく
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtbOut As DataTable) As Boolean
            ' Reads every department of the company; mintCD_from and mintCD_to play no part here.
            Return mobjcommDB.pfcCD_NM_Get(mcnnMate, "clsBUMON.fncSQL_DataTable_DataGridIndex_Get", "BUMON", mintKaisya, dtbOut)
        End Function
#End Region

    End Class

End Namespace
