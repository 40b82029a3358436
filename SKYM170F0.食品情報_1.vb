' Fills the detail grid of a food report, one food or dish row at a time. Each method takes a
' food's row, picks the head count for group 1 to 4 from the form's 対象人数 fields, writes name,
' abbreviation, quantities, planned amount and cost into obj明細 at int明細位置, and adds the figures
' into obj明細計. Groups 1 and 3 fill detail columns 2-7 and totals 0-2, and groups 2 and 4 fill
' columns 8-13 and totals 3-5; column 15 takes the unit and total 6 the overall cost. Both methods
' move int明細位置 forward and grow obj明細 by one row when the paired group's quantity differs, and the
' second shares PblnKYOKYU and PintKYOKYU_STT with the grade supply routine. Option Compare Text
' makes this file's string comparisons with = and <> ignore case.
Option Compare Text

Imports GrapeCity.ActiveReports.SectionReportModel
Imports ItsAppMessage
Imports ItsAppBase.SysValope


Imports ItsAppBase
Imports ItsPrintBase
Imports ItsFormsCustom
Imports ItsEntityV30
Imports ItsBaseFunc
Imports ItsAppBase.SysEntity
Imports ItsAppMessage.MsgEntity
Imports ItsPrintBase.PrnComm
Imports ItsPrintBase.PrnEntity
Imports ItsPrintBase.PrnUtil

Partial Public Class SKYM170F0
    Inherits Form

    '印刷条件入力（印刷レイアウト用）
#Region "変数宣言"


#End Region

    ''' <summary>
    ''' Writes one food or dish row for group intTAIKB into obj明細 at int明細位置. It may add a row for the
    ''' paired group and adds to obj明細計. dttData must hold the food's rows with the columns read below.
    ''' </summary>
    Private Sub Sub_Set_食品情報_1(ByVal dttData As DataTable, ByVal drFOD As DataRow, ByVal intTAIKB As Integer, ByRef obj明細(,) As Object, ByRef int明細位置 As Integer, ByRef obj明細計() As Object)
        ' drROW stays Nothing until a row is found below, and the field reads that follow need a
        ' match, so dttData must hold one.
        Dim drROW As DataRow = Nothing
        Dim intRCODE As Integer = 0
        Dim strSCODE As String = String.Empty

        Dim strNAME As String
        Dim str略称 As String
        Dim dec重量 As Decimal
        Dim dec個数 As Decimal
        Dim dec予定 As Decimal
        Dim intSIMKIKAK As Integer

        intRCODE = ObjToInt(drFOD("SIMRCODE"))       '料理番号
        strSCODE = ObjToStr(drFOD("SIMSCODE"))       '食品コード


        '食品情報
        Dim dv As New DataView(dttData)
        Dim dt食品情報 As DataTable = Nothing

        Dim intSHJN As Integer
        ' 食品順 tells apart several rows of the same food under one dish. It is used both to pick
        ' the exact row and to find the paired group's row.
        intSHJN = ObjToInt(drFOD("食品順"))

        ' Code "0000000" marks the dish row itself. Its figures are taken from the first non-dish
        ' row of the same dish and group, not from the dish row.
        If strSCODE = "0000000" Then
            '原材料用をロード
            dv.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE <> '0000000' " & " AND SIMTAIKB = " & intTAIKB
        Else
            '献立区分抽出➝料理名（献立区分＝０）
            dv.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE <> 0" & " AND SIMTAIKB = " & intTAIKB
        End If

        dt食品情報 = dv.ToTable

        If strSCODE = "0000000" Then
            ' Rows(0) needs at least one such row for the dish and group; an empty result throws.
            drROW = dt食品情報.Rows(0)
        Else
            ' Narrows the rows to this dish. When the same food appears more than once, the loop
            ' picks the row whose 食品順 equals the caller's, and drROW stays Nothing if none does.
            dv.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE <> 0" & " AND SIMTAIKB = " & intTAIKB & " And SIMRCODE = " & intRCODE
            dt食品情報 = dv.ToTable

            For Each drS As DataRow In dt食品情報.Rows
                If ObjToInt(drS("食品順")) = intSHJN Then
                    drROW = drS
                    Exit For
                End If
            Next
        End If

        strNAME = ObjToStr(drROW("FODNAME"))
        str略称 = ObjToStr(drROW("SIRRYAKUNM"))
        dec重量 = ObjToDec(drROW("SIMGSUU"))
        dec個数 = ObjToDec(drROW("SIMKOSU"))
        dec予定 = ObjToDec(drROW("SIMYOTEI"))
        intSIMKIKAK = ObjToInt(drROW("SIMKIKAK"))
        Dim intKYOKEITAI As Integer = ObjToInt(drROW("KYOKEITAI"))



        Dim strSIMCYORI As String = ObjToStr(drROW("SIMCYORI"))
        Dim strTANI As String = String.Empty
        Dim dec使用量1 As Decimal = 0
        Dim dec総使用量 As Decimal = 0
        Dim dec総金額 As Decimal = 0

        Dim dec食数 As Decimal = 0


        '食品数量単位換算
        Select Case intKYOKEITAI
            Case 1
            Case 2
            Case 3

        End Select

        ' Dishes whose number starts with "210", or whose SIMCYORI is "210", count with the 牛乳除去
        ' head counts. For example, dish 21005 gives "210", so group 3 uses 対象人数3_牛乳除去. An
        ' intTAIKB outside 1-4 leaves dec食数 at 0.
        Select Case True
            Case Strings.Left(intRCODE.ToString, 3) = "210" Or strSIMCYORI = "210"
                Select Case intTAIKB
                    Case 1
                        dec食数 = 対象人数1_牛乳除去
                    Case 2
                        dec食数 = 対象人数2_牛乳除去
                    Case 3
                        dec食数 = 対象人数3_牛乳除去
                    Case 4
                        dec食数 = 対象人数4_牛乳除去
                End Select
            Case Else
                Select Case intTAIKB
                    Case 1
                        dec食数 = 対象人数1
                    Case 2
                        dec食数 = 対象人数2
                    Case 3
                        dec食数 = 対象人数3
                    Case 4
                        dec食数 = 対象人数4
                End Select
        End Select

        ' Rows under a dish (SIMRCODE not 0) get two full-width spaces so they print indented
        ' beneath the dish name.
        If intRCODE <> 0 Then
            obj明細(0, int明細位置) = "　　" & strNAME
        Else
            obj明細(0, int明細位置) = strNAME
        End If

        obj明細(1, int明細位置) = str略称

        Dim int開始列 As Integer = 0
        Dim int開始列計 As Integer = 0

        ' Groups 1 and 3 use the left block and groups 2 and 4 the right block, so a pair can
        ' share one printed line. An intTAIKB outside 1-4 leaves both start indexes at 0.
        Select Case intTAIKB
            Case 1, 3
                int開始列 = 2
                int開始列計 = 0
            Case 2, 4
                int開始列 = 8
                int開始列計 = 3
        End Select

        ' A non-zero SIMKIKAK takes quantity from SIYORYO1 and unit from TANI1. Zero takes the
        ' cooked-item path in the Else branch.
        If intSIMKIKAK <> 0 Then

            If intTAIKB = 2 Then

                strTANI = ObjToStr(drROW("TANI1"))              '①単位
                dec使用量1 = ObjToDec(drROW("SIYORYO1"))        '①使用料(少)
                ' Adding 0.99 then truncating rounds up whenever the fraction is at least 0.01.
                ' For example, 0.35 × 31 = 10.85 becomes 11.84, then 11, while an exact 12 stays
                ' 12.
                dec総使用量 = ObjToDec(Math.Truncate((dec個数 * dec食数) + 0.99))      '切り上げ
                ' Cost is planned amount times head count, rounded half away from zero: 12.5 × 3 =
                ' 37.5 gives 38.
                dec総金額 = Math.Round(dec予定 * dec食数, MidpointRounding.AwayFromZero)

                ' Count and unit are printed only when SIMGSUU is non-zero. The format's later
                ' sections print zero and negative values as a blank.
                If dec重量 <> 0 Then
                    obj明細(int開始列, int明細位置) = dec個数.ToString("##0.00; ; ; ")   '個数
                    obj明細(int開始列 + 1, int明細位置) = strTANI
                End If

                obj明細(int開始列 + 2, int明細位置) = dec使用量1.ToString("##0.00; ; ; ") '数量
                obj明細(int開始列 + 3, int明細位置) = dec予定.ToString("#,0.00; ; ; ")    '該当単位重量
                obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")    '総使用量
                obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")   '総金額
            Else

                Dim int明細位置2 As Integer = int明細位置

                ' When 個数 is zero the quantity is forced to 0. The pair comparison below then
                ' treats this row's quantity as 0, so any non-zero paired quantity counts as
                ' different.
                If dec個数 <> 0 Then
                    '①使用料(少)
                    dec使用量1 = ObjToDec(drROW("SIYORYO1"))
                Else
                    dec使用量1 = 0
                End If

                strTANI = ObjToStr(drROW("TANI1"))              '①単位

                dec総使用量 = ObjToDec(Math.Truncate((dec個数 * dec食数) + 0.99))      '切り上げ
                dec総金額 = Math.Round(dec予定 * dec食数, MidpointRounding.AwayFromZero)

                If dec重量 <> 0 Then
                    obj明細(int開始列, int明細位置2) = dec個数.ToString("##0.00; ; ; ")   '個数
                    obj明細(int開始列 + 1, int明細位置2) = strTANI
                End If
                obj明細(int開始列 + 2, int明細位置2) = dec使用量1.ToString("##0.00; ; ; ") '数量
                obj明細(int開始列 + 3, int明細位置2) = dec予定.ToString("#,0.00; ; ; ")    '該当単位重量
                obj明細(int開始列 + 4, int明細位置2) = dec総使用量.ToString("##0.00; ; ; ")    '総使用量
                obj明細(int開始列 + 5, int明細位置2) = dec総金額.ToString("#,##0; ; ; ")   '総金額
                If ObjToStr(drROW("TANI1")).Trim <> "" Then
                    obj明細(15, int明細位置2) = ObjToStr(drROW("TANI1"))
                Else
                    obj明細(15, int明細位置2) = ObjToStr(drROW("TANI2"))
                End If

            End If

            ' For groups 1 and 3, the paired group's row (2 or 4) is looked up with the same dish,
            ' 食品順 and a non-zero SIYORYO1. Only when its quantity differs from this row's does the
            ' position advance and obj明細 gain a row, so the two groups print on separate lines.
            ' Equal quantities leave int明細位置 unchanged.
            If intTAIKB = 1 Or intTAIKB = 3 Then '対の区分(1→2、3→4)と使用量を比較

                dv = New DataView(dttData)
                If strSCODE = "0000000" Then
                    If intTAIKB = 1 Then
                        dv.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE <> '0000000'" & " And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 2"
                    Else
                        dv.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE <> '0000000'" & " And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 4"
                    End If
                Else
                    If intTAIKB = 1 Then
                        dv.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = " & intRCODE & " And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 2"
                    Else
                        If 学校区分 <> 1 Then
                            dv.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = " & intRCODE & " And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 4"
                        Else
                            ' 学校区分 1 prints no group 4, so no row is compared.
                            dv.RowFilter = "False"
                        End If
                    End If
                End If

                Dim dtt比較食品 As DataTable = dv.ToTable

                If dtt比較食品.Rows.Count > 0 Then
                    Dim dr比較食品 As DataRow = dtt比較食品.Rows(0)
                    If ObjToDec(dr比較食品("SIYORYO1")) <> 0 And ObjToDec(dr比較食品("SIYORYO1")) <> dec使用量1 Then
                        int明細位置 += 1

                        ' ReDim Preserve can resize only the last dimension, so the column bound
                        ' stays 16 and only the row count grows, keeping the cells already
                        ' written.
                        ReDim Preserve obj明細(16, int明細位置)
                    End If
                End If
            End If

        Else

            '調理済み品の場合
            strTANI = ObjToStr(drROW("HOUNAME"))  '②単位
            dec使用量1 = ObjToDec(drROW("SIYORYO2")) '②使用料(少)
            ' Cooked items total SIYORYO2 times head count scaled by 0.001, with no rounding: 250
            ' × 40 × 0.001 = 10.00.
            dec総使用量 = ObjToDec(dec使用量1 * dec食数 * 0.001)     '要計算
            dec総金額 = Math.Round(dec予定 * dec食数, MidpointRounding.AwayFromZero)


            If dec重量 <> 0 Then
                ' For cooked items the first cell shows SIMGSUU rather than SIMKOSU. The quantity
                ' cell's format wraps positive values in parentheses.
                obj明細(int開始列, int明細位置) = dec重量.ToString("##0.00; ; ; ")   '個数
                obj明細(int開始列 + 1, int明細位置) = strTANI
            End If
            obj明細(int開始列 + 2, int明細位置) = dec使用量1.ToString("(##0.00); ; ; ") '数量
            obj明細(int開始列 + 3, int明細位置) = dec予定.ToString("#,0.00; ; ; ")    '該当単位重量
            obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")    '総使用量
            obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")   '総金額


            If ObjToStr(drROW("TANI1")).Trim <> "" Then
                obj明細(15, int明細位置) = ObjToStr(drROW("TANI1"))
            Else
                obj明細(15, int明細位置) = ObjToStr(drROW("TANI2"))
            End If

        End If

        ' Runs on every path after any row advance. The trimmed unit (TANI1, or TANI2 when TANI1
        ' is blank) overwrites column 15 at the current position, including a newly added row.
        If ObjToStr(drROW("TANI1")).Trim <> "" Then
            obj明細(15, int明細位置) = ObjToStr(drROW("TANI1")).Trim
        Else
            obj明細(15, int明細位置) = ObjToStr(drROW("TANI2")).Trim
        End If

        Dim dec重量計 As Decimal
        Dim dec予定計 As Decimal
        Dim dec総金額計 As Decimal
        Dim dec総金額全体計 As Decimal


        ' Totals are skipped while PblnKYOKYU is set. Each block's three totals collect quantity,
        ' planned amount and cost, and total 6 collects cost across all groups.
        If PblnKYOKYU = False Then
            dec重量計 = ObjToDec(obj明細計(int開始列計))
            obj明細計(int開始列計) = dec重量計 + dec使用量1           '重量計

            dec予定計 = ObjToDec(obj明細計(int開始列計 + 1))
            obj明細計(int開始列計 + 1) = dec予定計 + dec予定

            ' The running amount total is rounded before this row's amount is added.
            dec総金額計 = Math.Round(ObjToDec(obj明細計(int開始列計 + 2)), MidpointRounding.AwayFromZero)
            obj明細計(int開始列計 + 2) = dec総金額計 + dec総金額


            dec総金額全体計 = ObjToDec(obj明細計(6))
            obj明細計(6) = dec総金額全体計 + dec総金額      '総金額
        End If

    End Sub

    ''' <summary>
    ''' Writes one row for group intTAIKB straight from drRow; dttData is used only for the pair
    ''' comparison. For group 2 foods flagged by SIMGNBKB it can hand the row to the grade supply
    ''' routine. Rows of groups 1 and 3 written while that block is active are placed onto the
    ''' block's lines.
    ''' </summary>
    Private Sub Sub_Set_食品情報_料理_1(ByVal dttData As DataTable, ByVal drRow As DataRow, ByVal intTAIKB As Integer, ByRef obj明細(,) As Object, ByRef int明細位置 As Integer, ByRef obj明細計() As Object)
        Dim intRCODE As Integer = 0
        Dim strSCODE As String = String.Empty

        Dim strNAME As String
        Dim str略称 As String
        Dim dec重量 As Decimal
        Dim dec個数 As Decimal
        Dim dec予定 As Decimal
        Dim intSIMKIKAK As Integer

        intRCODE = ObjToInt(drRow("SIMRCODE"))    '料理番号
        strSCODE = ObjToStr(drRow("SIMSCODE"))    '食品コード

        strNAME = ObjToStr(drRow("FODNAME"))
        str略称 = ObjToStr(drRow("SIRRYAKUNM"))
        dec重量 = ObjToDec(drRow("SIMGSUU"))
        dec個数 = ObjToDec(drRow("SIMKOSU"))
        dec予定 = ObjToDec(drRow("SIMYOTEI"))
        intSIMKIKAK = ObjToInt(drRow("SIMKIKAK"))
        Dim intKYOKEITAI As Integer = ObjToInt(drRow("KYOKEITAI"))
        Dim intSIMGNBKB As Integer = ObjToInt(drRow("SIMGNBKB"))   '原材料エンドユーザー名表示区分
        Dim strTANI As String = String.Empty
        Dim dec使用量1 As Decimal = 0
        Dim dec総使用量 As Decimal = 0
        Dim dec総金額 As Decimal = 0
        Dim dec食数 As Decimal = 0


        ' int供給行数 is the number of lines the supply block spans: 6 for KYOKEITAI 1, 3 for 2, and 0
        ' otherwise. With 0, the matching loop below does nothing.
        Dim int供給行数 As Integer = 0
        '食品数量単位換算
        Select Case intKYOKEITAI
            Case 1
                int供給行数 = 6
            Case 2
                int供給行数 = 3
            Case 3

        End Select


        Dim int開始列 As Integer = 0
        Dim int開始列計 As Integer = 0


        Select Case intTAIKB
            Case 1
                int開始列 = 2
                int開始列計 = 0

            Case 2
                int開始列 = 8
                int開始列計 = 3

            Case 3
                int開始列 = 2
                int開始列計 = 0

            Case 4
                int開始列 = 8
                int開始列計 = 3

        End Select

        ' No 牛乳除去 count is used here. Values outside 1-4 leave dec食数 at 0.
        Select Case intTAIKB
            Case 1
                dec食数 = 対象人数1
            Case 2
                dec食数 = 対象人数2
            Case 3
                dec食数 = 対象人数3
            Case 4
                dec食数 = 対象人数4
        End Select

        If intRCODE <> 0 Then
            obj明細(0, int明細位置) = "　　" & strNAME
        Else
            obj明細(0, int明細位置) = strNAME
        End If

        obj明細(1, int明細位置) = str略称


        If intSIMKIKAK <> 0 Then
            If intTAIKB = 2 Then
                ' Supply handling needs SIMGNBKB non-zero and m_ptn_KBN equal to 0; if either
                ' fails, the row is written normally.
                If intSIMGNBKB <> 0 And ObjToInt(m_ptn_KBN) = 0 Then

                    ' The supply routine runs only when SIMKOSU equals KYOKOSUU3 and SIMGSUU
                    ' equals KYOKOSUU3 × KYOKIKSU3, for example 3 and 3 × 50 = 150. Otherwise
                    ' nothing is written for this group. Unless PblnKYOKYU is already set, the
                    ' totals still add SIMYOTEI, with quantity and cost at zero.
                    If (dec個数 = ObjToDec(drRow("KYOKOSUU3"))) And (dec重量 = ObjToDec(drRow("KYOKOSUU3")) * ObjToDec(drRow("KYOKIKSU3"))) Then
                        ' The start row is saved before the supply rows are written and restored
                        ' after. Later writes for this food then start again at the block's first
                        ' row. PblnKYOKYU stays set until the caller clears it for the next food.
                        PintKYOKYU_STT = int明細位置                                    '明細行開始位置保持
                        PblnKYOKYU = True
                        Sub_Set_食品詳細_学年別供給(dec食数, int明細位置, drRow, obj明細, intKYOKEITAI, obj明細計)
                        int明細位置 = PintKYOKYU_STT                                    '明細行位置を戻す
                    End If
                Else

                    strTANI = ObjToStr(drRow("TANI1"))              '①単位
                    dec使用量1 = ObjToDec(drRow("SIYORYO1"))        '①使用料(少)
                    '総使用量（③数量*④個数）
                    '総金額（⑨予定量*⑤食数）
                    dec総使用量 = ObjToDec(Math.Truncate((dec個数 * dec食数) + 0.99))      '切り上げ
                    dec総金額 = Math.Round(dec予定 * dec食数, MidpointRounding.AwayFromZero)

                    If dec重量 <> 0 Then
                        obj明細(int開始列, int明細位置) = dec個数.ToString("##0.00; ; ; ")   '個数
                        obj明細(int開始列 + 1, int明細位置) = strTANI
                    End If

                    obj明細(int開始列 + 2, int明細位置) = dec使用量1.ToString("##0.00; ; ; ") '数量
                    obj明細(int開始列 + 3, int明細位置) = dec予定.ToString("#,0.00; ; ; ")    '該当単位重量
                    obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")    '総使用量
                    obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")   '総金額

                    If ObjToStr(drRow("TANI1")).Trim <> "" Then
                        obj明細(15, int明細位置) = ObjToStr(drRow("TANI1"))
                    Else
                        obj明細(15, int明細位置) = ObjToStr(drRow("TANI2"))
                    End If
                End If

            Else

                Dim int明細位置2 As Integer = int明細位置

                If dec個数 <> 0 Then
                    '①使用料(少)
                    dec使用量1 = ObjToDec(drRow("SIYORYO1"))
                Else
                    dec使用量1 = 0
                End If

                strTANI = ObjToStr(drRow("TANI1"))              '①単位

                dec総使用量 = ObjToDec(Math.Truncate((dec個数 * dec食数) + 0.99))      '切り上げ
                dec総金額 = Math.Round(dec予定 * dec食数, MidpointRounding.AwayFromZero)

                ' While a supply block is active, the row whose column 4 (the quantity cell of
                ' groups 1 and 3) equals this quantity is used. With no Exit For, the last match
                ' wins; for example, start 10 with 3 lines scans rows 10-12. With no match, the
                ' current row is used.
                If PblnKYOKYU = True Then
                    For Cnt As Integer = PintKYOKYU_STT To PintKYOKYU_STT + int供給行数 - 1
                        If ObjToDec(obj明細(4, Cnt)) = dec使用量1 Then
                            int明細位置2 = Cnt
                        End If
                    Next
                End If

                If dec重量 <> 0 Then
                    obj明細(int開始列, int明細位置2) = dec個数.ToString("##0.00; ; ; ")   '個数
                    obj明細(int開始列 + 1, int明細位置2) = strTANI
                End If

                obj明細(int開始列 + 2, int明細位置2) = dec使用量1.ToString("##0.00; ; ; ") '数量
                obj明細(int開始列 + 3, int明細位置2) = dec予定.ToString("#,0.00; ; ; ")    '該当単位重量
                obj明細(int開始列 + 4, int明細位置2) = dec総使用量.ToString("##0.00; ; ; ")    '総使用量
                obj明細(int開始列 + 5, int明細位置2) = dec総金額.ToString("#,##0; ; ; ")   '総金額

                If ObjToStr(drRow("TANI1")).Trim <> "" Then
                    obj明細(15, int明細位置2) = ObjToStr(drRow("TANI1"))
                Else
                    obj明細(15, int明細位置2) = ObjToStr(drRow("TANI2"))
                End If

                If intTAIKB = 1 Or intTAIKB = 3 Then '対の区分(1→2、3→4)と使用量を比較
                    Dim dv As New DataView(dttData)
                    Dim dtt比較食品 As DataTable
                    Dim intSHJN As Integer
                    intSHJN = ObjToInt(drRow("食品順"))

                    ' A dish row pairs with the other group's dish row (SIMSCODE '0000000'). A
                    ' food row pairs with a row whose SIMRCODE is 0, not with the same dish
                    ' number.
                    If strSCODE = "0000000" Then
                        If intTAIKB = 1 Then
                            dv.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE = '0000000'" & " And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 2"
                        Else
                            dv.RowFilter = "SIMRCODE = " & intRCODE & " AND SIMSCODE = '0000000'" & " And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 4"
                        End If
                    Else
                        If intTAIKB = 1 Then
                            dv.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 2"
                        Else
                            dv.RowFilter = "SIMSCODE = '" & strSCODE & "' AND SIMRCODE = 0 And 食品順 = " & intSHJN & " AND SIYORYO1 <> 0" & " AND SIMTAIKB = 4"
                        End If
                    End If

                    dtt比較食品 = dv.ToTable

                    If dtt比較食品.Rows.Count > 0 Then
                        Dim dr比較食品 As DataRow = dtt比較食品.Rows(0)
                        If ObjToDec(dr比較食品("SIYORYO1")) <> 0 And ObjToDec(dr比較食品("SIYORYO1")) <> dec使用量1 Then
                            int明細位置 += 1
                            ReDim Preserve obj明細(16, int明細位置)
                        End If

                    End If


                End If

            End If

        Else

            '調理済み品の場合
            strTANI = ObjToStr(drRow("TANI2"))              '②単位
            ' Cooked items here take their unit from TANI2 and their quantity from SIYORYO2.
            dec使用量1 = ObjToDec(drRow("SIYORYO2"))        '②使用料(少)
            dec総使用量 = ObjToDec(dec使用量1 * dec食数 * 0.001)     '要計算
            dec総金額 = Math.Round(dec予定 * dec食数, MidpointRounding.AwayFromZero)


            If dec重量 <> 0 Then
                obj明細(int開始列, int明細位置) = dec重量.ToString("##0.00; ; ; ")   '個数
                obj明細(int開始列 + 1, int明細位置) = strTANI
            End If

            obj明細(int開始列 + 2, int明細位置) = dec使用量1.ToString("(##0.00); ; ; ") '数量
            obj明細(int開始列 + 3, int明細位置) = dec予定.ToString("#,0.00; ; ; ")    '該当単位重量
            obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")    '総使用量
            obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")   '総金額

            If ObjToStr(drRow("TANI1")).Trim <> "" Then
                obj明細(15, int明細位置) = ObjToStr(drRow("TANI1"))
            Else
                obj明細(15, int明細位置) = ObjToStr(drRow("TANI2"))
            End If

        End If

        Dim dec重量計 As Decimal
        Dim dec予定計 As Decimal
        Dim dec僅少除外計 As Decimal
        Dim dec総金額計 As Decimal
        Dim dec総金額全体計 As Decimal


        ' Totals are skipped only for group 2 while a supply block is active. The running cost
        ' total is added to without first being rounded.
        If Not (PblnKYOKYU = True And intTAIKB = 2) Then                         '他学年供給判定
            dec重量計 = ObjToDec(obj明細計(int開始列計))
            obj明細計(int開始列計) = dec重量計 + dec使用量1           '重量計

            dec予定計 = ObjToDec(obj明細計(int開始列計 + 1))
            obj明細計(int開始列計 + 1) = dec予定計 + dec予定

            dec僅少除外計 = ObjToDec(obj明細計(int開始列計 + 2))
            obj明細計(int開始列計 + 2) = dec僅少除外計 + dec総金額

            dec総金額全体計 = ObjToDec(obj明細計(6))

            obj明細計(6) = dec総金額全体計 + dec総金額      '総金額
        End If


    End Sub

End Class
