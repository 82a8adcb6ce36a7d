Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsSYSTM

    ''' <summary>
    ''' 会社(システム)マスター SYSTM の読込み。期首月(HAJIME)と締日(SIME、0 は月末締め)を渡す。
    ''' </summary>
    Public Class mclsSYSTM

        ''' <summary>
        ''' Connection and helper must both be set before fncシステム_get runs, because the read passes
        ''' them straight to pfcSQL_Read.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public Structure udtSYSTM
            Public mintKAISYA As Integer        '会社コード
            Public mintHAJIME As Integer        '期首月
            Public mintSIME As Integer          '締日(0:月末)
        End Structure
        ''' <summary>
        ''' One-element array: only index 0 is used; its mintKAISYA is the input, and HAJIME and
        ''' SIME are filled on a successful read.
        ''' </summary>
        Public mudtSYSTM(0) As udtSYSTM

#Region " クリア "
        Public Sub subシステム_Clear_All()
            ' ReDim replaces the element, so the company code is zeroed too and must be set again
            ' before the next read.
            ReDim mudtSYSTM(0)
        End Sub
#End Region

#Region " 読込み "
        '**********************************************************
        '*　処理概要： mudtSYSTM(0).mintKAISYA の会社の行を読み、期首と締日を入れる
        '*　戻　り値： True 見つかった / False 無い、またはエラー
        '**********************************************************
        Public Function fncシステム_get() As Boolean
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, "clsSYSTM.fncシステム_get",
                "SELECT HAJIME, SIME FROM SYSTM WHERE KAISYA = :KAISYA", New OracleParameter("KAISYA", mudtSYSTM(0).mintKAISYA))

            ' With no row or a Nothing result, HAJIME and SIME keep whatever values they already
            ' held.
            If dtbRead Is Nothing OrElse dtbRead.Rows.Count = 0 Then Return False
            ' CInt on a DBNull column throws rather than returning False.
            mudtSYSTM(0).mintHAJIME = CInt(dtbRead.Rows(0)("HAJIME"))
            mudtSYSTM(0).mintSIME = CInt(dtbRead.Rows(0)("SIME"))
            Return True
        End Function

        '**********************************************************
        '*　処理概要： 会社 intKAISYA の締日で年月度を出す日付管理(会社が読めない時は締日 0 = 月末)
        '**********************************************************
        Public Shared Function Fnc日付管理_Get(ByVal cnnOra As OracleConnection, ByVal objCommDB As clsCommDB.mclsCommDB,
                                             ByVal intKAISYA As Integer) As cls共通.mCls日付管理
            Dim objSYSTM As New mclsSYSTM With {.mcnnMate = cnnOra, .mobjcommDB = objCommDB}
            objSYSTM.mudtSYSTM(0).mintKAISYA = intKAISYA
            ' The result is ignored: when the company is not found, SIME stays 0 from the new
            ' instance, so the date manager falls back to month-end closing.
            objSYSTM.fncシステム_get()
            ' Only the closing day is copied across; the fiscal start month HAJIME is not passed
            ' on.
            Return New cls共通.mCls日付管理 With {.mint締日 = objSYSTM.mudtSYSTM(0).mintSIME}
        End Function
#End Region

    End Class

End Namespace
