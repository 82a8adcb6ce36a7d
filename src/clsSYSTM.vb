Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsSYSTM

    ''' <summary>
    ''' 会社(システム)マスター SYSTM の読込み。期首月(HAJIME)と締日(SIME、0 は月末締め)を渡す。
    ''' </summary>
    Public Class mclsSYSTM

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public Structure udtSYSTM
            Public mintKAISYA As Integer        '会社コード
            Public mintHAJIME As Integer        '期首月
            Public mintSIME As Integer          '締日(0:月末)
        End Structure
        Public mudtSYSTM(0) As udtSYSTM

#Region " クリア "
        Public Sub subシステム_Clear_All()
            ReDim mudtSYSTM(0)
        End Sub
#End Region

#Region " 読込み "
        '**********************************************************
        '*　処理概要： mudtSYSTM(0).mintKAISYA の会社の行を読み、期首と締日を入れる
        '*　戻　り値： True 見つかった / False 無い、またはエラー
        '**********************************************************
        Public Function fncシステム_get() As Boolean
            Dim strSQL As String = "SELECT HAJIME, SIME FROM SYSTM WHERE KAISYA = :KAISYA"

            Try
                Using cmdOra As New OracleCommand(strSQL, mcnnMate)
                    cmdOra.Parameters.Add(New OracleParameter("KAISYA", mudtSYSTM(0).mintKAISYA))
                    Using drOra As OracleDataReader = cmdOra.ExecuteReader()
                        If Not drOra.Read() Then Return False
                        mudtSYSTM(0).mintHAJIME = CInt(drOra("HAJIME"))
                        mudtSYSTM(0).mintSIME = CInt(drOra("SIME"))
                    End Using
                End Using
                Return True
            Catch ex As Exception
                If mobjcommDB IsNot Nothing Then mobjcommDB.psbログ出力ERR("clsSYSTM.fncシステム_get", strSQL, ex)
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace
