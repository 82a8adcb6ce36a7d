Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsBUMON

    ''' <summary>
    ''' 部門マスター BUMON の読込み。
    ''' </summary>
    Public Class mclsBUMON

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public mintKaisya As Integer            '会社コード
        '一覧読込み用のコード範囲
        Public mintCD_from As Integer
        Public mintCD_to As Integer

        Public Structure udtBUMON
            Public mintCD As Integer            '部門コード
            Public mstrNM As String             '部門名称
        End Structure
        Public mudtBUMON(0) As udtBUMON

#Region " クリア "
        Public Sub sub部門_Clear_All()
            mintKaisya = 0
            mintCD_from = 0
            mintCD_to = 0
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
            Dim strSQL As String = "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_FROM AND :CD_TO ORDER BY CD"
            Dim lstBUMON As New List(Of udtBUMON)

            intCount = 0
            ReDim mudtBUMON(0)
            Try
                Using cmdOra As New OracleCommand(strSQL, mcnnMate)
                    cmdOra.Parameters.Add(New OracleParameter("KAISYA", mintKaisya))
                    cmdOra.Parameters.Add(New OracleParameter("CD_FROM", mintCD_from))
                    cmdOra.Parameters.Add(New OracleParameter("CD_TO", mintCD_to))
                    Using drOra As OracleDataReader = cmdOra.ExecuteReader()
                        Do While drOra.Read()
                            Dim udtRec As New udtBUMON
                            udtRec.mintCD = CInt(drOra("CD"))
                            udtRec.mstrNM = If(drOra.IsDBNull(1), "", CStr(drOra("NM")))
                            lstBUMON.Add(udtRec)
                        Loop
                    End Using
                End Using
            Catch ex As Exception
                If mobjcommDB IsNot Nothing Then mobjcommDB.psbログ出力ERR("clsBUMON.fncBUMON_Select", strSQL, ex)
                Return False
            End Try

            If lstBUMON.Count > 0 Then mudtBUMON = lstBUMON.ToArray()
            intCount = lstBUMON.Count
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 会社 mintKaisya の部門(CD, NM)を dtbOut へ読み込む(前の行は消す)
        '*　　　　　　 dtbOut には呼出し側で CD(Integer), NM(String) の列を作っておく
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtbOut As DataTable) As Boolean
            Dim strSQL As String = "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA ORDER BY CD"

            Try
                dtbOut.Clear()
                Using cmdOra As New OracleCommand(strSQL, mcnnMate)
                    cmdOra.Parameters.Add(New OracleParameter("KAISYA", mintKaisya))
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
                If mobjcommDB IsNot Nothing Then mobjcommDB.psbログ出力ERR("clsBUMON.fncSQL_DataTable_DataGridIndex_Get", strSQL, ex)
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace
