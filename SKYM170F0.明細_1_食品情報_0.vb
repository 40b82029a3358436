' Builds the detail grid and running totals for one page of a report, then hands them to
' Sub_INSERT_帳票データ_1 and moves the page counter on. Sub_Set_明細_1 walks the group heads (dishes and
' standalone foods) and, for each food, calls per-food writers with the SIMTAIKB values chosen by
' 学校区分 and intVersion. Sub_Set_食品情報_0 finds the detail row for one food and SIMTAIKB, computes
' quantities from the head counts, writes them into a column block chosen by SIMTAIKB and school
' class, and adds to the totals. The fields PblnKYOKYU, PintKYOKYU_STT and PintKYOKYU_END carry a
' grade-wise supply block between these calls, so callers reset them before each food. Option
' Compare Text makes the = and <> string tests below, such as the "0000000" and FODKEY prefix
' checks, case-insensitive.
Option Compare Text

Imports ItsAppBase

Partial Public Class SKYM170F0
    Inherits Form

    '2020/01/07 都固定献立時用学年別 START
    '2020/06/04 児童用-中学生用追加 START
    '2020/07/06 制製書編集 START
    '2020/07/06 制製書編集 END
    '2020/06/04 児童用-中学生用追加 END
    '2020/01/07 都固定献立時用学年別 END

    Private Sub Sub_Set_明細_1(ByVal dttData As DataTable, ByVal intVersion As Integer, ByRef intPage As Integer, ByRef dttPrint As DataTable, ByVal drRow As DataRow)

        ' The first dimension is fixed at columns 0 to 16 and the second holds rows, because ReDim
        ' Preserve can only grow the last dimension; each new row is added by raising that bound.
        Dim obj明細(,) As Object
        ReDim obj明細(16, 0)
        ' In Sub_Set_食品情報_0, slots 0 to 2 and 3 to 5 hold usage, planned quantity and rounded
        ' total for the two column blocks, and slot 6 holds the grand total of both.
        Dim obj明細計(6) As Object

        '２０１９年度対応　総数用追加↓ 
        Dim dvw範囲フィルタ As DataView = New DataView(dttData)
        Dim dtb範囲フィルタ As DataTable = Nothing
        ' Keeps only group heads, which are dish rows (SIMSCODE all zeros) and standalone foods
        ' (SIMRCODE 0), at SIMTAIKB 1 only, so each group is visited once even though the data
        ' holds one row per SIMTAIKB.
        dvw範囲フィルタ.RowFilter = "(SIMSCODE = '0000000' OR SIMRCODE = 0) AND SIMTAIKB = 1"
        dtb範囲フィルタ = dvw範囲フィルタ.ToTable
        ' intCO is the grid row being written; intPO counts finished groups so the last group can
        ' be told apart.
        Dim intCO As Integer = 0
        Dim intPO As Integer = 0
        '２０１９年度対応　総数用追加↑ 

        For Each dtr As DataRow In dtb範囲フィルタ.Rows
            Dim intRCODE As Integer = 0
            Dim strSCODE As String = String.Empty
            '検索キー項目取得
            intRCODE = SysValope.ObjToInt(dtr("SIMRCODE"))
            strSCODE = SysValope.ObjToStr(dtr("SIMSCODE"))

            ' Under the filter above, a non-zero SIMRCODE marks a dish head; standalone foods
            ' arrive with SIMRCODE 0 and take the Else branch.
            If intRCODE <> 0 Then        'コードが０でない場合
                '料理名出力
                obj明細(0, intCO) = dtr("SIMRYORIMEI")
                ' The dish name takes a row of its own, so its ingredients begin on the next row.
                intCO += 1
                ReDim Preserve obj明細(16, intCO)

                Dim dvw料理判定 As DataView = New DataView(dttData)
                Dim dtb料理判定 As DataTable = Nothing

                ' Ingredients of a dish share its SIMRCODE but carry a real SIMSCODE; SIMTAIKB 1
                ' is again fixed so each ingredient is met once, and the SIMTAIKB values passed
                ' below select the rows to print.
                If strSCODE = "0000000" Then
                    '２０１９年度対応　総数用追加↓ 
                    dvw料理判定.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE <> '0000000'  AND SIMTAIKB = 1"
                    '２０１９年度対応　総数用追加↑ 
                Else
                    '２０１９年度対応　総数用追加↓ 
                    dvw料理判定.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE <> 0 AND SIMTAIKB = 1"
                    '２０１９年度対応　総数用追加↑ 
                End If
                dtb料理判定 = dvw料理判定.ToTable

                '料理から細分類を取る
                For Each dtr料理 As DataRow In dtb料理判定.Rows

                    '2020/06/04 児童用-中学生用追加 START
                    If SysValope.ObjToStr(dtr料理("FODKEY")).Trim.Substring(0, 2) <> PstrShok90 Then

                        ' Cleared before each ingredient so a grade-wise block begun for the
                        ' previous ingredient is not carried into this one.
                        PblnKYOKYU = False
                        PintKYOKYU_STT = 0
                        PintKYOKYU_END = 0
                        '2020/06/04 児童用-中学生用追加 END

                        '２０１９年度対応　食品区分関連修正及び総数用追加↓ 
                        Select Case 学校区分

                            ' For example, 学校区分 0 with intVersion 0 writes SIMTAIKB 1 and 2, and
                            ' with intVersion 1 writes 3 and 4; 学校区分 1 with intVersion 1 writes
                            ' only 3; 学校区分 2 writes only 4 whatever the version. Any other 学校区分
                            ' writes nothing.
                            Case 0  		'学校種夜間中は従来通り(明細がなくても出力)
                                Select Case intVersion
                                    Case 0
                                        Sub_Set_食品情報_1(dttData, dtr料理, 1, obj明細, intCO, obj明細計)
                                        Sub_Set_食品情報_1(dttData, dtr料理, 2, obj明細, intCO, obj明細計)
                                    Case 1
                                        Sub_Set_食品情報_1(dttData, dtr料理, 3, obj明細, intCO, obj明細計)
                                        Sub_Set_食品情報_1(dttData, dtr料理, 4, obj明細, intCO, obj明細計)
                                End Select
                            Case 1	        '学校種が中学校
                                Select Case intVersion
                                    Case 0
                                        Sub_Set_食品情報_1(dttData, dtr料理, 1, obj明細, intCO, obj明細計)
                                        Sub_Set_食品情報_1(dttData, dtr料理, 2, obj明細, intCO, obj明細計)
                                    Case 1
                                        Sub_Set_食品情報_1(dttData, dtr料理, 3, obj明細, intCO, obj明細計)
                                End Select
                            Case 2
                                Sub_Set_食品情報_1(dttData, dtr料理, 4, obj明細, intCO, obj明細計)
                        End Select
                        '２０１９年度対応　食品区分関連修正及び総数用追加↑ 
                    End If

                    ' Each ingredient ends on its own row, so the next one starts below it.
                    intCO = intCO + 1
                    ReDim Preserve obj明細(16, intCO)
                Next
            Else
                Dim dvw食品 As DataView = New DataView(dttData)
                Dim dtb食品 As DataTable = Nothing
                '２０１９年度対応　食品区分関連修正及び総数用追加↓ 
                Select Case 学校区分
                    Case 0
                        ' The same SIMTAIKB choice as for dishes, made here in the filter, so the
                        ' loop below meets one row per selected SIMTAIKB of this standalone food.
                        Select Case intVersion
                            Case 0
                                dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 AND (SIMTAIKB = 1 OR SIMTAIKB = 2)"
                            Case 1
                                dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 AND (SIMTAIKB = 3 OR SIMTAIKB = 4)"
                        End Select

                    Case 1
                        Select Case intVersion
                            Case 0
                                dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 AND (SIMTAIKB = 1 OR SIMTAIKB = 2)"
                            Case 1
                                dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 AND SIMTAIKB = 3"
                        End Select
                    Case 2
                        dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 AND SIMTAIKB = 4"
                End Select
                '２０１９年度対応　食品区分関連修正及び総数用追加↑ 
                dtb食品 = dvw食品.ToTable

                '料理以外の食品に
                '2020/06/04 児童用-中学生用追加 START
                ' Cleared for every food, so a food left off the list moves on from its own row.
                PblnKYOKYU = False
                PintKYOKYU_STT = 0
                PintKYOKYU_END = 0
                ' As for dish ingredients, a food with the PstrShok90 prefix writes nothing but
                ' still gets a row from the step below.
                If SysValope.ObjToStr(dtr("FODKEY")).Trim.Substring(0, 2) <> PstrShok90 Then
                    '2020/06/04 児童用-中学生用追加 END

                    For Each dtr食品 As DataRow In dtb食品.Rows
                        ' Each matched row passes its own SIMTAIKB, so a food shown for two
                        ' SIMTAIKB values gets two calls at the same intCO.
                        Sub_Set_食品情報_料理_1(dttData, dtr食品, SysValope.ObjToInt(dtr食品("SIMTAIKB")), obj明細, intCO, obj明細計)
                    Next
                End If

                '２０１９年度対応　総数用追加↓ 
                If PblnKYOKYU Then
                    ' A grade-wise block can span several rows, so the next food starts after the
                    ' block's last row; for example, a block ending at row 15 moves intCO to 16
                    ' whatever intCO held.
                    intCO = PintKYOKYU_END + 1
                Else
                    intCO = intCO + 1
                End If
                '２０１９年度対応　総数用追加↑ 
                ReDim Preserve obj明細(16, intCO)
            End If

            'インナーループでデータを行に追加していない場合
            '行番号をさげる
            If intPO <> dtb範囲フィルタ.Rows.Count - 1 Then
                ' Adds a blank separator after every group but the last: with three groups, intPO
                ' goes 0 to 1 and 1 to 2 after the first two, and the third finds intPO equal to 2
                ' and adds none.
                intCO = intCO + 1
                ReDim Preserve obj明細(16, intCO)
                intPO = intPO + 1
            End If
        Next

        ' intPage is ByRef, so the caller sees the page number moved on after this page's rows are
        ' stored.
        Sub_INSERT_帳票データ_1(intVersion, dttPrint, drRow, obj明細, intPage, obj明細計)

        intPage = intPage + 1

    End Sub


    ''' <summary>
    ''' Writes one food's quantities into row int明細位置 of the grid; int明細位置 is ByRef because extra
    ''' rows can be added here, and the caller continues from the moved position.
    ''' </summary>
    Private Sub Sub_Set_食品情報_0(ByVal dttData As DataTable, ByVal drFOD As DataRow, ByVal intTAIKB As Integer, ByRef obj明細(,) As Object, ByRef int明細位置 As Integer, ByRef obj明細計() As Object)
        Dim intRCODE As Integer = 0
        Dim strSCODE As String = String.Empty

        '検索キー項目取得
        intRCODE = SysValope.ObjToInt(drFOD("SIMRCODE"))
        strSCODE = SysValope.ObjToStr(drFOD("SIMSCODE"))

        'データビューインスタンス生成
        Dim dvw食品 As DataView = New DataView(dttData)
        Dim dtb食品 As DataTable = Nothing
        Dim dtr食品 As DataRow = Nothing

        ' 食品順 tells apart several rows of the same food under one code, and is used below to pick
        ' the right one.
        Dim int食品順 As Integer = SysValope.ObjToInt(drFOD("食品順"))

        'DataTableから該当行を抜く
        If strSCODE = "0000000" Then
            ' For a dish head (SIMSCODE all zeros) the rows are its ingredients under the same
            ' SIMRCODE; otherwise they are rows with the same SIMSCODE that belong to some dish.
            dvw食品.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE <> '0000000' " & " AND SIMTAIKB = " & intTAIKB
        Else
            dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE <> 0 AND SIMTAIKB = " & intTAIKB
        End If
        dtb食品 = dvw食品.ToTable

        If strSCODE = "0000000" Then
            ' For the dish case the first matching row is used.
            dtr食品 = dtb食品.Rows(0)
        Else
            ' Narrows further to this SIMRCODE, then takes the first row whose 食品順 equals the one
            ' on drFOD.
            dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE <> 0 AND SIMTAIKB = " & intTAIKB & " And SIMRCODE = " & intRCODE
            Dim dtb仮食品 As DataTable = dvw食品.ToTable

            '食品順でdtb仮食品から対象を絞り込む
            For Each dtr As DataRow In dtb仮食品.Rows

                If SysValope.ObjToInt(dtr("食品順")) = int食品順 Then

                    dtr食品 = dtr

                    Exit For
                End If
            Next
        End If

        Dim strFODNAME As String = SysValope.ObjToStr(dtr食品("FODNAME"))
        Dim strSIRRYAKUNM As String = SysValope.ObjToStr(dtr食品("SIRRYAKUNM"))
        Dim decSIMGSUU As Decimal = SysValope.ObjToDec(dtr食品("SIMGSUU"))
        Dim decSIMKOSU As Decimal = SysValope.ObjToDec(dtr食品("SIMKOSU"))
        Dim decSIMYOTEI As Decimal = SysValope.ObjToDec(dtr食品("SIMYOTEI"))
        Dim intSIMKIKAK = SysValope.ObjToInt(dtr食品("SIMKIKAK"))
        Dim intKYOKEITAI = SysValope.ObjToInt(dtr食品("KYOKEITAI"))
        Dim intSIMGNBKB = SysValope.ObjToInt(dtr食品("SIMGNBKB"))
        Dim strSIMCYORI = SysValope.ObjToStr(dtr食品("SIMCYORI"))

        '2020/01/07 都固定献立時用学年別 START
        Dim strTANI As String = String.Empty
        '2020/01/07 都固定献立時用学年別 END
        '2020/06/04 児童用-中学生用追加 START
        Dim decSIMSIYORYO1 As Decimal = 0   '使用量
        Dim decSKIHON1 As Decimal = 0       '基本数量
        Dim decSUUGEN As Decimal = 0        '数限計算計
        Dim decSUUGEN_GOKEI As Decimal = 0  '数限総量
        Dim decYOTGEN As Decimal = 0        '予定数限合計
        Dim decSAISEIGEN As Decimal = 0     '再生用
        Dim int供給行数 As Integer = 0
        ' Number of grid rows a grade-wise block may occupy: 6 for KYOKEITAI 1, 3 for KYOKEITAI 2,
        ' and 0 otherwise, in which case the block search below runs no times.
        Select Case intKYOKEITAI
            Case 1
                int供給行数 = 6
            Case 2
                int供給行数 = 3
            Case 3
            Case Else
        End Select
        '2020/06/04 児童用-中学生用追加 END

        Dim intTAISYO As Integer = 0

        ' Dishes whose code starts with "210", or whose SIMCYORI is "210", use the 牛乳除去 head
        ' counts; any SIMTAIKB other than 1 to 4 leaves the count at 0, which zeroes every derived
        ' quantity.
        If intRCODE.ToString.StartsWith("210") Or strSIMCYORI = "210" Then
            Select Case intTAIKB
                Case 1
                    intTAISYO = 対象人数1_牛乳除去
                Case 2
                    intTAISYO = 対象人数2_牛乳除去
                Case 3
                    intTAISYO = 対象人数3_牛乳除去
                Case 4
                    intTAISYO = 対象人数4_牛乳除去
            End Select
        Else
            Select Case intTAIKB
                Case 1
                    intTAISYO = 対象人数1
                Case 2
                    intTAISYO = 対象人数2
                Case 3
                    intTAISYO = 対象人数3
                Case 4
                    intTAISYO = 対象人数4
            End Select
        End If

        ' Two full-width spaces indent a food that belongs to a dish, setting it under the dish
        ' name.
        If intRCODE <> 0 Then
            obj明細(0, int明細位置) = "　　" & strFODNAME
        Else
            obj明細(0, int明細位置) = strFODNAME
        End If

        '２０１９年度対応　総数用追加↓ 
        obj明細(1, int明細位置) = strSIRRYAKUNM
        '２０１９年度対応　総数用追加↑ 

        '２０１９年度対応　総数用追加↓ 
        Dim intSTA As Integer = 0
        Dim intINSTA As Integer = 0
        ' Picks the column block and totals slot: 学校区分 0 puts SIMTAIKB 1, 2 and 4 in columns 2 to
        ' 7 with totals from slot 0, and SIMTAIKB 3 in columns 8 to 13 with totals from slot 3;
        ' 学校区分 2 always uses the second block, and other values the first.
        If 学校区分() = 0 Then
            Select Case intTAIKB
                Case 1, 2, 4
                    intSTA = 2
                    intINSTA = 0
                Case 3
                    intSTA = 8
                    intINSTA = 3
            End Select
        ElseIf 学校区分() = 2 Then
            intSTA = 8
            intINSTA = 3
        Else
            intSTA = 2
            intINSTA = 0
        End If
        '２０１９年度対応　総数用追加↑ 

        If intSIMKIKAK <> 0 Then
            '２０１９年度対応　食品区分関連及び総数用追加↓ 
            If intTAIKB = 2 Then
                If intRCODE <> 0 Then
                    obj明細(0, int明細位置) = "　　" & strFODNAME
                Else
                    obj明細(0, int明細位置) = strFODNAME
                End If

                '２０１９年度対応　総数用追加↓ 
                obj明細(1, int明細位置) = strSIRRYAKUNM
                '２０１９年度対応　総数用追加↑ 

                '2020/01/07 都固定献立時用学年別 START
                If intSIMGNBKB <> 0 And SysValope.ObjToInt(m_ptn_KBN) = 0 Then
                    ' A grade-wise block starts only when the count equals KYOKOSUU3 and the total
                    ' equals KYOKOSUU3 times KYOKIKSU3, e.g. 2 and 2 × 50 = 100; the row is
                    ' recorded as the block start. If the test fails nothing is written for this
                    ' food.
                    If decSIMKOSU = SysValope.ObjToDec(dtr食品("KYOKOSUU3")) And decSIMGSUU = SysValope.ObjToDec(dtr食品("KYOKOSUU3")) * SysValope.ObjToDec(dtr食品("KYOKIKSU3")) Then
                        PintKYOKYU_STT = int明細位置
                        PblnKYOKYU = True
                        '２０１９年度対応　添え物項目追加及び総数用追加↓ 
                        Sub_Set_食品詳細_学年別供給(intTAISYO, int明細位置, dtr食品, obj明細, intKYOKEITAI, obj明細計)
                        '２０１９年度対応　添え物項目追加及び総数用追加↑ 
                    End If
                    '2020/01/07 都固定献立時用学年別 END
                Else
                    '２０１９年度対応　総数用追加↓ 
                    strTANI = SysValope.ObjToStr(dtr食品("TANI1"))
                    decSKIHON1 = SysValope.ObjToDec(dtr食品("SIYORYO1"))
                    ' Rounds up any fraction of 0.01 or more: a count of 0.5 for 35 people gives
                    ' 17.5 + 0.99 = 18.49, truncated to 18, while 1 for 30 gives 30.99, truncated
                    ' to 30.
                    decSUUGEN = SysValope.ObjToDec(Math.Truncate(decSIMKOSU * intTAISYO + 0.99))
                    ' Midpoints round away from zero: 0.25 for 30 people gives 7.5, stored as 8.
                    decSUUGEN_GOKEI = Math.Round(decSIMYOTEI * intTAISYO, MidpointRounding.AwayFromZero)

                    If decSIMGSUU <> 0 Then
                        ' The zero section of the format is a space, so a zero prints as a blank
                        ' cell.
                        obj明細(intSTA, int明細位置) = decSIMKOSU.ToString("##0.00; ; ; ")         '個数
                        obj明細(intSTA + 1, int明細位置) = strTANI              '単位
                    End If
                    obj明細(intSTA + 2, int明細位置) = decSKIHON1.ToString("##0.00; ; ; ")         '使用量
                    obj明細(intSTA + 3, int明細位置) = decSIMYOTEI.ToString("#,0.00; ; ; ")    '予定数限
                    obj明細(intSTA + 4, int明細位置) = decSUUGEN.ToString("##0.00; ; ; ")      '計
                    obj明細(intSTA + 5, int明細位置) = decSUUGEN_GOKEI.ToString("#,##0; ; ; ") '合計

                    '中学生用の使用量が異なる場合は行を送る
                    dvw食品 = New DataView(dttData)
                    If strSCODE = "0000000" Then
                        dvw食品.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE <> '0000000' And 食品順 = " & int食品順 & " AND SIYORYO1 <> 0 AND SIMTAIKB = 3"
                    Else
                        dvw食品.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = " & intRCODE & " And 食品順 = " & int食品順 & " AND SIYORYO1 <> 0 AND SIMTAIKB = 3"
                    End If
                    Dim dtb中学食品 As DataTable = dvw食品.ToTable
                    ' Only the first matching SIMTAIKB 3 row is compared; when its usage equals
                    ' this one the position stays, so the next write for this food lands on the
                    ' same row.
                    If dtb中学食品.Rows.Count > 0 AndAlso SysValope.ObjToDec(dtb中学食品.Rows(0)("SIYORYO1")) <> decSKIHON1 Then
                        int明細位置 = int明細位置 + 1
                        ReDim Preserve obj明細(16, int明細位置)
                    End If
                    '２０１９年度対応　総数用追加↑ 
                End If
            Else
                Dim int明細位置2 As Integer = int明細位置

                ' A food with no count has its usage taken as 0, which then matches only block
                ' rows whose usage cell reads as 0.
                If decSIMKOSU <> 0 Then
                    decSKIHON1 = SysValope.ObjToDec(dtr食品("SIYORYO1"))
                Else
                    decSKIHON1 = 0
                End If

                Dim blnNEKYOK As Boolean = False

                '行無かったら作るように修正
                If PblnKYOKYU = True Then
                    ' Looks for a row of the grade-wise block whose column 4 already holds this
                    ' usage. There is no Exit For, so the last match wins. When int供給行数 is
                    ' 0 the loop runs no times, so a new row is always added.
                    For i As Integer = PintKYOKYU_STT To PintKYOKYU_STT + int供給行数 - 1
                        If SysValope.ObjToDec(obj明細(4, i)) = decSKIHON1 Then
                            int明細位置2 = i
                            blnNEKYOK = True
                        End If
                    Next
                    ' No block row has this usage, so a new row is appended and given the food
                    ' name and abbreviation before the quantities are written to it.
                    If Not blnNEKYOK Then
                        int明細位置 = int明細位置 + 1
                        ReDim Preserve obj明細(16, int明細位置)
                        int明細位置2 = int明細位置
                        If intRCODE <> 0 Then
                            obj明細(0, int明細位置2) = "　　" & strFODNAME
                        Else
                            obj明細(0, int明細位置2) = strFODNAME
                        End If
                        obj明細(1, int明細位置) = strSIRRYAKUNM
                    End If
                End If


                strTANI = SysValope.ObjToStr(dtr食品("TANI1"))

                decSUUGEN = SysValope.ObjToDec(Math.Truncate(decSIMKOSU * intTAISYO + 0.99))
                decSUUGEN_GOKEI = Math.Round(decSIMYOTEI * intTAISYO, MidpointRounding.AwayFromZero)

                obj明細(0, int明細位置2) = "　　" & strFODNAME
                If decSIMGSUU <> 0 Then
                    obj明細(intSTA, int明細位置2) = decSIMKOSU.ToString("##0.00; ; ; ")         '個数
                    obj明細(intSTA + 1, int明細位置2) = strTANI              '単位
                End If
                obj明細(intSTA + 2, int明細位置2) = decSKIHON1.ToString("##0.00; ; ; ")         '使用量
                obj明細(intSTA + 3, int明細位置2) = decSIMYOTEI.ToString("#,0.00; ; ; ")    '予定数限
                obj明細(intSTA + 4, int明細位置2) = decSUUGEN.ToString("##0.00; ; ; ")    '計
                obj明細(intSTA + 5, int明細位置2) = decSUUGEN_GOKEI.ToString("#,##0; ; ; ") '合計
                '２０１９年度対応　食品区分関連修正及び総数用追加↓ 
                If SysValope.ObjToStr(dtr食品("TANI1")).Trim <> "" Then
                    obj明細(15, int明細位置2) = SysValope.ObjToStr(dtr食品("TANI1"))
                Else
                    obj明細(15, int明細位置2) = SysValope.ObjToStr(dtr食品("TANI2"))
                End If
            End If
            '２０１９年度対応　総数用追加↑ 
        Else
            '２０１９年度対応　食品区分関連修正及び総数用追加↓ 
            strTANI = SysValope.ObjToStr(dtr食品("HOUNAME"))
            '２０１８年度第５四半期改修に伴う修正↓ 
            decSKIHON1 = SysValope.ObjToDec(dtr食品("SIYORYO2"))
            decSUUGEN = SysValope.ObjToDec(decSKIHON1 * intTAISYO * 0.001)
            '２０１８年度第５四半期改修に伴う修正↑ 
            decSUUGEN_GOKEI = Math.Round(decSIMYOTEI * intTAISYO, MidpointRounding.AwayFromZero)

            If decSIMGSUU <> 0 Then
                obj明細(intSTA, int明細位置) = decSIMGSUU.ToString("##0.00; ; ; ")             '個数
                obj明細(intSTA + 1, int明細位置) = strTANI              '単位
            End If
            ' The usage of this kind of food is shown in parentheses, e.g. 12 prints as (12.00).
            obj明細(intSTA + 2, int明細位置) = decSKIHON1.ToString("(##0.00); ; ; ")             '使用量
            obj明細(intSTA + 3, int明細位置) = decSIMYOTEI.ToString("#,0.00; ; ; ")          '予定数限
            obj明細(intSTA + 4, int明細位置) = decSUUGEN.ToString("##0.00; ; ; ")        '数限
            obj明細(intSTA + 5, int明細位置) = decSUUGEN_GOKEI.ToString("#,##0; ; ; ") '合計
            '２０１９年度対応　食品区分関連修正及び総数用追加↑ 

            '２０１９年度対応　名称参照利用に伴う修正↓ 
            If SysValope.ObjToStr(dtr食品("TANI1")).Trim <> "" Then
                obj明細(15, int明細位置) = SysValope.ObjToStr(dtr食品("TANI1"))
            Else
                obj明細(15, int明細位置) = SysValope.ObjToStr(dtr食品("TANI2"))
            End If
            '２０１９年度対応　名称参照利用に伴う修正↑ 
        End If
        '2020/06/04 児童用-中学生用追加 START
        If PblnKYOKYU = True Then
        Else
            '2020/06/04 児童用-中学生用追加 END
            decSIMSIYORYO1 = SysValope.ObjToDec(obj明細計(intINSTA))
            ' Adds to the slots of this food's column block: usage and planned quantity are summed
            ' as they stand, e.g. a running usage of 30 plus 12 stores 42.
            obj明細計(intINSTA) = decSIMSIYORYO1 + decSKIHON1
            decYOTGEN = SysValope.ObjToDec(obj明細計(intINSTA + 1))
            obj明細計(intINSTA + 1) = decYOTGEN + decSIMYOTEI
            ' The running total is rounded to a whole number before this food's rounded total is
            ' added, so slot intINSTA + 2 holds a whole number after every add.
            decSAISEIGEN = Math.Round(SysValope.ObjToDec(obj明細計(intINSTA + 2)), MidpointRounding.AwayFromZero)
            obj明細計(intINSTA + 2) = decSAISEIGEN + decSUUGEN_GOKEI
            decSAISEIGEN = SysValope.ObjToDec(obj明細計(6))
            ' Slot 6 takes every food's rounded total, whichever column block it was written to.
            obj明細計(6) = decSAISEIGEN + decSUUGEN_GOKEI
        End If
        '２０１９年度対応　食品区分関連修正及び総数用追加↑ 
    End Sub

End Class
