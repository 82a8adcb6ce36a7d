Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

Namespace Global.clsCommDB

    '***************************************************************
    '*　共通処理： プロファイル(INI\H8110MT.xml)・DB 接続・システム日付・ログ
    '***************************************************************
    Public Class mclsCommDB

#Region " プロファイル定義 "
        ''' <summary>
        ''' プロファイル INI\H8110MT.xml の中身 (要素名 = 項目名、並びもこの順)。
        ''' フォルダーは相対ならアプリフォルダー(mstrPATH)から見た場所。
        ''' </summary>
        Public Class 初期設定
            ''' <summary>
            ''' XmlSerializer maps each public field to an element of the same name. Renaming a
            ''' field therefore changes which element it is read from and written to.
            ''' </summary>
            Public Xml会社 As Integer
            Public Xml店舗 As Integer
            Public Xml名称 As String
            Public Xml端末 As Integer
            Public Xml端末名称 As String
            Public Xml担当者 As String              '画面が Format(担当者,"00000") を書き戻す
            Public Xml複数起動 As Integer
            Public Xmlオラクル As String            'Data Source=host:port/database;User Id=…;Password=…
            Public XmlCSV_READ_PATH As String
            Public XmlCSV_READ_PATHLast As String
            Public XmlCSV_READ_Last As Integer
            Public XmlCSV_WRITE_PATH As String
            Public XmlCSV_WRITE_PATHLast As String
            Public XmlCSV_WRITE_Last As Integer
            Public XmlEXCEL_PATH As String
            Public XmlPDF_PATH As String
            Public XmlLOG_PATH As String
            Public XmlLOG As String                 '0:ログ出力しない  1:する
            Public Xml端末Level As Integer
            Public Xml担当Level As String           '画面が Format(Level,"0") を書き戻す
            Public XmlメンテMode As Integer
            Public Xml実行チェック As Integer       '0:確認なし  1:確認あり
            Public XmlSuperPassWord As Integer
            Public XmlPrintNo As Integer
            Public Xml検索 As Integer
            Public Xml処理店舗 As Integer           '99999:店舗フリー
            Public XmlSYS_TYPE As Integer           '1:画面定義をシステムフォルダーから探す
            Public XmlSYSTEM_DIR As String

            ''' <summary>
            ''' MemberwiseClone gives a shallow copy. All fields are Integer or String, so changing
            ''' the copy's fields leaves the original untouched.
            ''' </summary>
            Friend Function FncCopy() As 初期設定
                Return DirectCast(MemberwiseClone(), 初期設定)
            End Function
        End Class
#End Region

        Public mstrPATH As String = ""
        ''' <summary>
        ''' Replaced as a whole by pfc共通開始; until then, its strings are Nothing and its numbers 0.
        ''' </summary>
        Public Xml初期設定 As New 初期設定
        Public gintSYS_TYPE As Integer
        Public mstrSYSTEM_DIR As String = ""

        ''' <summary>
        ''' One connection per instance, opened by pfcDBOpen and reused by the readers; closing it
        ''' is left to the caller.
        ''' </summary>
        Public mcnnMate As New OracleConnection
        Public mintSYSDATE As Integer           'yyyyMMdd
        Public mintSYSDATE_Time As Integer      'HHmmss
        ''' <summary>
        ''' Reset at the start of each pfcSQL_Read, so it describes only the latest call.
        ''' </summary>
        Public mstrSQL_ERR As String = ""       'pfcSQL_Read の最後のエラー内容(無しは "")

        Private Const mstrPGMID As String = "H8110MT"
        Private ReadOnly Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")
        ''' <summary>
        ''' One serializer serves both reading and writing the profile.
        ''' </summary>
        Private ReadOnly mserializer As New XmlSerializer(GetType(初期設定))

#Region " 共通開始・終了 "
        '**********************************************************
        '*　処理概要： プロファイルを読み、フォルダーをフルパスにする(無ければ作る)
        '*　戻　り値： True:正常  False:読めない
        '**********************************************************
        Public Function pfc共通開始() As Boolean
            Try
                ' A missing or unreadable file throws here and ends in the Catch, which returns
                ' False.
                Using stmIni As New FileStream(FncINI_File(), FileMode.Open, FileAccess.Read)
                    ' Elements missing from the file keep their type defaults (Nothing or 0).
                    Xml初期設定 = DirectCast(mserializer.Deserialize(stmIni), 初期設定)
                End Using

                With Xml初期設定
                    ' Each folder is made absolute against mstrPATH and created if absent; an
                    ' empty value becomes the application folder itself. A creation failure also
                    ' ends in False.
                    .XmlCSV_READ_PATH = FncPATH_Full(.XmlCSV_READ_PATH, True)
                    .XmlCSV_READ_PATHLast = FncPATH_Full(.XmlCSV_READ_PATHLast, True)
                    .XmlCSV_WRITE_PATH = FncPATH_Full(.XmlCSV_WRITE_PATH, True)
                    .XmlCSV_WRITE_PATHLast = FncPATH_Full(.XmlCSV_WRITE_PATHLast, True)
                    .XmlEXCEL_PATH = FncPATH_Full(.XmlEXCEL_PATH, True)
                    .XmlPDF_PATH = FncPATH_Full(.XmlPDF_PATH, True)
                    .XmlLOG_PATH = FncPATH_Full(.XmlLOG_PATH, True)

                    gintSYS_TYPE = .XmlSYS_TYPE
                    ' The system folder is resolved but not created, and Xml初期設定.XmlSYSTEM_DIR
                    ' keeps the value as read.
                    mstrSYSTEM_DIR = FncPATH_Full(.XmlSYSTEM_DIR, False)
                End With

                Return True
            Catch ex As Exception
                ' Logging still works when the profile failed, since subLOG_Write falls back to
                ' the LOG folder under mstrPATH.
                psbログ出力ERR(mstrPGMID, FncINI_File(), ex)
                Return False
            End Try
        End Function

        '**********************************************************
        '*　処理概要： Xml初期設定をプロファイルへ書き戻す(担当者・担当Level・CSV 書出し先など)
        '*　　　　　　 アプリフォルダーの中のフォルダーは相対で書く
        '**********************************************************
        Public Sub psb共通終了()
            ' Working on a copy keeps Xml初期設定 holding absolute paths for any code that runs after
            ' this.
            Dim udtIni As 初期設定 = Xml初期設定.FncCopy()
            Dim xsnNone As New XmlSerializerNamespaces

            ' Mapping the empty prefix to no namespace stops the serializer writing xmlns:xsi and
            ' xmlns:xsd on the root element.
            xsnNone.Add("", "")
            With udtIni
                ' Folders inside the application folder are written back as relative paths, so the
                ' profile still resolves if the whole folder moves. XmlSYSTEM_DIR is written back
                ' unchanged.
                .XmlCSV_READ_PATH = FncPATH_Rel(.XmlCSV_READ_PATH)
                .XmlCSV_READ_PATHLast = FncPATH_Rel(.XmlCSV_READ_PATHLast)
                .XmlCSV_WRITE_PATH = FncPATH_Rel(.XmlCSV_WRITE_PATH)
                .XmlCSV_WRITE_PATHLast = FncPATH_Rel(.XmlCSV_WRITE_PATHLast)
                .XmlEXCEL_PATH = FncPATH_Rel(.XmlEXCEL_PATH)
                .XmlPDF_PATH = FncPATH_Rel(.XmlPDF_PATH)
                .XmlLOG_PATH = FncPATH_Rel(.XmlLOG_PATH)
            End With

            Try
                ' False overwrites the file, and UTF8Encoding(False) writes no byte order mark.
                Using stwIni As New StreamWriter(FncINI_File(), False, New UTF8Encoding(False))
                    mserializer.Serialize(stwIni, udtIni, xsnNone)
                End Using
            Catch ex As Exception
                psbログ出力ERR(mstrPGMID, FncINI_File(), ex)
            End Try
        End Sub
#End Region

#Region " DB "
        '**********************************************************
        '*　処理概要： プロファイルの Xmlオラクル で mcnnMate を開く
        '*　戻　り値： True:接続  False:接続できない
        '**********************************************************
        Public Function pfcDBOpen() As Boolean
            Try
                ' An open connection is reused as is, without re-reading the connection string.
                If mcnnMate.State = ConnectionState.Open Then Return True
                ' Needs pfc共通開始 to have run first. Before it, the string is Nothing, Open throws,
                ' and the result is False.
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                ' Only "DB OPEN" is logged, not the connection string.
                psbログ出力ERR(mstrPGMID, "DB OPEN", ex)
                Return False
            End Try
        End Function

        '**********************************************************
        '*　処理概要： DB の時計で mintSYSDATE(yyyyMMdd)・mintSYSDATE_Time(HHmmss) を設定
        '**********************************************************
        Public Sub pfcGetSysdate()
            ' The time comes from the database server, not from this PC's clock.
            Dim dtbRead As DataTable = pfcSQL_Read(mcnnMate, mstrPGMID,
                "SELECT TO_CHAR(CURRENT_TIMESTAMP,'YYYYMMDD') AS YMD, TO_CHAR(CURRENT_TIMESTAMP,'HH24MISS') AS HMS FROM DUAL")
            ' On failure, both values keep what they held before (0 at first).
            If dtbRead Is Nothing OrElse dtbRead.Rows.Count = 0 Then Exit Sub
            mintSYSDATE = CInt(dtbRead.Rows(0)("YMD"))
            ' CInt drops leading zeros, so a time before ten o'clock has fewer than six digits;
            ' format it with "000000" to get HHmmss back.
            mintSYSDATE_Time = CInt(dtbRead.Rows(0)("HMS"))
        End Sub

        '**********************************************************
        '*　処理概要： 読込み SQL を :名前 の変数 prmOra(Nothing は渡さない)で実行し、結果を新しい表へ
        '*　　　　　　 列名は大文字。エラーは strPGM の名でログへ出し、内容を mstrSQL_ERR に残す
        '*　戻　り値： 結果の表(0 件は行無し) / Nothing エラー
        '**********************************************************
        Public Function pfcSQL_Read(ByVal cnnOra As OracleConnection, ByVal strPGM As String, ByVal strSQL As String,
                                    ByVal ParamArray prmOra() As OracleParameter) As DataTable
            ' A fresh table is made per call, so earlier results held by callers are never
            ' changed.
            Dim dtbRead As New DataTable

            mstrSQL_ERR = ""
            Try
                ' Disposing the command and reader leaves the connection open for the caller.
                Using cmdOra As New OracleCommand(strSQL, cnnOra)
                    ' Nothing entries are skipped, so callers may pass optional parameters as
                    ' Nothing. With no arguments, the array is simply empty.
                    For Each prmW As OracleParameter In prmOra
                        If prmW IsNot Nothing Then cmdOra.Parameters.Add(prmW)
                    Next
                    Using drdOra As OracleDataReader = cmdOra.ExecuteReader()
                        dtbRead.Load(drdOra)
                    End Using
                End Using
                Return dtbRead
            Catch ex As Exception
                mstrSQL_ERR = ex.Message
                psbログ出力ERR(strPGM, strSQL, ex)
                ' Nothing, as opposed to an empty table, tells callers that the SQL failed rather
                ' than found no rows.
                Return Nothing
            End Try
        End Function

        '**********************************************************
        '*　処理概要： マスター strTable の会社 intKaisya のコードと名称を dtbOut(CD, NM 列は呼出し側)へ
        '*　　　　　　 前の行は消す。名称の NULL は ""
        '*　戻　り値： True 正常 / False エラー
        '**********************************************************
        Public Function pfcCD_NM_Get(ByVal cnnOra As OracleConnection, ByVal strPGM As String, ByVal strTable As String,
                                     ByVal intKaisya As Integer, ByVal dtbOut As DataTable) As Boolean
            ' Cleared first, so dtbOut is empty even when the read fails.
            dtbOut.Clear()
            Dim dtbRead As DataTable = pfcSQL_Read(cnnOra, strPGM,
                "SELECT CD, NM FROM " & strTable & " WHERE KAISYA = :KAISYA ORDER BY CD", New OracleParameter("KAISYA", intKaisya))
            If dtbRead Is Nothing Then Return False

            For Each drwRead As DataRow In dtbRead.Rows
                ' Rows.Add fills columns by position, so dtbOut's first column must be CD and its
                ' second NM. A NULL name becomes "" through DBNull.ToString.
                dtbOut.Rows.Add(drwRead("CD"), drwRead("NM").ToString())
            Next
            Return True
        End Function
#End Region

#Region " ログ "
        '**********************************************************
        '*　処理概要： LOG フォルダーの H8110MT_yyyyMMdd.log へ 1 行追加 (XmlLOG が 0 の時は書かない)
        '**********************************************************
        Public Sub psbログ出力(ByVal strMsg As String)
            ' Only the exact string "0" turns logging off; Nothing, before the profile is loaded,
            ' still logs.
            If Xml初期設定.XmlLOG = "0" Then Exit Sub
            subLOG_Write(strMsg)
        End Sub

        '**********************************************************
        '*　処理概要： 失敗した SQL をログへ (XmlLOG に関係なく書く)
        '**********************************************************
        Public Sub psbログ出力ERR(ByVal strPGM As String, ByVal strSQL As String, ByVal ex As Exception)
            ' Writes one line per failure in the form "program,ERR,message,SQL". Line breaks in
            ' the SQL become spaces so an entry never spans lines, and a Nothing exception leaves
            ' out the message part.
            subLOG_Write(strPGM & ",ERR," & If(ex Is Nothing, "", ex.Message & ",") &
                         If(strSQL, "").Replace(vbCr, " ").Replace(vbLf, " "))
        End Sub

        Private Sub subLOG_Write(ByVal strMsg As String)
            Try
                Dim strDir As String = Xml初期設定.XmlLOG_PATH
                ' An empty path, such as when the profile could not be read, falls back to the LOG
                ' folder under mstrPATH, which is created if missing.
                If String.IsNullOrEmpty(strDir) Then strDir = FncPATH_Full("LOG", True)
                ' Uses one file per day, named by the local clock; AppendAllText creates the file
                ' when missing and writes it in Shift_JIS.
                File.AppendAllText(Path.Combine(strDir, mstrPGMID & "_" & Format(Now, "yyyyMMdd") & ".log"),
                                   Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & strMsg & vbCrLf, Shift_JIS)
            Catch
                ' ログが書けなくても処理は続ける
            End Try
        End Sub
#End Region

#Region " パス "
        Private Function FncINI_File() As String
            ' With mstrPATH empty or Nothing, the path is relative and resolves against the
            ' process's current directory.
            Return Path.Combine(If(mstrPATH, ""), "INI", mstrPGMID & ".xml")
        End Function

        ' 相対ならアプリフォルダーからのフルパス(空はアプリフォルダー)。blnCreate で無いフォルダーを作る
        Private Function FncPATH_Full(ByVal strPath As String, ByVal blnCreate As Boolean) As String
            strPath = If(strPath, "").Trim()
            ' On systems whose separator is "/", backslashes from a Windows-style profile are
            ' converted.
            If Path.DirectorySeparatorChar = "/"c Then strPath = strPath.Replace("\"c, "/"c)
            ' GetFullPath also resolves "." and ".." parts; an empty value becomes the application
            ' folder itself.
            If Not Path.IsPathRooted(strPath) Then strPath = Path.GetFullPath(Path.Combine(If(mstrPATH, ""), strPath))
            ' A trailing separator is removed except on a root, so the same folder always compares
            ' equal in FncPATH_Rel.
            If strPath <> Path.GetPathRoot(strPath) Then strPath = strPath.TrimEnd(Path.DirectorySeparatorChar)
            ' CreateDirectory does nothing when the folder exists and creates any missing parents.
            If blnCreate Then Directory.CreateDirectory(strPath)
            Return strPath
        End Function

        ' アプリフォルダーの中なら相対に戻す
        Private Function FncPATH_Rel(ByVal strPath As String) As String
            ' The base folder is normalized the same way as the stored paths, so the comparisons
            ' below match.
            Dim strBase As String = FncPATH_Full("", False)
            ' The application folder itself is stored as "", which FncPATH_Full turns back into
            ' that folder.
            If String.IsNullOrEmpty(strPath) OrElse strPath = strBase Then Return ""
            ' Requiring a separator right after the base keeps a sibling such as "XY" from
            ' counting as inside base "X". The comparison ignores case, so base\CSV\OUT becomes
            ' "CSV\OUT".
            If strPath.StartsWith(strBase & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
                Return strPath.Substring(strBase.Length + 1)
            End If
            ' Folders outside the application folder stay absolute.
            Return strPath
        End Function
#End Region

    End Class

End Namespace
