' Works out unit prices for a supply breakdown from the numbered columns of one food row, and
' turns a two-dimensional detail array into print-work rows for a paged report. Both insert
' routines first add a heading blank row, then add one row per detail entry, starting a new page
' with a fresh blank row every 40 entries, and finally pad the last page with blank rows up to
' CintPageRowNum. The two routines differ only in how the form's 学校区分 and intVersion choose which
' 対象名/対象人数 pairs fill the two target columns. They share form state: the tax rate, 学校区分, the
' target names and counts, the printed school and center text boxes, and the running page number
' passed in ByRef. Nested classes and enums supply guide messages, column names, number formats
' and mode values.
Option Compare Text

Imports System.String
Imports GrapeCity.Win.Editors

Imports Ks = ItsAppBase.StringA

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

    '*------------------------------------------------------------------------------*
    '*  定数・フィールド宣言                                                        *
    '*------------------------------------------------------------------------------*



    '*** 機能説明 *****************************************************************
    '*  供給内訳の単価を取得する
    '*******************************************************************************
    Public Function Fnc_Get_単価_学年別供給内訳( _
                                        intNINZU As Integer, _
                                        intKEITAI As Integer, _
                                        intR As Integer, _
                                        drFOD As DataRow, _
                                        decGSUU As Decimal) As Decimal

        ' The column suffix is (intR + 1) * intKEITAI - (intKEITAI - 1), which reduces to intR *
        ' intKEITAI + 1. For example, intR = 2 and intKEITAI = 3 give 7, so the code reads
        ' "KIKKBN1" & "7" = "KIKKBN17" and "KIKSZEIKBN7". With intR = 0 the suffix is always 1,
        ' whatever intKEITAI is.
        Dim strKIKKBN As String = ItsAppBase.SysValope.ObjToStr(drFOD("KIKKBN1" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim intKIKSZEIKBN As Integer = ItsAppBase.SysValope.ObjToInt(drFOD("KIKSZEIKBN" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim decKIKSURYO As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KIKSURYO" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim decKIKTANKA As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KIKTANKA" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim decKYOKOSUU As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KYOKOSUU" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        ' SIMYOTEI is a single unnumbered column, so every intR and intKEITAI shares the same
        ' value.
        Dim decSimyotei As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("SIMYOTEI"))

        ' The result starts at 0 and is replaced only by the branches below.
        Fnc_Get_単価_学年別供給内訳 = 0
        ' A non-blank category uses the stored unit price directly. A blank category derives the
        ' price from the quantity, SIMYOTEI and decGSUU.
        If strKIKKBN <> "" Then
            If intKIKSZEIKBN = 0 Then

                ' When the tax flag is 0, tax is added on top of the price: a price of 100 with
                ' m_税率 = 10 gives 100 * (1 + 10 * 0.01) = 110. The product is passed through
                ' ObjToDec so that a Decimal is returned.
                Fnc_Get_単価_学年別供給内訳 = ItsAppBase.SysValope.ObjToDec(decKIKTANKA * (1 + ((m_税率) * 0.01)))

            Else

                ' Any nonzero tax flag skips the tax step and multiplies the price by the supply
                ' count, e.g. 120 * 3 = 360.
                Fnc_Get_単価_学年別供給内訳 = decKIKTANKA * decKYOKOSUU

            End If

        Else

            If decKIKSURYO <> 0 Then
                ' Example: KIKSURYO 2, SIMYOTEI 300, decGSUU 100 and KYOKOSUU 5 give (2 * 300 /
                ' 100) * 5 = 30. Because this is Decimal division, decGSUU must be nonzero
                ' whenever KIKSURYO is nonzero, or the division throws.
                Fnc_Get_単価_学年別供給内訳 = (decKIKSURYO * decSimyotei / decGSUU) * decKYOKOSUU
            Else
                Fnc_Get_単価_学年別供給内訳 = 0
            End If

        End If

    End Function

    '*** 機能説明 *****************************************************************
    '*  データを抽出して、帳票ワークに出力
    '*******************************************************************************
    Private Sub Sub_INSERT_帳票データ_0( _
                            intVersion As Integer, _
                            ByRef dttPrint As DataTable, _
                            drDR As DataRow, _
                            obj明細(,) As Object, _
                            ByRef intPageNO As Integer, _
                            ByRef obj明細計() As Object)

        ' dtmSIMYMD is filled only by ObjTryToDate, and its value is written into YMD, TSUKI and
        ' NICHI of every row even when the conversion did not succeed.
        Dim dtmSIMYMD As Date
        Dim drPrint As DataRow
        Dim intRETGET As ItsAppBase.SysConst.Returns
        Dim strYYYY As String = String.Empty
        Dim strGENGOU As String = String.Empty
        Dim strGENGOU2 As String = String.Empty
        Dim intGENGOU_YEAR As Integer = 0
        Dim strYOUBI As String = String.Empty


        '***** 和暦年度(西暦年)の取得 *****
        intRETGET = ItsAppBase.SysValope.ObjTryToDate(drDR("SIMYMD"), dtmSIMYMD)
        ' If SIMYMD cannot be read as a date, strYOUBI stays empty and intGENGOU_YEAR stays 0, so
        ' each row prints "0 年" and a bare "曜日".
        If intRETGET = ItsAppBase.SysConst.Returns.SYS_OK Then
            intRETGET = ItsCustom.Calendar.Get和暦情報(dtmSIMYMD, strYYYY, strGENGOU, intGENGOU_YEAR, strGENGOU2)
            ' If the era lookup fails, the year shown falls back to the Gregorian year of the
            ' date.
            If Not intRETGET = ItsAppBase.SysConst.Returns.SYS_OK Then
                strYYYY = String.Empty
                strGENGOU = String.Empty
                intGENGOU_YEAR = dtmSIMYMD.Year
                strGENGOU2 = String.Empty
            End If
            ' "ddd" gives the abbreviated day name for the current culture. Under a Japanese
            ' culture, such as "月", it combines with the appended "曜日" into a full weekday.
            strYOUBI = dtmSIMYMD.ToString("ddd")
        End If
        ' The entry count is the length of the second dimension. The loop below runs i from 0 to
        ' count - 2, so the last index of that dimension is never printed as a detail row.
        Dim i摘要行数 As Integer = obj明細.GetLength(1)
        ' j is the row position on the current page. It starts at 2 because the heading blank row
        ' occupies position 1.
        Dim j As Integer = 2
        ' intPageCount restarts at 1 on every call, while intPageNO is ByRef and keeps counting
        ' across calls made by the caller.
        Dim intPageCount As Integer = 1
        Dim bln合計非表示 As Boolean = False

        'ページの最初には空白を一行挿入する
        Sub_INSERT空白行_0(intVersion, dttPrint, drDR, intPageNO, 1, i摘要行数, 1, obj明細計)
        ' bln合計非表示 is set only when the items overflow the first page, that is 41 or more printed
        ' entries, since 40 fit in rows 2 to 41. The totals columns are then blank on the first
        ' page and filled from the second page on, once the break clears the flag.
        If (i摘要行数 - 1) >= CintPageRowNum Then
            bln合計非表示 = True
        End If

        ' 開始。タイトル摘要分ループ
        For i = 0 To i摘要行数 - 2

            '42行目がページの改ページの最大行数のため、１行で最後まで行かない場合、
            '遅にページを改める
            If j = 42 Then
                ' Once a page holds positions 2 to 41, the next entry bumps the running page
                ' number and starts a new page. Example: 45 entries put 40 on the first page and 5
                ' on the second, at positions 2 to 6.
                intPageNO = intPageNO + 1

                ' The new page gets its own blank row at position 1 (mode 2) before any detail
                ' row, matching the layout of the first page.
                Sub_INSERT空白行_0(intVersion, dttPrint, drDR, intPageNO, 2, i摘要行数, 1, obj明細計)

                j = 2
                intPageCount = intPageCount + 1
                ' Clearing the flag means every row from the second page on carries the filled
                ' totals columns.
                bln合計非表示 = False
            End If

            ' Each detail row repeats the header fields (names, date, school and center, page
            ' numbers), so the report can read them from any row.
            drPrint = dttPrint.NewRow
            drPrint("KONNM1") = ItsAppBase.SysValope.ObjToStr(drDR("KONNM1"))
            drPrint("KONNM2") = ItsAppBase.SysValope.ObjToStr(drDR("KONNM2"))
            drPrint("YMD") = dtmSIMYMD
            drPrint("NEN") = intGENGOU_YEAR & " 年"
            drPrint("TSUKI") = ItsAppBase.SysValope.ObjToStr(dtmSIMYMD.Month) & " 月"
            drPrint("NICHI") = ItsAppBase.SysValope.ObjToStr(dtmSIMYMD.Day) & " 日"
            drPrint("YOUBI") = strYOUBI & "曜日"
            drPrint("KONKBRENBAN") = ItsAppBase.SysValope.ObjToStr(drDR("KONKBNM"))
            drPrint("出力日") = Date.Now

            drPrint("SCHNM") = gct印刷学校名.Text.Trim
            drPrint("CENNM") = gct印刷ｾﾝﾀｰ名.Text.Trim
            ' PAGENO is the running number across the whole print, and PAGE is the page count
            ' within this call only.
            drPrint("PAGENO") = intPageNO
            drPrint("PAGE") = intPageCount

            ' 学校区分 and intVersion together choose which target name and count pairs are printed.
            ' Any 学校区分 value not listed, or any intVersion other than 0 to 2 under case 0, leaves
            ' PTNNM1, NINZU1, PTNNM2, NINZU2 and NINZUKEI unassigned in the new row.
            Select Case 学校区分
                Case 0

                    Select Case intVersion

                        Case 0

                            drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名1)
                            ' With the "####" format a count of 0 prints as an empty string and 25
                            ' prints as "25".
                            drPrint("NINZU1") = 対象人数1.ToString("####")

                            drPrint("PTNNM2") = String.Empty
                            drPrint("NINZU2") = String.Empty

                            drPrint("NINZUKEI") = 対象人数1.ToString("####")

                        Case 1

                            drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名2)
                            drPrint("NINZU1") = 対象人数2.ToString("####")

                            drPrint("PTNNM2") = ItsAppBase.SysValope.ObjToStr(対象名3)
                            drPrint("NINZU2") = 対象人数3.ToString("####")

                            ' NINZUKEI is the sum of the two counts shown, e.g. 30 + 28 = 58.
                            drPrint("NINZUKEI") = (対象人数2 + 対象人数3).ToString("####")

                        Case 2

                            drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名4)
                            drPrint("NINZU1") = 対象人数4.ToString("####")

                            drPrint("PTNNM2") = String.Empty
                            drPrint("NINZU2") = String.Empty

                            drPrint("NINZUKEI") = 対象人数4.ToString("####")

                    End Select

                Case 1

                    drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名2)
                    drPrint("NINZU1") = 対象人数2.ToString("####")

                    drPrint("PTNNM2") = String.Empty
                    drPrint("NINZU2") = String.Empty
                    drPrint("NINZUKEI") = 対象人数2.ToString("####")

                Case 2

                    drPrint("PTNNM1") = String.Empty
                    drPrint("NINZU1") = String.Empty

                    drPrint("PTNNM2") = ItsAppBase.SysValope.ObjToStr(対象名3)
                    drPrint("NINZU2") = 対象人数3.ToString("####")

                    drPrint("NINZUKEI") = 対象人数3.ToString("####")

                Case 3, 6

                    drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名4)
                    drPrint("NINZU1") = 対象人数4.ToString("####")

                    drPrint("PTNNM2") = String.Empty
                    drPrint("NINZU2") = String.Empty

                    drPrint("NINZUKEI") = 対象人数4.ToString("####")

                Case 5

                    drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名1)
                    drPrint("NINZU1") = 対象人数1.ToString("####")

                    drPrint("PTNNM2") = String.Empty
                    drPrint("NINZU2") = String.Empty

                    drPrint("NINZUKEI") = 対象人数1.ToString("####")
            End Select
            ' NO records the position on the page (2 to 41), and LASTNO gives the report the last
            ' position that padding fills.
            drPrint("NO") = j
            drPrint("LASTNO") = CintPageRowNum
            ' The first dimension of obj明細 holds the fields of one entry: 0 and 1 are names, 2 to
            ' 7 belong to the first target, 8 to 13 to the second, and 15 is the unit shown with
            ' the combined totals.
            drPrint("FODNM") = ItsAppBase.SysValope.ObjToStr(obj明細(0, i))
            drPrint("SIRNM") = ItsAppBase.SysValope.ObjToStr(obj明細(1, i))

            drPrint("SHOMI_1") = ItsAppBase.SysValope.ObjToStr(obj明細(2, i))
            drPrint("TANI_1") = ItsAppBase.SysValope.ObjToStr(obj明細(3, i))
            drPrint("SIYO_1") = ItsAppBase.SysValope.ObjToStr(obj明細(4, i))
            drPrint("TANKA_1") = ItsAppBase.SysValope.ObjToStr(obj明細(5, i))
            drPrint("SOSIYO_1") = ItsAppBase.SysValope.ObjToStr(obj明細(6, i))
            drPrint("SOKINGK_1") = ItsAppBase.SysValope.ObjToStr(obj明細(7, i))

            drPrint("SHOMI_2") = ItsAppBase.SysValope.ObjToStr(obj明細(8, i))
            drPrint("TANI_2") = ItsAppBase.SysValope.ObjToStr(obj明細(9, i))
            drPrint("SIYO_2") = ItsAppBase.SysValope.ObjToStr(obj明細(10, i))
            drPrint("TANKA_2") = ItsAppBase.SysValope.ObjToStr(obj明細(11, i))
            drPrint("SOSIYO_2") = ItsAppBase.SysValope.ObjToStr(obj明細(12, i))
            drPrint("SOKINGK_2") = ItsAppBase.SysValope.ObjToStr(obj明細(13, i))

            ' The combined usage adds the two targets' total usages. For example, 1.25 + 0.5
            ' prints "1.75", while zero or negative sums print as a single space through the later
            ' format sections.
            drPrint("GOKEISIYO") = (ItsAppBase.SysValope.ObjToDec(obj明細(6, i)) _
                                + ItsAppBase.SysValope.ObjToDec(obj明細(12, i))).ToString("##0.00; ; ; ")
            drPrint("GOKEITANI") = ItsAppBase.SysValope.ObjToStr(obj明細(15, i))
            ' The amount uses thousands separators and no decimals, e.g. 12345.6 prints "12,346".
            drPrint("GOKEIKINGK") = (ItsAppBase.SysValope.ObjToDec(obj明細(7, i)) _
                                + ItsAppBase.SysValope.ObjToDec(obj明細(13, i))).ToString("#,##0; ; ; ")
            ' These blanks apply only while bln合計非表示 is set, which is the first page of a list that
            ' overflows it.
            If bln合計非表示 = True Then
                drPrint("SIYOKEI_1") = String.Empty
                drPrint("TANKAKEI_1") = String.Empty
                drPrint("SOKINGK1_1") = String.Empty
                drPrint("SIYOKEI_2") = String.Empty
                drPrint("TANKAKEI_2") = String.Empty
                drPrint("SOKINGK1_2") = String.Empty
                drPrint("GOKEIKINGKKEI") = String.Empty
            Else
                ' Every row that shows totals repeats the same six values from obj明細計. That array
                ' is not changed here and is also handed to the blank-row routine.
                drPrint("SIYOKEI_1") = ItsAppBase.SysValope.ObjToDec(obj明細計(0)).ToString("#,0.00; ; ; ")
                drPrint("TANKAKEI_1") = ItsAppBase.SysValope.ObjToDec(obj明細計(1)).ToString("#,0.00; ; ; ")
                drPrint("SOKINGK1_1") = ItsAppBase.SysValope.ObjToDec(obj明細計(2)).ToString("#,##0; ; ; ")

                drPrint("SIYOKEI_2") = ItsAppBase.SysValope.ObjToDec(obj明細計(3)).ToString("#,0.00; ; ; ")
                drPrint("TANKAKEI_2") = ItsAppBase.SysValope.ObjToDec(obj明細計(4)).ToString("#,0.00; ; ; ")
                drPrint("SOKINGK1_2") = ItsAppBase.SysValope.ObjToDec(obj明細計(5)).ToString("#,##0; ; ; ")
                ' The grand total adds the two targets' amount totals, e.g. 1,200 + 800 prints
                ' "2,000".
                drPrint("GOKEIKINGKKEI") = (ItsAppBase.SysValope.ObjToDec(obj明細計(2)) + _
                                           ItsAppBase.SysValope.ObjToDec(obj明細計(5))).ToString("#,##0; ; ; ")
            End If
            ' Rows are appended in print order, so the sequence of blank and detail rows in
            ' dttPrint is the page layout.
            dttPrint.Rows.Add(drPrint)

            j = j + 1

        Next
        '最下項は常に空白行を挿入
        For i = j To CintPageRowNum
            ' Blank rows fill positions j to CintPageRowNum on the last page. If j is already past
            ' CintPageRowNum, the loop does not run and no padding is added.
            Sub_INSERT空白行_0(intVersion, dttPrint, drDR, intPageNO, 2, i摘要行数, i, obj明細計)
        Next
    End Sub

    '*** 機能説明 *****************************************************************
    '*  データを抽出して、帳票ワークに出力
    '*******************************************************************************
    Private Sub Sub_INSERT_帳票データ_1( _
                            intVersion As Integer, _
                            ByRef dttPrint As DataTable, _
                            drDR As DataRow, _
                            obj明細(,) As Object, _
                            ByRef intPageNO As Integer, _
                            ByRef obj明細計() As Object)

        Dim dtmSIMYMD As Date
        Dim drPrint As DataRow
        Dim intRETGET As ItsAppBase.SysConst.Returns
        Dim strYYYY As String = String.Empty
        Dim strGENGOU As String = String.Empty
        Dim strGENGOU2 As String = String.Empty
        Dim intGENGOU_YEAR As Integer = 0
        Dim strYOUBI As String = String.Empty


        '***** 和暦年度(西暦年)の取得 *****
        intRETGET = ItsAppBase.SysValope.ObjTryToDate(drDR("SIMYMD"), dtmSIMYMD)
        ' The date, era, weekday and pagination handling below is the same as in
        ' Sub_INSERT_帳票データ_0. Only the blank-row routine and the target mapping differ.
        If intRETGET = ItsAppBase.SysConst.Returns.SYS_OK Then
            intRETGET = ItsCustom.Calendar.Get和暦情報(dtmSIMYMD, strYYYY, strGENGOU, intGENGOU_YEAR, strGENGOU2)
            If Not intRETGET = ItsAppBase.SysConst.Returns.SYS_OK Then
                strYYYY = String.Empty
                strGENGOU = String.Empty
                intGENGOU_YEAR = dtmSIMYMD.Year
                strGENGOU2 = String.Empty
            End If
            strYOUBI = dtmSIMYMD.ToString("ddd")
        End If
        ' As in the other routine, only indices 0 to count - 2 of the second dimension become
        ' detail rows.
        Dim i摘要行数 As Integer = obj明細.GetLength(1)
        Dim j As Integer = 2
        Dim intPageCount As Integer = 1
        Dim bln合計非表示 As Boolean = False

        'ページの最初には空白を一行挿入する
        Sub_INSERT空白行_1(intVersion, dttPrint, drDR, intPageNO, 1, i摘要行数, 1, obj明細計)
        ' The totals stay blank on the first page only when the entry count reaches
        ' CintPageRowNum, and the page break below clears the flag.
        If (i摘要行数 - 1) >= CintPageRowNum Then
            bln合計非表示 = True
        End If

        ' 開始。タイトル摘要分ループ
        For i = 0 To i摘要行数 - 2

            '42行目がページの改ページの最大行数のため、１行で最後まで行かない場合、
            '遅にページを改める
            If j = 42 Then
                ' The page breaks after position 41, advancing the running page number and
                ' starting again at position 2 after a new blank row.
                intPageNO = intPageNO + 1

                Sub_INSERT空白行_1(intVersion, dttPrint, drDR, intPageNO, 2, i摘要行数, 1, obj明細計)

                j = 2
                intPageCount = intPageCount + 1
                bln合計非表示 = False
            End If

            drPrint = dttPrint.NewRow
            drPrint("KONNM1") = ItsAppBase.SysValope.ObjToStr(drDR("KONNM1"))
            drPrint("KONNM2") = ItsAppBase.SysValope.ObjToStr(drDR("KONNM2"))
            drPrint("YMD") = dtmSIMYMD
            drPrint("NEN") = intGENGOU_YEAR & " 年"
            drPrint("TSUKI") = ItsAppBase.SysValope.ObjToStr(dtmSIMYMD.Month) & " 月"
            drPrint("NICHI") = ItsAppBase.SysValope.ObjToStr(dtmSIMYMD.Day) & " 日"
            drPrint("YOUBI") = strYOUBI & "曜日"
            drPrint("KONKBRENBAN") = ItsAppBase.SysValope.ObjToStr(drDR("KONKBNM"))
            drPrint("出力日") = Date.Now

            drPrint("SCHNM") = gct印刷学校名.Text.Trim
            drPrint("CENNM") = gct印刷ｾﾝﾀｰ名.Text.Trim
            drPrint("PAGENO") = intPageNO
            drPrint("PAGE") = intPageCount

            ' In this layout, 学校区分 0 pairs targets 1 and 2 for intVersion 0 and targets 3 and 4
            ' for intVersion 1. Other intVersion values leave the target columns unassigned.
            If 学校区分 = 0 Then

                Select Case intVersion

                    Case 0
                        drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名1)
                        drPrint("NINZU1") = 対象人数1.ToString("####")
                        drPrint("PTNNM2") = ItsAppBase.SysValope.ObjToStr(対象名2)
                        drPrint("NINZU2") = 対象人数2.ToString("####")

                        drPrint("NINZUKEI") = (対象人数1 + 対象人数2).ToString("####")

                    Case 1

                        drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名3)
                        drPrint("NINZU1") = 対象人数3.ToString("####")
                        drPrint("PTNNM2") = ItsAppBase.SysValope.ObjToStr(対象名4)
                        drPrint("NINZU2") = 対象人数4.ToString("####")

                        drPrint("NINZUKEI") = (対象人数3 + 対象人数4).ToString("####")

                End Select

            ElseIf 学校区分 = 1 Then

                ' For 学校区分 1, intVersion 1 shows only target 3, so the second column is blank and
                ' NINZUKEI equals that one count.
                Select Case intVersion

                    Case 0

                        drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名1)
                        drPrint("NINZU1") = 対象人数1.ToString("####")

                        drPrint("PTNNM2") = ItsAppBase.SysValope.ObjToStr(対象名2)
                        drPrint("NINZU2") = 対象人数2.ToString("####")

                        drPrint("NINZUKEI") = (対象人数1 + 対象人数2).ToString("####")

                    Case 1
                        drPrint("PTNNM1") = ItsAppBase.SysValope.ObjToStr(対象名3)
                        drPrint("NINZU1") = 対象人数3.ToString("####")

                        drPrint("PTNNM2") = String.Empty
                        drPrint("NINZU2") = String.Empty

                        drPrint("NINZUKEI") = 対象人数3.ToString("####")

                End Select

            ElseIf 学校区分 = 2 Then

                ' For 学校区分 2, target 4 goes in the second column and the first is blank. Values
                ' other than 0, 1 and 2 leave all target columns unassigned.
                drPrint("PTNNM1") = String.Empty
                drPrint("NINZU1") = String.Empty

                drPrint("PTNNM2") = ItsAppBase.SysValope.ObjToStr(対象名4)
                drPrint("NINZU2") = 対象人数4.ToString("####")

                drPrint("NINZUKEI") = 対象人数4.ToString("####")

            End If

            drPrint("NO") = j
            drPrint("LASTNO") = CintPageRowNum
            drPrint("FODNM") = ItsAppBase.SysValope.ObjToStr(obj明細(0, i))
            drPrint("SIRNM") = ItsAppBase.SysValope.ObjToStr(obj明細(1, i))

            drPrint("SHOMI_1") = ItsAppBase.SysValope.ObjToStr(obj明細(2, i))
            drPrint("TANI_1") = ItsAppBase.SysValope.ObjToStr(obj明細(3, i))
            drPrint("SIYO_1") = ItsAppBase.SysValope.ObjToStr(obj明細(4, i))
            drPrint("TANKA_1") = ItsAppBase.SysValope.ObjToStr(obj明細(5, i))
            drPrint("SOSIYO_1") = ItsAppBase.SysValope.ObjToStr(obj明細(6, i))
            drPrint("SOKINGK_1") = ItsAppBase.SysValope.ObjToStr(obj明細(7, i))

            drPrint("SHOMI_2") = ItsAppBase.SysValope.ObjToStr(obj明細(8, i))
            drPrint("TANI_2") = ItsAppBase.SysValope.ObjToStr(obj明細(9, i))
            drPrint("SIYO_2") = ItsAppBase.SysValope.ObjToStr(obj明細(10, i))
            drPrint("TANKA_2") = ItsAppBase.SysValope.ObjToStr(obj明細(11, i))
            drPrint("SOSIYO_2") = ItsAppBase.SysValope.ObjToStr(obj明細(12, i))
            drPrint("SOKINGK_2") = ItsAppBase.SysValope.ObjToStr(obj明細(13, i))

            ' The sums and formats match the other routine: usage is shown with two decimals,
            ' amounts with separators, and zero prints blank.
            drPrint("GOKEISIYO") = (ItsAppBase.SysValope.ObjToDec(obj明細(6, i)) _
                                + ItsAppBase.SysValope.ObjToDec(obj明細(12, i))).ToString("##0.00; ; ; ")
            drPrint("GOKEITANI") = ItsAppBase.SysValope.ObjToStr(obj明細(15, i))
            drPrint("GOKEIKINGK") = (ItsAppBase.SysValope.ObjToDec(obj明細(7, i)) _
                                + ItsAppBase.SysValope.ObjToDec(obj明細(13, i))).ToString("#,##0; ; ; ")
            If bln合計非表示 = True Then
                drPrint("SIYOKEI_1") = String.Empty
                drPrint("TANKAKEI_1") = String.Empty
                drPrint("SOKINGK1_1") = String.Empty
                drPrint("SIYOKEI_2") = String.Empty
                drPrint("TANKAKEI_2") = String.Empty
                drPrint("SOKINGK1_2") = String.Empty
                drPrint("GOKEIKINGKKEI") = String.Empty
            Else
                drPrint("SIYOKEI_1") = ItsAppBase.SysValope.ObjToDec(obj明細計(0)).ToString("#,0.00; ; ; ")
                drPrint("TANKAKEI_1") = ItsAppBase.SysValope.ObjToDec(obj明細計(1)).ToString("#,0.00; ; ; ")
                drPrint("SOKINGK1_1") = ItsAppBase.SysValope.ObjToDec(obj明細計(2)).ToString("#,##0; ; ; ")

                drPrint("SIYOKEI_2") = ItsAppBase.SysValope.ObjToDec(obj明細計(3)).ToString("#,0.00; ; ; ")
                drPrint("TANKAKEI_2") = ItsAppBase.SysValope.ObjToDec(obj明細計(4)).ToString("#,0.00; ; ; ")
                drPrint("SOKINGK1_2") = ItsAppBase.SysValope.ObjToDec(obj明細計(5)).ToString("#,##0; ; ; ")
                drPrint("GOKEIKINGKKEI") = (ItsAppBase.SysValope.ObjToDec(obj明細計(2)) + _
                                           ItsAppBase.SysValope.ObjToDec(obj明細計(5))).ToString("#,##0; ; ; ")
            End If
            dttPrint.Rows.Add(drPrint)

            j = j + 1

        Next

        '最下項は常に空白行を挿入
        For i = j To CintPageRowNum
            ' The last page is padded with blank rows from the next free position through
            ' CintPageRowNum.
            Sub_INSERT空白行_1(intVersion, dttPrint, drDR, intPageNO, 2, i摘要行数, i, obj明細計)
        Next
    End Sub

    ''' <summary>
    ''' The handler body is empty, so the painting of cntButtons is left to the default drawing.
    ''' </summary>
    Private Sub cntButtons_Paint(sender As Object, e As PaintEventArgs) Handles cntButtons.Paint

    End Sub

    '*------------------------------------------------------------------------------*
    '*  定数宣言                                                                    *
    '*------------------------------------------------------------------------------*
    Private Const CdtmErr_日付 As Date = #1/1/1900#

    '*** 機能説明 *****************************************************************
    '*  各処理定数定義
    '*------------------------------------------------------------------------------*
    Private Class OpeGuide
        ''' <summary>
        ''' These are Shared fields rather than Const, so any run-time assignment to one is seen by
        ''' every instance of the form. The key hints name F10, F9 and F5.
        ''' </summary>
        Public Shared MSG_001 As String = "一ヶ月の献立試案を用いて、予定食数分の"
        Public Shared MSG_002 As String = "食材の総使用量を算出する。"
        Public Shared MSG_003 As String = "献立試案No・摘要年月を入力して下さい。"
        Public Shared MSG_004 As String = "学校名・センター名を修正してください。"
        Public Shared MSG_005 As String = "入力した項目はＯＫですか。"
        Public Shared MSG_006 As String = "終了→Ｆ１０"
        Public Shared MSG_007 As String = "取消→Ｆ９"
        Public Shared MSG_008 As String = "ＯＫ→Ｆ５　取消→Ｆ９"
        Public Shared MSG_009 As String = "処理中..."
        Public Shared MSG_010 As String = "対象区分の扱いが異なるため出力できません。"

        Public Shared MSG_011 As String = "試案Noが正しくありません。　再入力"
        Public Shared MSG_012 As String = "学校コードが見つかりません。　再入力"
        Public Shared MSG_013 As String = "摘要年月が正しくありません。　再入力"
        Public Shared MSG_014 As String = "指定された試案番号か摘要年月がおかしい。　再入力"
        Public Shared MSG_015 As String = "この学校コードは処理できません。　再入力"
    End Class
    '*----------------------------------------------------------------------------------*
    '*  グリッド専用定数定義                                                            *
    '*----------------------------------------------------------------------------------*
    Private Class GridDT列名
        ''' <summary>
        ''' The names match the literal column names written in the insert routines above, which use
        ''' string literals rather than these constants. A rename must therefore change both places
        ''' and the print table's schema.
        ''' </summary>
        Public Const KONNM1 As String = "KONNM1"
        Public Const KONNM2 As String = "KONNM2"
        Public Const YMD As String = "YMD"
        Public Const NEN As String = "NEN"
        Public Const TSUKI As String = "TSUKI"
        Public Const NICHI As String = "NICHI"
        Public Const YOUBI As String = "YOUBI"
        Public Const KONKBRENBAN As String = "KONKBRENBAN"
        Public Const 出力日 As String = "出力日"
        Public Const SCHNM As String = "SCHNM"
        Public Const CENNM As String = "CENNM"
        Public Const PAGENO As String = "PAGENO"
        Public Const PAGE As String = "PAGE"
        Public Const PTNNM1 As String = "PTNNM1"
        Public Const NINZU1 As String = "NINZU1"
        Public Const PTNNM2 As String = "PTNNM2"
        Public Const NINZU2 As String = "NINZU2"
        Public Const NINZUKEI As String = "NINZUKEI"
        Public Const NO As String = "NO"
        Public Const LASTNO As String = "LASTNO"
        Public Const FODNM As String = "FODNM"
        Public Const SIRNM As String = "SIRNM"
        Public Const SHOMI_1 As String = "SHOMI_1"
        Public Const TANI_1 As String = "TANI_1"
        Public Const SIYO_1 As String = "SIYO_1"
        Public Const TANKA_1 As String = "TANKA_1"
        Public Const SOSIYO_1 As String = "SOSIYO_1"
        Public Const SOKINGK_1 As String = "SOKINGK_1"
        Public Const SHOMI_2 As String = "SHOMI_2"
        Public Const TANI_2 As String = "TANI_2"
        Public Const SIYO_2 As String = "SIYO_2"
        Public Const TANKA_2 As String = "TANKA_2"
        Public Const SOSIYO_2 As String = "SOSIYO_2"
        Public Const SOKINGK_2 As String = "SOKINGK_2"
        Public Const GOKEISIYO As String = "GOKEISIYO"
        Public Const GOKEITANI As String = "GOKEITANI"
        Public Const GOKEIKINGK As String = "GOKEIKINGK"
        Public Const SIYOKEI_1 As String = "SIYOKEI_1"
        Public Const TANKAKEI_1 As String = "TANKAKEI_1"
        Public Const SOKINGK1_1 As String = "SOKINGK1_1"
        Public Const SIYOKEI_2 As String = "SIYOKEI_2"
        Public Const TANKAKEI_2 As String = "TANKAKEI_2"
        Public Const SOKINGK1_2 As String = "SOKINGK1_2"
        Public Const GOKEIKINGKKEI As String = "GOKEIKINGKKEI"
    End Class
    '*----------------------------------------------------------------------------------*
    '*  フォーマット定数定義                                                            *
    '*----------------------------------------------------------------------------------*
    Public Class clsフォーマット
        ''' <summary>
        ''' In each format the first section formats positive values, and the " " sections make
        ''' negative and zero values print as a single space.
        ''' </summary>
        Public Const 正味重量 As String = "##0.00; ; ; "
        ''' <summary>
        ''' Usage is wrapped in parentheses: 1.5 prints "(1.50)".
        ''' </summary>
        Public Const 使用量 As String = "(##0.00); ; ; "
        ''' <summary>
        ''' This is the same pattern used for the totals of usage and unit price, e.g. 1234.5 prints
        ''' "1,234.50".
        ''' </summary>
        Public Const 単価 As String = "#,0.00; ; ; "
        Public Const 総使用量 As String = "##0.00; ; ; "
        ''' <summary>
        ''' This is the same pattern used for every amount column, e.g. 12345.6 prints "12,346".
        ''' </summary>
        Public Const 総金額 As String = "#,##0; ; ; "
    End Class
    '*------------------------------------------------------------------------------*
    '*  ＥＮＵＭ宣言                                                                *
    '*------------------------------------------------------------------------------*
    Private Enum ProcessMode
        ''' <summary>
        ''' End is a Visual Basic keyword, so the member name needs brackets to be declared and
        ''' referenced.
        ''' </summary>
        [End] = 0
        Begin = 1
    End Enum

    Private Enum ProcessState
        [Off] = 0
        [On] = 1
    End Enum

    Private Enum 実行モード
        初期状態 = 0
        試案コード決定 = 3
        印刷 = 2
    End Enum

End Class
