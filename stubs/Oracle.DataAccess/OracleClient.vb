' Oracle クライアント (Oracle.DataAccess.Client) の代わり: 呼ばれる所だけを Npgsql で PostgreSQL へ渡す
Option Strict On
Option Explicit On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Text
Imports Npgsql

Namespace Global.Oracle.DataAccess.Client

#Region " OracleConnection "
    ''' <summary>Oracle 形式の接続文字列 (Data Source=host:port/database;User Id=…;Password=…) で PostgreSQL へ接続する</summary>
    Public Class OracleConnection
        Implements IDisposable

        ''' <summary>
        ''' Unlike the ODP.NET OracleConnection, which derives from DbConnection, this class only
        ''' implements IDisposable, so it cannot be passed where a DbConnection or IDbConnection is
        ''' expected.
        ''' </summary>
        Friend ReadOnly mcnnPG As New NpgsqlConnection
        Private mstrConnect As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnect As String)
            ConnectionString = strConnect
        End Sub

        Public Property ConnectionString As String
            Get
                Return mstrConnect
            End Get
            Set(ByVal value As String)
                mstrConnect = If(value, "")
                mcnnPG.ConnectionString = FncPG接続文字列(mstrConnect)
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return mcnnPG.State
            End Get
        End Property

        Public Sub Open()
            mcnnPG.Open()
        End Sub

        Public Sub Close()
            mcnnPG.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(mcnnPG.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mcnnPG.Dispose()
        End Sub

        ' Data Source は host:port/database (先頭の // は有っても無くても良い)。他のキーは使わない
        Private Shared Function FncPG接続文字列(ByVal strConnect As String) As String
            Dim csbOra As New DbConnectionStringBuilder With {.ConnectionString = strConnect}
            Dim csbPG As New NpgsqlConnectionStringBuilder
            Dim objVal As Object = Nothing

            If csbOra.TryGetValue("Data Source", objVal) Then
                Dim strDS As String = CStr(objVal).Trim().TrimStart("/"c)
                Dim intPos As Integer = strDS.IndexOf("/"c)
                If intPos >= 0 Then
                    csbPG.Database = strDS.Substring(intPos + 1)
                    strDS = strDS.Substring(0, intPos)
                End If
                intPos = strDS.LastIndexOf(":"c)
                If intPos >= 0 Then
                    csbPG.Port = CInt(strDS.Substring(intPos + 1))
                    strDS = strDS.Substring(0, intPos)
                End If
                csbPG.Host = strDS
            End If
            If csbOra.TryGetValue("User Id", objVal) Then csbPG.Username = CStr(objVal)
            If csbOra.TryGetValue("Password", objVal) Then csbPG.Password = CStr(objVal)

            Return csbPG.ConnectionString
        End Function
    End Class
#End Region

#Region " OracleTransaction "
    ''' <summary>
    ''' Unlike the ODP.NET OracleTransaction, which derives from DbTransaction, this class only
    ''' implements IDisposable and passes Commit, Rollback and Dispose straight to the wrapped
    ''' Npgsql transaction.
    ''' </summary>
    Public Class OracleTransaction
        Implements IDisposable

        Private ReadOnly mtrnPG As NpgsqlTransaction

        Friend Sub New(ByVal trnPG As NpgsqlTransaction)
            mtrnPG = trnPG
        End Sub

        Public Sub Commit()
            mtrnPG.Commit()
        End Sub

        Public Sub Rollback()
            mtrnPG.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mtrnPG.Dispose()
        End Sub
    End Class
#End Region

#Region " OracleParameter "
    ''' <summary>SQL の :名前 に名前で結び付く値</summary>
    Public Class OracleParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal strName As String, ByVal objValue As Object)
            ParameterName = strName
            Value = objValue
        End Sub
    End Class

    Public Class OracleParameterCollection
        Friend ReadOnly mlstParam As New List(Of OracleParameter)

        Public Function Add(ByVal prmOra As OracleParameter) As OracleParameter
            mlstParam.Add(prmOra)
            Return prmOra
        End Function
    End Class
#End Region

#Region " OracleCommand "
    ''' <summary>Oracle と同じく、接続で開いているトランザクションの中で実行する (Transaction は持つだけ)</summary>
    Public Class OracleCommand
        Implements IDisposable

        Private ReadOnly mcmdPG As New NpgsqlCommand

        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As OracleConnection
        Public Property Transaction As OracleTransaction
        Public ReadOnly Property Parameters As New OracleParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal strSQL As String, ByVal cnnOra As OracleConnection)
            CommandText = strSQL
            Connection = cnnOra
        End Sub

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(FncPG準備().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return FncPG準備().ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return FncPG準備().ExecuteScalar()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mcmdPG.Dispose()
        End Sub

        Private Function FncPG準備() As NpgsqlCommand
            mcmdPG.Connection = If(Connection Is Nothing, Nothing, Connection.mcnnPG)
            mcmdPG.CommandType = CommandType
            mcmdPG.Parameters.Clear()
            If Parameters.mlstParam.Count = 0 Then
                mcmdPG.CommandText = CommandText
            Else
                ' Placeholders are matched to parameters by name here. ODP.NET binds by position
                ' unless BindByName is set, so in this stub the order of the Parameters.Add calls
                ' does not decide which value goes where.
                mcmdPG.CommandText = FncBind変換(CommandText)
                For Each prmOra As OracleParameter In Parameters.mlstParam
                    Dim prmPG As NpgsqlParameter = mcmdPG.Parameters.AddWithValue(prmOra.ParameterName.TrimStart(":"c), If(prmOra.Value, DBNull.Value))
                    ' 文字列は型を決めずに渡す: Oracle と同じく列の型へ変換される (CD = :CD に "1" など)
                    If TypeOf prmOra.Value Is String Then prmPG.NpgsqlDbType = NpgsqlTypes.NpgsqlDbType.Unknown
                Next
            End If
            Return mcmdPG
        End Function

        ' :名前 を Npgsql の @名前 にする。'…' "…" の中、-- と /* */ の注釈、:: (型変換) はそのまま
        Private Shared Function FncBind変換(ByVal strSQL As String) As String
            Dim sbSQL As New StringBuilder(strSQL.Length)
            Dim intPos As Integer = 0
            Dim intEnd As Integer

            Do While intPos < strSQL.Length
                Dim chrNow As Char = strSQL(intPos)
                Dim chrNext As Char = If(intPos + 1 < strSQL.Length, strSQL(intPos + 1), ChrW(0))
                intEnd = intPos
                If chrNow = "'"c OrElse chrNow = """"c Then
                    intEnd = strSQL.IndexOf(chrNow, intPos + 1)          ' '' は閉じて開き直すのと同じ
                ElseIf chrNow = "-"c AndAlso chrNext = "-"c Then
                    intEnd = strSQL.IndexOf(ControlChars.Lf, intPos + 2)
                ElseIf chrNow = "/"c AndAlso chrNext = "*"c Then
                    intEnd = strSQL.IndexOf("*/", intPos + 2, StringComparison.Ordinal)
                    If intEnd >= 0 Then intEnd += 1
                ElseIf chrNow = ":"c AndAlso chrNext = ":"c Then
                    intEnd = intPos + 1
                ElseIf chrNow = ":"c AndAlso (Char.IsLetter(chrNext) OrElse chrNext = "_"c) Then
                    chrNow = "@"c
                End If
                If intEnd < 0 Then intEnd = strSQL.Length - 1            ' 閉じていない時は最後まで
                If intEnd = intPos Then
                    sbSQL.Append(chrNow)
                Else
                    sbSQL.Append(strSQL, intPos, intEnd - intPos + 1)
                End If
                intPos = intEnd + 1
            Loop

            Return sbSQL.ToString()
        End Function
    End Class
#End Region

#Region " OracleDataReader "
    ''' <summary>列名は Oracle と同じく大文字で返す (GetName と GetSchemaTable)</summary>
    Public Class OracleDataReader
        Inherits DbDataReader

        Private ReadOnly mdrdPG As NpgsqlDataReader

        Friend Sub New(ByVal drdPG As NpgsqlDataReader)
            mdrdPG = drdPG
        End Sub

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return mdrdPG.GetName(ordinal).ToUpperInvariant()
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim dtbSchema As DataTable = mdrdPG.GetSchemaTable()
            If dtbSchema IsNot Nothing Then
                For Each drwCol As DataRow In dtbSchema.Rows
                    drwCol("ColumnName") = CStr(drwCol("ColumnName")).ToUpperInvariant()
                Next
            End If
            Return dtbSchema
        End Function

        Public Overrides Sub Close()
            mdrdPG.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return mdrdPG.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return mdrdPG.NextResult()
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return mdrdPG(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mdrdPG(name)
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return mdrdPG.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mdrdPG.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mdrdPG.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mdrdPG.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mdrdPG.RecordsAffected
            End Get
        End Property

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return mdrdPG.GetOrdinal(name)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return mdrdPG.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return mdrdPG.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return mdrdPG.GetValues(values)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return mdrdPG.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return mdrdPG.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return mdrdPG.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return mdrdPG.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mdrdPG.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return mdrdPG.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mdrdPG.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return mdrdPG.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return mdrdPG.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return mdrdPG.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return mdrdPG.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return mdrdPG.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return mdrdPG.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return mdrdPG.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return mdrdPG.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return mdrdPG.GetString(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class
#End Region

End Namespace
