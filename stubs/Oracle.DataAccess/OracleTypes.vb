' Oracle の型 (Oracle.DataAccess.Types) の代わり: 名前空間と、型変換の失敗を表す例外だけ
Option Strict On
Option Explicit On

Imports System

Namespace Global.Oracle.DataAccess.Types

    Public Class OracleTypeException
        Inherits Exception

        Public Sub New(ByVal strMsg As String)
            MyBase.New(strMsg)
        End Sub
    End Class

End Namespace
