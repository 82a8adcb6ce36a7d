Option Strict On
Option Explicit On

Imports Oracle.DataAccess.Client

Namespace Global.clsTENPO

    ''' <summary>
    ''' 店舗マスター TENPO の読込み。
    ''' </summary>
    Public Class mclsTENPO

        ''' <summary>
        ''' Both must be set before either read method runs.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        '存在チェック用(in: mintKAISYA, mintCD / out: mstrTENPO_Name)
        Public mintKAISYA As Integer
        ''' <summary>
        ''' mintKAISYA and mintCD are the inputs for fncTENPO_Check only; fnc店舗_get takes its keys
        ''' from mudtTENPO(0).
        ''' </summary>
        Public mintCD As Integer
        Public mstrTENPO_Name As String = ""

        Public Structure udtTENPO
            Public mintKAISYA As Integer        '会社コード
            Public mintCD As Integer            '店舗コード
            Public mstrNM As String             '店舗名称
        End Structure
        ''' <summary>
        ''' Only index 0 is used; it carries both the keys and the name for fnc店舗_get.
        ''' </summary>
        Public mudtTENPO(0) As udtTENPO

#Region " 存在チェック "
        '**********************************************************
        '*　処理概要： 会社 mintKAISYA の店舗 mintCD があるか調べ、名称を mstrTENPO_Name へ
        '*　戻　り値： True 有り / False 無い、またはエラー
        '**********************************************************
        Public Function fncTENPO_Check() As Boolean
            ' Cleared first so that a miss or error leaves an empty name rather than a stale one.
            mstrTENPO_Name = ""
            ' The field is passed ByRef, so the helper writes the name directly into
            ' mstrTENPO_Name.
            Return fnc名称_get(mintKAISYA, mintCD, mstrTENPO_Name, "clsTENPO.fncTENPO_Check")
        End Function
#End Region

#Region " 読込み "
        '**********************************************************
        '*　処理概要： mudtTENPO(0) の会社・店舗コードで名称 mstrNM を入れる
        '*　戻　り値： True 有り / False 無い、またはエラー
        '**********************************************************
        Public Function fnc店舗_get() As Boolean
            ' A local is used so mstrNM changes only on success; on a miss the old name stays in
            ' mudtTENPO(0).
            Dim strNM As String = ""
            If fnc名称_get(mudtTENPO(0).mintKAISYA, mudtTENPO(0).mintCD, strNM, "clsTENPO.fnc店舗_get") = False Then Return False
            mudtTENPO(0).mstrNM = strNM
            Return True
        End Function

        ''' <summary>
        ''' Shared single-row lookup; strPGM is passed through to pfcSQL_Read as the caller's label,
        ''' and strNM is left untouched when no row is found.
        ''' </summary>
        Private Function fnc名称_get(ByVal intKAISYA As Integer, ByVal intCD As Integer, ByRef strNM As String, ByVal strPGM As String) As Boolean
            Dim dtbRead As DataTable = mobjcommDB.pfcSQL_Read(mcnnMate, strPGM, "SELECT NM FROM TENPO WHERE KAISYA = :KAISYA AND CD = :CD",
                New OracleParameter("KAISYA", intKAISYA), New OracleParameter("CD", intCD))

            If dtbRead Is Nothing OrElse dtbRead.Rows.Count = 0 Then Return False
            strNM = dtbRead.Rows(0)("NM").ToString()                       'NULL は ""
            Return True
        End Function
#End Region

    End Class

End Namespace
