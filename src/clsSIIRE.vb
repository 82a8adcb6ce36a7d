Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsSIIRE

    ''' <summary>
    ''' 仕入先マスター SIIRE の読込み。
    ''' </summary>
    Public Class mclsSIIRE

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public mintKAISYA As Integer            '会社コード
        '一覧読込み用のコード範囲
        Public mintCD_from As Integer
        Public mintCD_to As Integer

        Public Structure udtSIIRE
            Public mintCD As Integer            '仕入先コード
            Public mstrNM As String             '仕入先名称
        End Structure
        Public mudtSIIRE(0) As udtSIIRE

#Region " クリア "
        Public Sub sub_Clear_All()
            mintKAISYA = 0
            mintCD_from = 0
            mintCD_to = 0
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
            Dim strSQL As String = "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_FROM AND :CD_TO ORDER BY CD"
            Dim lstSIIRE As New List(Of udtSIIRE)

            intCount = 0
            ReDim mudtSIIRE(0)
            Try
                Using cmdOra As New OracleCommand(strSQL, mcnnMate)
                    cmdOra.Parameters.Add(New OracleParameter("KAISYA", mintKAISYA))
                    cmdOra.Parameters.Add(New OracleParameter("CD_FROM", mintCD_from))
                    cmdOra.Parameters.Add(New OracleParameter("CD_TO", mintCD_to))
                    Using drOra As OracleDataReader = cmdOra.ExecuteReader()
                        Do While drOra.Read()
                            Dim udtRec As New udtSIIRE
                            udtRec.mintCD = CInt(drOra("CD"))
                            udtRec.mstrNM = If(drOra.IsDBNull(1), "", CStr(drOra("NM")))
                            lstSIIRE.Add(udtRec)
                        Loop
                    End Using
                End Using
            Catch ex As Exception
                If mobjcommDB IsNot Nothing Then mobjcommDB.psbログ出力ERR("clsSIIRE.fncSIIRE_Select", strSQL, ex)
                Return False
            End Try

            If lstSIIRE.Count > 0 Then mudtSIIRE = lstSIIRE.ToArray()
            intCount = lstSIIRE.Count
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 会社 mintKAISYA の仕入先(CD, NM)を dtbOut へ読み込む(前の行は消す)
        '*　　　　　　 dtbOut には呼出し側で CD(Integer), NM(String) の列を作っておく
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtbOut As DataTable) As Boolean
            Dim strSQL As String = "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA ORDER BY CD"

            Try
                dtbOut.Clear()
                Using cmdOra As New OracleCommand(strSQL, mcnnMate)
                    cmdOra.Parameters.Add(New OracleParameter("KAISYA", mintKAISYA))
                    Using drOra As OracleDataReader = cmdOra.ExecuteReader()
                        Do While drOra.Read()
                            Dim drwRow As DataRow = dtbOut.NewRow()
                            drwRow("CD") = drOra("CD")
                            drwRow("NM") = If(drOra.IsDBNull(1), "", CStr(drOra("NM")))
                            dtbOut.Rows.Add(drwRow)
                        Loop
                    End Using
                End Using
                Return True
            Catch ex As Exception
                If mobjcommDB IsNot Nothing Then mobjcommDB.psbログ出力ERR("clsSIIRE.fncSQL_DataTable_DataGridIndex_Get", strSQL, ex)
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace
