' Fills report detail rows for one food or dish row. Each call writes quantity, unit, usage, unit
' price, needed count and amount into a block of columns of the two-dimensional detail grid,
' chosen by school type and target class, and adds usage, price and amount into running page
' totals. For target class 2, when the row's per-grade supply figures match its header figures,
' the second method splits the row into one row per grade group (six, three or two) and works out
' counts from each group's headcount. PblnKYOKYU, PintKYOKYU_STT and PintKYOKYU_END carry that
' split to later calls, so rows for other classes can land on the grade row whose usage matches.
' Both methods grow the grid with ReDim Preserve and take it ByRef, so the caller sees the
' enlarged array.
Option Compare Text

Imports ItsAppBase.SysValope

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

#Region "フィールド"

#End Region

#Region "帳票データセット"

    ''' <summary>
    ''' 帳票データセット(食品情報/料理)
    ''' </summary>
    Private Sub Sub_Set_食品情報_料理_0(dttData As DataTable, drRow As DataRow, _
                                   intTAIKB As Integer, ByRef obj明細(,) As Object, _
                                   ByRef int明細位置 As Integer, ByRef obj明細計() As Object)

        ' Start indexes into obj明細計 for the total block: 0 for the first block and 3 for the
        ' second. SYOKUZAN_C3 also gives the number of grade rows for form 2.
        Const SYOKUZAN_C2 As Integer = 0
        Const SYOKUZAN_C3 As Integer = 3

        Dim intSIMRCODE As Integer = 0      '料理コード
        Dim strSIMSCODE As String = String.Empty '食材コード
        Dim strFODNAME As String = String.Empty '食材名称
        Dim strSIRRYAKUNM As String = String.Empty  '食品名称
        Dim decSIMGSUU As Decimal  '純使用量
        Dim decSIMKOSU As Decimal  'アクティブ個数
        Dim decSIMYOTEI As Decimal  '予定価格
        Dim intSIMKIKAK As Integer  '機械価格計上区分   0:栄養量ベース、1:食品構成
        Dim intKYOKEITAI As Integer 'SIMKYOKU 1:小中、2:高校、3:教員
        Dim intSIMGNBKB As Integer '運用基準を満たすための食品群別出力区分

        'グリッド項目名称用
        Dim strTNI1 As String       '単位１
        Dim decSIYORYO1 As Decimal  '使用量１
        Dim decKOSU As Decimal  '数量
        Dim decKingaku As Decimal  '金額
        Dim decGOKEI1_1 As Decimal  '合計金額
        Dim decGOKEI2 As Decimal  '合計使用重量
        Dim decGOKEI3 As Decimal  '合計金額
        Dim decGOKEI4 As Decimal  '合計価格

        Dim intTANKSU As Integer = 0    '純食材数
        Dim intC2 As Integer    '詳細項目
        Dim intC3 As Integer    '詳細項目
        Dim intTaishouNinzu As Integer  '対象人数

        intSIMRCODE = ObjToInt(drRow("SIMRCODE"))
        strSIMSCODE = ObjToStr(drRow("SIMSCODE"))
        strFODNAME = ObjToStr(drRow("FODNAME"))
        strSIRRYAKUNM = ObjToStr(drRow("SIRRYAKUNM"))
        decSIMGSUU = ObjToDec(drRow("SIMGSUU"))         '0 の場合は書いてはいけない
        decSIMKOSU = ObjToDec(drRow("SIMKOSU"))
        decSIMYOTEI = ObjToDec(drRow("SIMYOTEI"))
        intSIMKIKAK = ObjToInt(drRow("SIMKIKAK"))
        intKYOKEITAI = ObjToInt(drRow("KYOKEITAI"))

        intSIMGNBKB = ObjToInt(drRow("SIMGNBKB"))

        strTNI1 = String.Empty
        decSIYORYO1 = 0
        decKOSU = 0
        decKingaku = 0
        decGOKEI1_1 = 0
        decGOKEI2 = 0
        decGOKEI3 = 0
        decGOKEI4 = 0

        ' Number of grade rows the split wrote for this form: 6 for form 1 and 3 for form 2. Form
        ' 3 leaves it at 0, so the matching scan further down visits no rows.
        Select Case intKYOKEITAI
            Case 1
                intTANKSU = 6
            Case 2
                intTANKSU = SYOKUZAN_C3
            Case 3
        End Select

        intC2 = 0
        intC3 = 0

        ' Picks the column block. With 学校区分 0 and target class 3, values go to columns 8–13 and
        ' totals to slots 3–5. Every other listed case uses columns 2–7 and slots 0–2. With 学校区分 0
        ' and a class outside 1–4, both offsets stay 0.
        Select Case 学校区分
            Case 0
                Select Case intTAIKB
                    Case 1
                        intC2 = 2
                        intC3 = SYOKUZAN_C2
                    Case 2
                        intC2 = 2
                        intC3 = SYOKUZAN_C2
                    Case 3
                        intC2 = 8
                        intC3 = SYOKUZAN_C3
                    Case 4
                        intC2 = 2
                        intC3 = SYOKUZAN_C2
                End Select
            Case 2
                intC2 = 8
                intC3 = SYOKUZAN_C3
            Case Else
                intC2 = 2
                intC3 = SYOKUZAN_C2
        End Select

        '---------------------------------------------------------------------
        '対象人数取得
        '---------------------------------------------------------------------
        intTaishouNinzu = 0
        ' A target class outside 1–4 leaves the headcount at 0, so counts and amounts below come
        ' out as zero.
        Select Case intTAIKB
            Case 1
                intTaishouNinzu = 対象人数1
            Case 2
                intTaishouNinzu = 対象人数2
            Case 3
                intTaishouNinzu = 対象人数3
            Case 4
                intTaishouNinzu = 対象人数4
        End Select

        ' A nonzero dish code indents the name with two full-width spaces, so food lines sit under
        ' their dish.
        If intSIMRCODE <> 0 Then    '料理コードが存在する
            '料理名を設定
            obj明細(0, int明細位置) = "　　" & strFODNAME
        Else
            obj明細(0, int明細位置) = strFODNAME
        End If
        obj明細(1, int明細位置) = strSIRRYAKUNM

        ' A nonzero SIMKIKAK takes the count-based path. Zero takes the weight-based Else branch
        ' further down.
        If intSIMKIKAK <> 0 Then     '0:栄養量ベース、1:食品構成
            If intTAIKB = 2 Then
                '小・計
                If intSIMGNBKB <> 0 And ObjToInt(m_ptn_KBN) = 0 Then
                    '運用基準を満たすための食品群別出力区分が有りの場合、項目を合算しない
                    If decSIMKOSU = ObjToDec(drRow("KYOKOSUU3")) And decSIMGSUU = (ObjToDec(drRow("KYOKOSUU3")) * ObjToDec(drRow("KYOKIKSU3"))) Then
                        ' The start row is saved before the call because the callee moves int明細位置
                        ' forward across groups. Afterwards the position is put back to the first
                        ' group row, and PintKYOKYU_END holds the last.
                        PintKYOKYU_STT = int明細位置
                        PblnKYOKYU = True
                        Call Sub_Set_食品詳細_学年別供給(intTaishouNinzu, int明細位置, drRow, obj明細, intKYOKEITAI, obj明細計)
                        int明細位置 = PintKYOKYU_STT
                    End If
                Else

                    strTNI1 = ObjToStr(drRow("TANI1"))
                    decSIYORYO1 = ObjToDec(drRow("SIYORYO1"))
                    ' Rounds up by adding 0.99 and truncating. For example, 0.3 × 25 = 7.5 becomes
                    ' 8.49, then 8, and a whole 8.0 stays 8. An excess of 0.01 or less is dropped,
                    ' so 7.005 gives 7.
                    decKOSU = ObjToDec(Math.Truncate((decSIMKOSU * intTaishouNinzu) + 0.99))
                    ' Rounds halves away from zero, so 12.5 gives 13.
                    decKingaku = Math.Round(decSIMYOTEI * intTaishouNinzu, MidpointRounding.AwayFromZero)

                    ' When net usage is zero, the quantity and unit columns are left untouched.
                    If decSIMGSUU <> 0 Then
                        ' Positive values print as ##0.00. Negative and zero values print as a
                        ' blank through the later format sections.
                        obj明細(intC2, int明細位置) = decSIMKOSU.ToString("##0.00; ; ; ")   '数量
                        obj明細(intC2 + 1, int明細位置) = strTNI1            '単位
                    End If
                    obj明細(intC2 + 2, int明細位置) = decSIYORYO1.ToString("##0.00; ; ; ")   '使用量１
                    obj明細(intC2 + 3, int明細位置) = decSIMYOTEI.ToString("#,0.00; ; ; ")   '予定単価
                    obj明細(intC2 + 4, int明細位置) = decKOSU.ToString("##0.00; ; ; ")   '数量
                    obj明細(intC2 + 5, int明細位置) = decKingaku.ToString("#,##0; ; ; ")   '金額

                    ' Column 15 takes TANI1 and falls back to TANI2 when TANI1 is blank or only
                    ' spaces.
                    If ObjToStr(drRow("TANI1")).Trim() <> String.Empty Then
                        obj明細(15, int明細位置) = ObjToStr(drRow("TANI1"))     '単位
                    Else
                        obj明細(15, int明細位置) = ObjToStr(drRow("TANI2"))     '単位
                    End If

                    '1.	選定された料理1日分の「小・計」＝純
                    '「料理順」「食品順」から抽出した行の項目（c）「使用量（1ヶ月）」の値と一致した行の合算とする。
                    Dim dv As DataView = Nothing
                    Dim dt As DataTable
                    Dim int食品順 As Integer = ObjToInt(drRow("食品順"))
                    dv = New DataView(dttData)
                    ' Looks for the target-class-3 counterpart with the same 食品順 and nonzero
                    ' usage. Dish rows are matched by dish code under food code '0000000', and
                    ' other foods by food code with dish code 0.
                    If strSIMSCODE = "0000000" Then
                        dv.RowFilter = "SIMRCODE = " & intSIMRCODE & " AND SIMSCODE = '0000000' And 食品順 = " & int食品順 & " AND SIYORYO1 <> 0 AND SIMTAIKB = 3"
                    Else
                        dv.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE = 0 And 食品順 = " & int食品順 & " AND SIYORYO1 <> 0 AND SIMTAIKB = 3"
                    End If
                    dt = dv.ToTable
                    ' Only when a counterpart exists with a different usage does the position move
                    ' to a new, grown row. Otherwise the position stays here, so the next write
                    ' goes to this same row.
                    If dt.Rows.Count > 0 AndAlso ObjToDec(dt.Rows(0)("SIYORYO1")) <> decSIYORYO1 Then
                        int明細位置 += 1
                        ReDim Preserve obj明細(16, int明細位置)
                    End If

                End If
            Else
                ' The write target defaults to the current row and may be moved to one of the
                ' grade rows below.
                Dim int明細位置2 As Integer = int明細位置
                ' A zero count forces usage to zero. That zero is then both the value matched
                ' below and the amount added to totals.
                If decSIMKOSU <> 0 Then
                    decSIYORYO1 = ObjToDec(drRow("SIYORYO1"))
                Else
                    decSIYORYO1 = 0
                End If
                strTNI1 = ObjToStr(drRow("TANI1"))
                decKOSU = ObjToDec(Math.Truncate((decSIMKOSU * intTaishouNinzu) + 0.99))
                decKingaku = Math.Round(decSIMYOTEI * intTaishouNinzu, MidpointRounding.AwayFromZero)
                If PblnKYOKYU Then
                    ' Scans the rows of the last split and compares column 4, the usage column of
                    ' the 2–7 block, parsed back from its text, with this row's usage. The last
                    ' match wins. With no match the current row is kept, and int明細位置 itself never
                    ' moves here.
                    For intRow As Integer = PintKYOKYU_STT To PintKYOKYU_STT + intTANKSU - 1
                        If ObjToDec(obj明細(4, intRow)) = decSIYORYO1 Then
                            int明細位置2 = intRow
                        End If
                    Next
                End If
                If decSIMGSUU <> 0 Then
                    obj明細(intC2, int明細位置2) = decSIMKOSU.ToString("##0.00; ; ; ")   '数量
                    obj明細(intC2 + 1, int明細位置2) = strTNI1            '単位
                End If
                obj明細(intC2 + 2, int明細位置2) = decSIYORYO1.ToString("##0.00; ; ; ")    '使用量１
                obj明細(intC2 + 3, int明細位置2) = decSIMYOTEI.ToString("#,0.00; ; ; ")    '予定単価
                obj明細(intC2 + 4, int明細位置2) = decKOSU.ToString("##0.00; ; ; ")
                obj明細(intC2 + 5, int明細位置2) = decKingaku.ToString("#,##0; ; ; ")

                If ObjToStr(drRow("TANI1")).Trim() <> String.Empty Then
                    obj明細(15, int明細位置2) = ObjToStr(drRow("TANI1"))     '単位
                Else
                    obj明細(15, int明細位置2) = ObjToStr(drRow("TANI2"))     '単位
                End If
            End If

        Else
            'この場合、使用量には純を乗じる
            strTNI1 = ObjToStr(drRow("TANI2"))
            ' Weight-based path: it uses SIYORYO2 and TANI2 and scales by 0.001. For example, 50 ×
            ' 200 × 0.001 = 10.
            decSIYORYO1 = ObjToDec(drRow("SIYORYO2"))
            decKOSU = ObjToDec(decSIYORYO1 * intTaishouNinzu * 0.001)           '*0.001を追加
            decKingaku = Math.Round(decSIMYOTEI * intTaishouNinzu, MidpointRounding.AwayFromZero)

            If decSIMGSUU <> 0 Then
                ' In this path the quantity column shows net usage rather than the count.
                obj明細(intC2, int明細位置) = decSIMGSUU.ToString("##0.00; ; ; ")   '数量
                obj明細(intC2 + 1, int明細位置) = strTNI1            '単位
            End If
            ' Usage is shown in parentheses in this path.
            obj明細(intC2 + 2, int明細位置) = decSIYORYO1.ToString("(##0.00); ; ; ") '使用量１
            obj明細(intC2 + 3, int明細位置) = decSIMYOTEI.ToString("#,0.00; ; ; ")   '予定単価
            obj明細(intC2 + 4, int明細位置) = decKOSU.ToString("##0.00; ; ; ")
            obj明細(intC2 + 5, int明細位置) = decKingaku.ToString("#,##0; ; ; ")

            If ObjToStr(drRow("TANI1")).Trim() <> String.Empty Then
                obj明細(15, int明細位置) = ObjToStr(drRow("TANI1"))     '単位
            Else
                obj明細(15, int明細位置) = ObjToStr(drRow("TANI2"))     '単位
            End If
        End If
        '----------------------------------------------------
        'ページ毎の集計を取得
        '----------------------------------------------------
        If Not (PblnKYOKYU And (intTAIKB = 2)) Then
            decGOKEI1_1 = ObjToDec(obj明細計(intC3))
            obj明細計(intC3) = decGOKEI1_1 + decSIYORYO1          '使用量１

            decGOKEI2 = ObjToDec(obj明細計(intC3 + 1))
            obj明細計(intC3 + 1) = decGOKEI2 + decSIMYOTEI           '予定単価

            decGOKEI3 = ObjToDec(obj明細計(intC3 + 2))
            obj明細計(intC3 + 2) = decGOKEI3 + decKingaku              '金額
            decGOKEI4 = ObjToDec(obj明細計(6))    '「料理毎小・計」
            obj明細計(6) = decGOKEI4 + decKingaku
        End If

    End Sub

    ''' <summary>
    ''' Writes one detail row per grade group for the food in drFOD, starting at int明細位置. It adds
    ''' each group's amount into total slot 2 and leaves the position on the last group row.
    ''' </summary>
    Private Sub Sub_Set_食品詳細_学年別供給(intNINZU As Integer, ByRef int明細位置 As Integer, drFOD As DataRow, ByRef obj明細(,) As Object, intKEITAI As Integer, ByRef obj明細計() As Object)
        Const C1 As Integer = 0
        Const C2 As Integer = 2
        Dim TANKSU As Integer = 0
        Dim intColn As Integer = 2
        Dim decGOKEI3 As Decimal = 0    '金額
        Dim objNENJYO() As Object

        ' Builds group headcounts: one per grade for form 1, pairs of grades for form 2, and two
        ' groups of three for form 3. The teacher count joins the last group only when m_職員量区分 is
        ' 0. For example, form 2 with grades 30,31,29,28,32,30 and 5 teachers gives 61, 57 and 67.
        Select Case intKEITAI
            Case 1
                '小中学校の場合は6枠作成
                TANKSU = 6
                ReDim objNENJYO(TANKSU - 1)
                objNENJYO(0) = 学年人数1
                objNENJYO(1) = 学年人数2
                objNENJYO(2) = 学年人数3
                objNENJYO(3) = 学年人数4
                objNENJYO(4) = 学年人数5
                If m_職員量区分 = 0 Then
                    objNENJYO(5) = 学年人数6 + 教員数
                ElseIf m_職員量区分 = 1 Then
                    '空白
                    objNENJYO(5) = 学年人数6
                End If
            Case 2
                '高の場合は3枠作成
                TANKSU = 3
                ReDim objNENJYO(TANKSU - 1)
                objNENJYO(0) = 学年人数1 + 学年人数2
                objNENJYO(1) = 学年人数3 + 学年人数4
                If m_職員量区分 = 0 Then
                    objNENJYO(2) = 学年人数5 + 学年人数6 + 教員数
                ElseIf m_職員量区分 = 1 Then
                    '空白
                    objNENJYO(2) = 学年人数5 + 学年人数6
                End If
            Case 3
                '教員の場合は2枠作成
                TANKSU = 2
                ReDim objNENJYO(TANKSU - 1)
                objNENJYO(0) = 学年人数1 + 学年人数2 + 学年人数3
                If m_職員量区分 = 0 Then
                    objNENJYO(1) = 学年人数4 + 学年人数5 + 学年人数6 + 教員数
                ElseIf m_職員量区分 = 1 Then
                    '空白
                    objNENJYO(1) = 学年人数4 + 学年人数5 + 学年人数6
                End If
        End Select

        For X As Integer = 0 To TANKSU - 1
            Dim decSIMGSUU As Decimal           '純使用量
            Dim decFODSEIBN23 As Decimal        '純正味量
            Dim intSIMKIKAK As Integer          '機械価格計上区分   0:栄養量ベース、1:食品構成
            Dim strFODNAME As String = String.Empty             '食材名称
            Dim strSIRRYAKUNM As String = String.Empty           '食品名称
            Dim decHIJU As Decimal              '必要量
            Dim decNINZU As Decimal             '人数
            Dim decKOSU As Decimal              '数量
            Dim decKingaku As Decimal           '金額
            Dim strTani As String = String.Empty       '単位
            Dim decSoyo As Decimal              '数量
            Dim dec単価 As Decimal               '単価
            decSIMGSUU = ObjToDec(drFOD("SIMGSUU"))
            decFODSEIBN23 = ObjToDec(drFOD("FODSEIBN23"))     '確認
            intSIMKIKAK = ObjToInt(drFOD("SIMKIKAK"))         '機械価格計上区分   0:栄養量ベース、1:食品構成
            strFODNAME = ObjToStr(drFOD("FODNAME"))           '食材名称
            strSIRRYAKUNM = ObjToStr(drFOD("SIRRYAKUNM"))     '食品名称
            ' The column suffix is X × form + 1: 1–6 for form 1, 1, 3, 5 for form 2, and 1, 4 for
            ' form 3. KYOKIKSU, HOUNAME and SDKNINZU use the same suffix.
            decHIJU = ObjToDec(drFOD("KYOKOSUU" & CStr((X + 1) * intKEITAI - (intKEITAI - 1))))   '必要量
            decSoyo = ObjToDec(drFOD("KYOKIKSU" & CStr((X + 1) * intKEITAI - (intKEITAI - 1))))     '数量
            '人数
            decNINZU = ObjToDec(objNENJYO(X))

            ' The unit price comes from Fnc_Get_単価_学年別供給内訳 using the target headcount, form, group
            ' index, the row and net usage.
            dec単価 = Fnc_Get_単価_学年別供給内訳(intNINZU, intKEITAI, X, drFOD, decSIMGSUU)

            strTani = ObjToStr(drFOD("HOUNAME" & CStr((X + 1) * intKEITAI - (intKEITAI - 1))))   '単位

            decKOSU = 0
            decKingaku = 0

            '分量式の場合は数量計算にはヘッダーの純使用量を使用する
            If intSIMKIKAK = 0 Then
                ' Weight-based: net usage is scaled by the group headcount and grossed up by the
                ' percentage FODSEIBN23. For example, 40 × 30 × 100 / (100 − 10) ≈ 1333.33. A
                ' value of 100 would divide by zero, so 0 and 100 fall back to KYOKIKSU × the
                ' group's SDKNINZU.
                If decFODSEIBN23 <> 0 And decFODSEIBN23 <> 100 Then
                    decKOSU = (decSIMGSUU * decNINZU * 100) / (100 - decFODSEIBN23)     '必要な数量
                Else
                    decKOSU = (decSoyo * ObjToDec(drFOD("SDKNINZU1" & CStr((X + 1) * intKEITAI - (intKEITAI - 1)))))
                End If
            Else
                ' Count-based rounding up, as in the first method: 0.5 × 31 = 15.5 gives 16.
                decKOSU = Math.Truncate(ObjToDec((decHIJU * decNINZU) + 0.99))
            End If

            decKingaku = Math.Round(dec単価 * decNINZU, MidpointRounding.AwayFromZero)
            ' Group rows always use columns 2–7, whatever block the caller chose.
            obj明細(C1, int明細位置) = "　　" & strFODNAME   '食品名称
            obj明細(C1 + 1, int明細位置) = strSIRRYAKUNM   '食品名称
            If decSIMGSUU <> 0 Then
                obj明細(C2, int明細位置) = decHIJU.ToString("##0.00; ; ; ")   '数量
                obj明細(C2 + 1, int明細位置) = strTani            '単位
            End If

            obj明細(C2 + 2, int明細位置) = decSoyo.ToString("##0.00; ; ; ")    '使用量
            obj明細(C2 + 3, int明細位置) = dec単価.ToString("#,0.00; ; ; ")    '単価
            obj明細(C2 + 4, int明細位置) = decKOSU.ToString("##0.00; ; ; ")
            obj明細(C2 + 5, int明細位置) = decKingaku.ToString("#,##0; ; ; ")

            If ObjToStr(drFOD("TANI1")).Trim() <> String.Empty Then
                obj明細(15, int明細位置) = ObjToStr(drFOD("TANI1"))     '単位
            Else
                obj明細(15, int明細位置) = ObjToStr(drFOD("TANI2"))     '単位
            End If

            decGOKEI3 = ObjToDec(obj明細計(intColn))
            obj明細計(intColn) = decGOKEI3 + decKingaku          '合計金額

            ' The position moves forward and the grid grows between groups but not after the last
            ' one. The position therefore ends on the last group row, which is saved in
            ' PintKYOKYU_END.
            If X <> TANKSU - 1 Then
                int明細位置 += 1
                ReDim Preserve obj明細(16, int明細位置)
            Else
                PintKYOKYU_END = int明細位置
            End If
        Next

    End Sub

#End Region

End Class
