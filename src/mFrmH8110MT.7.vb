Option Explicit On

Imports GrapeCity.Win.MultiRow


Partial Public Class mFrmH8110MT
    Inherits System.Windows.Forms.Form

    Public Structure XmlData
        Public Xml名称 As String
        Public Xml店舗 As String
        Public XmlTENPO As String
        Public XmlKUBN As String
        Public XmlYYYYMM As String
    End Structure



    Public Structure 項目
        Dim mstrName As String
        Dim mintLevel As Integer
        Dim mintTag As Integer
        Dim mintLine As Integer

        Dim mintPos1 As Integer
        Dim mintPos2 As Integer
        Dim mintPos3 As Integer
        Dim mintPos4 As Integer
        Dim mintIndex As Integer

        Dim mintTabStop As Integer
        Dim mintHome As Integer
        Dim mstrNewSet As String
        Dim mstrMemo1 As String
        Dim mstrMemo2 As String

    End Structure

    Private Structure stockData

        Dim mlngCD As Long
        Dim mdecURIAGE As Decimal
        Dim mdecSIIRE As Decimal
        Dim mdecARARI As Decimal
        Dim mdecZAIKO As Decimal
        Dim mdecARITU As Decimal

    End Structure


    ''' <summary>
    ''' For each grid department, checks each monthly figure against its daily total. A total of
    ''' zero means no daily breakdown exists yet, so the monthly figure is put on a single day
    ''' instead. Returns False and stops at the first mismatch. Rows already filled for earlier
    ''' departments or columns stay filled.
    ''' </summary>
    Private Function Fnc実行チェック() As Boolean
        Fnc実行チェック = True

        Dim intLoopId As Integer

        Dim lngCD As Long
        Dim strNM As String
        Dim strMSG As String

        Dim c売上 As Decimal
        Dim c仕入 As Decimal
        Dim c粗利 As Decimal
        Dim c売変 As Decimal

        Dim c日計売上 As Decimal
        Dim c日計仕入 As Decimal
        Dim c日計粗利 As Decimal
        Dim c日計売変 As Decimal

        Dim c在庫 As Decimal

        Dim c日計在庫 As Decimal

        Dim keys As Object()
        ' Two elements, (CD, DATE), in the order that gdtbYosan's primary key must have for
        ' Rows.Find.
        ReDim keys(1)

        Dim foundRows As DataRow
        For intLoopId = 0 To gintYosan_Co - 1

            lngCD = MrsYosan(intLoopId, "CD").Value
            strNM = MrsYosan(intLoopId, "NM").Value
            strMSG = "コード : " & Format$(lngCD, "0") & "　名称 : " & strNM & vbCrLf & vbCrLf

            ' CInt rounds to a whole number and throws OverflowException above the Int32 range.
            c売上 = CInt(MrsYosan(intLoopId, "URIAGE").Value)
            c仕入 = CInt(MrsYosan(intLoopId, "SIIRE").Value)
            c粗利 = CInt(MrsYosan(intLoopId, "ARARI").Value)
            c在庫 = CInt(MrsYosan(intLoopId, "ZAIKO").Value)
            c売変 = CInt(MrsYosan(intLoopId, "BAIHEN").Value)

            ' sub日別集計 adds onto these ByRef values, so they must start at zero for each
            ' department.
            c日計売上 = 0
            c日計仕入 = 0
            c日計粗利 = 0
            c日計在庫 = 0
            c日計売変 = 0

            sub日別集計(lngCD, c日計売上, c日計仕入, c日計粗利, c日計在庫, c日計売変)

            If c日計売上 = 0 Then
                keys(0) = lngCD
                ' Sales, purchases, gross profit and markdown go on the first day (gintDate_F).
                ' Stock goes on the last day (gintDate_T).
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("URIAGE") = c売上
                End If
            Else
                If c売上 <> c日計売上 Then
                    MsgBox(strMSG & "売上の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            If c日計仕入 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("SIIRE") = c仕入
                End If
            Else
                If c仕入 <> c日計仕入 Then
                    MsgBox(strMSG & "仕入の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            If c日計粗利 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("ARARI") = c粗利
                End If
            Else
                If c粗利 <> c日計粗利 Then
                    MsgBox(strMSG & "粗利の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            If c日計在庫 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_T
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("ZAIKO") = c在庫
                End If
            Else
                ' c日計在庫 is not a sum. It is the last positive daily stock found by sub日別集計.
                If c在庫 <> c日計在庫 Then
                    MsgBox(strMSG & "在庫の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If

            If c日計売変 = 0 Then
                keys(0) = lngCD
                keys(1) = gintDate_F
                foundRows = gdtbYosan.Rows.Find(keys)
                If foundRows Is Nothing = False Then
                    foundRows("BAIHEN") = c売変
                End If
            Else
                If c売変 <> c日計売変 Then
                    MsgBox(strMSG & "売変の月と日別合計が違います。")
                    Fnc実行チェック = False
                    Exit For
                End If
            End If


        Next


    End Function

    ''' <summary>
    ''' Totals the daily rows of one department into the ByRef arguments, adding to whatever they
    ''' already hold. Rows with DATE 99999999 are not daily rows and are skipped.
    ''' </summary>
    Private Sub sub日別集計(ByVal lngCD As Long, ByRef decUriage As Decimal, ByRef decSiire As Decimal, ByRef decArari As Decimal, ByRef decZaiko As Decimal, ByRef decBAIHEN As Decimal)

        Dim I As Integer
        Dim drwLoop As DataRow

        For I = 0 To gdtbYosan.Rows.Count - 1


            drwLoop = gdtbYosan.Rows(I)

            If CLng(drwLoop.Item("CD")) = lngCD Then
                If CInt(drwLoop.Item("DATE")) <> 99999999 Then
                    decUriage = decUriage + CType(drwLoop.Item("URIAGE"), Decimal)
                    decSiire = decSiire + CType(drwLoop.Item("SIIRE"), Decimal)
                    decArari = decArari + CType(drwLoop.Item("ARARI"), Decimal)

                    ' Stock is a level, not a flow. A later row with positive stock replaces the
                    ' value, and zero or negative stock is ignored. Example: daily stock 500, 0,
                    ' 420 gives 420.
                    If CType(drwLoop.Item("ZAIKO"), Decimal) > 0 Then
                        decZaiko = CType(drwLoop.Item("ZAIKO"), Decimal)
                    End If

                    decBAIHEN = decBAIHEN + CType(drwLoop.Item("BAIHEN"), Decimal)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Zeroes all five figures in every row, including DATE 99999999 rows. FLAG is left unchanged,
    ''' so the write step then updates flagged rows to zero and inserts nothing for unflagged rows.
    ''' </summary>
    Private Sub subgdtbYosan_Del_Set()
        Dim I As Integer
        Dim drwLoop As DataRow

        For I = 0 To gdtbYosan.Rows.Count - 1

            drwLoop = gdtbYosan.Rows(I)


            drwLoop.Item("URIAGE") = 0
            drwLoop.Item("SIIRE") = 0
            drwLoop.Item("ZAIKO") = 0
            drwLoop.Item("ARARI") = 0
            drwLoop.Item("BAIHEN") = 0

        Next

    End Sub

    ''' <summary>
    ''' Writes every daily row in one transaction. Rows with FLAG False are inserted and rows with
    ''' FLAG True are updated. The commit happens only when every write succeeded.
    ''' </summary>
    Private Function Fnc予算実行_main() As Boolean

        Dim I As Integer
        Fnc予算実行_main = True


        Dim lngCD As Long
        Dim intYMD As Integer

        Dim decURIAGE As Decimal
        Dim decSIIRE As Decimal
        Dim decARARI As Decimal
        Dim decZAIKO As Decimal
        Dim decBAIHEN As Decimal
        Dim drwLoop As DataRow
        Dim blnFLAG As Boolean


        With gobjYOSAN

            .mintKAISYA = gintIni会社
            .mintTENPO = gintTENPO
            .mintKUBN = gintKUBN
            .mintTNMTNO = gintIni端末
            .mstrPGMID = gstrPGMID

            .mtrnOracle = gobjCommDB.mcnnMate.BeginTransaction

            For I = 0 To gdtbYosan.Rows.Count - 1

                drwLoop = gdtbYosan.Rows(I)

                If CInt(drwLoop.Item("DATE")) <> 99999999 Then
                    lngCD = CLng(drwLoop.Item("CD"))
                    intYMD = CInt(drwLoop.Item("DATE"))

                    decURIAGE = CType(drwLoop.Item("URIAGE"), Decimal)
                    decSIIRE = CType(drwLoop.Item("SIIRE"), Decimal)
                    decARARI = CType(drwLoop.Item("ARARI"), Decimal)

                    decZAIKO = CType(drwLoop.Item("ZAIKO"), Decimal)
                    decBAIHEN = CType(drwLoop.Item("BAIHEN"), Decimal)

                    blnFLAG = drwLoop.Item("FLAG")

                    If blnFLAG = False Then

                        ' Unflagged rows with all figures zero are not inserted. Flagged rows are
                        ' always updated, even when all figures are zero.
                        If decURIAGE = 0 And decSIIRE = 0 And decARARI = 0 And decZAIKO = 0 And decBAIHEN = 0 Then
                            ''以前なし
                        Else
                            .sub_Clear_All()
                            .mlngCD = lngCD
                            .mudtYOSAN(0).mintYMD = intYMD
                            .mudtYOSAN(0).mdecURIAGE = decURIAGE
                            .mudtYOSAN(0).mdecSIIRE = decSIIRE
                            .mudtYOSAN(0).mdecARARI = decARARI
                            .mudtYOSAN(0).mdecZAIKO = decZAIKO
                            ' The markdown figure is carried in mdecURIAGE1.
                            .mudtYOSAN(0).mdecURIAGE1 = decBAIHEN

                            ' Gross profit rate in percent, capped at 999. Example: 300 / 1000 *
                            ' 100 = 30. It is set only when both sales and gross profit are
                            ' positive, so a zero sales figure never reaches the division.
                            If decURIAGE > 0 And decARARI > 0 Then
                                .mudtYOSAN(0).mdecARITU = decARARI / decURIAGE * 100
                                If .mudtYOSAN(0).mdecARITU > 999 Then .mudtYOSAN(0).mdecARITU = 999
                            End If

                            If .FncSQL_write_Exec_No(.FncYOSAN_Insert_SQL()) Then
                            Else
                                Fnc予算実行_main = False
                                Exit For
                            End If
                        End If
                    Else

                        .sub_Clear_All()
                        .mlngCD = lngCD
                        .mudtYOSAN(0).mintYMD = intYMD
                        .mudtYOSAN(0).mdecURIAGE = decURIAGE
                        .mudtYOSAN(0).mdecSIIRE = decSIIRE
                        .mudtYOSAN(0).mdecARARI = decARARI
                        .mudtYOSAN(0).mdecZAIKO = decZAIKO
                        .mudtYOSAN(0).mdecURIAGE1 = decBAIHEN

                        If decURIAGE > 0 And decARARI > 0 Then
                            .mudtYOSAN(0).mdecARITU = decARARI / decURIAGE * 100
                            If .mudtYOSAN(0).mdecARITU > 999 Then .mudtYOSAN(0).mdecARITU = 999
                        End If


                        If .FncSQL_write_Exec_No(.FncYosan_UpDate_SQL_SN()) Then
                        Else
                            Fnc予算実行_main = False
                            Exit For
                        End If

                    End If

                End If

            Next

            ' After an Exit For on a failed write, the transaction is not committed.
            If Fnc予算実行_main = True Then
                .mtrnOracle.Commit()
            End If

        End With

    End Function

End Class
