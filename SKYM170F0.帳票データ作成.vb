' Builds the rows of the print DataTable from menu rows and their food detail rows.
' Sub_Creat_帳票データ_0 and _1 loop over the menu rows and filter the detail rows by date. They call
' Sub_Set_数量, then call Sub_Set_明細_0 or _1 once for each target group that has people. That method
' lays the dishes and foods out as columns of a matrix and passes it to Sub_INSERT_帳票データ_0. The
' page counter, the target names and counts, the school type 学校区分 and the P-prefixed flags are
' shared state. Option Compare Text makes the = and <> string tests in this file ignore case.
Option Compare Text

Imports ItsCustom
Imports ItsEntity
Imports ItsAppBase
Imports ItsAppBase.SysValope
Imports ItsAppBase.SysConst
Imports ItsSearch

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 帳票データ　空白データINSERT処理 Version0 
    ''' </summary>
    ''' <param name="intVersion"></param>
    ''' <param name="dttPrint"></param>
    ''' <param name="drDR"></param>
    ''' <param name="intPAGENO"></param>
    ''' <param name="intPAGE"></param>
    ''' <param name="intLASTNO"></param>
    ''' <param name="intNO"></param>
    ''' <param name="obj明細計"></param>
    ''' <remarks></remarks>
    Private Sub Sub_INSERT空白行_0(ByVal intVersion As Integer, ByRef dttPrint As DataTable, ByVal drDR As DataRow, _
                               ByVal intPAGENO As Integer, ByVal intPAGE As Integer, ByVal intLASTNO As Integer, _
                               ByVal intNO As Integer, ByRef obj明細計() As Object)

        ' Adds one filler row that carries only the page, menu, date, school and target headings.
        ' Its food and amount columns are blank, and it optionally carries the running subtotals
        ' from obj明細計.
        Dim dtdYMD As Date
        Dim strGengoL12 As String = String.Empty
        Dim strGengoS1 As String = String.Empty
        Dim strGengo1 As String = String.Empty
        Dim intYear As Integer = 0
        Dim strYOUBI As String = String.Empty

        ' If SIMYMD does not convert, dtdYMD keeps Date's default value, intYear stays 0 and
        ' strYOUBI stays empty. The row then shows "0 年", "1 月", "1 日" and a bare "曜日".
        If ObjTryToDate(drDR("SIMYMD"), dtdYMD) = Returns.OK Then
            If Calendar.Get和暦情報(dtdYMD, strGengoS1, strGengo1, intYear, strGengoL12) = Returns.OK Then

            Else
                ' When the era lookup fails, the year falls back to the Western year, so 2024 is
                ' printed as "2024 年".
                strGengoS1 = String.Empty
                strGengo1 = String.Empty
                intYear = dtdYMD.Year
                strGengoL12 = String.Empty
            End If
            ' "ddd" gives the abbreviated day name of the current culture, and "曜日" is appended to
            ' it below.
            strYOUBI = dtdYMD.ToString("ddd") '曜日
        End If

        Dim drPRT As DataRow
        drPRT = dttPrint.NewRow
        '抽出テータセット
        drPRT("PAGENO") = intPAGENO                                 'ページNo.
        drPRT("PAGE") = intPAGE
        drPRT("KONNM1") = drDR("KONNM1").ToString                   '献立名称
        drPRT("KONNM2") = drDR("KONNM2").ToString
        drPRT("YMD") = dtdYMD
        drPRT("NEN") = intYear & " 年"
        drPRT("TSUKI") = dtdYMD.Month & " 月"                      '使用年月日
        drPRT("NICHI") = dtdYMD.Day & " 日"
        drPRT("YOUBI") = strYOUBI & "曜日"
        drPRT("KONKBRENBAN") = drDR("KONKBNM").ToString             '献立区分名称
        drPRT("出力日") = DateTime.Now                             '出力日
        drPRT("SCHNM") = gct印刷学校名.Text.Trim                   '学校名
        drPRT("CENNM") = gct印刷ｾﾝﾀｰ名.Text.Trim                   'センター名 
        ' For 学校区分 0 the heading follows intVersion, matching the groups that Sub_Creat_帳票データ_0
        ' writes: 0 is target 1, 1 is targets 2 and 3 together, 2 is target 4. For other school
        ' types only 学校区分 decides.
        If 学校区分 = 0 Then
            Select Case intVersion
                Case 0
                    drPRT("PTNNM1") = 対象名1                       '対象名
                    ' The "####" format prints zero as an empty string, so a count of 0 shows as
                    ' blank and 120 shows as "120".
                    drPRT("NINZU1") = 対象人数1.ToString("####")    '人数
                    drPRT("PTNNM2") = String.Empty                  '対象名2
                    drPRT("NINZU2") = String.Empty                  '人数2
                    drPRT("NINZUKEI") = 対象人数1.ToString("####")  '対象人数計
                Case 1
                    drPRT("PTNNM1") = 対象名2                       '対象名
                    drPRT("NINZU1") = 対象人数2.ToString("####")    '人数      
                    drPRT("PTNNM2") = 対象名3                       '対象名
                    drPRT("NINZU2") = 対象人数3.ToString("####")    '人数
                    ' The total heading is the sum of both slots. For example, 30 and 15 people
                    ' give "45".
                    drPRT("NINZUKEI") = (対象人数2 + 対象人数3).ToString("####")    '人数
                Case 2
                    drPRT("PTNNM1") = 対象名4                       '対象名
                    drPRT("NINZU1") = 対象人数4.ToString("####")    '人数
                    drPRT("PTNNM2") = String.Empty                  '対象名2
                    drPRT("NINZU2") = String.Empty                  '人数2
                    drPRT("NINZUKEI") = 対象人数4.ToString("####")  '対象人数計
            End Select
        Else
            ' A 学校区分 not listed here, such as 4, leaves the PTNNM and NINZU columns unassigned.
            Select Case 学校区分
                Case 1
                    drPRT("PTNNM1") = 対象名2                       '対象名
                    drPRT("NINZU1") = 対象人数2.ToString("####")    '人数
                    drPRT("PTNNM2") = String.Empty                  '対象名2
                    drPRT("NINZU2") = String.Empty                  '人数2
                    drPRT("NINZUKEI") = 対象人数2.ToString("####")  '対象人数計
                Case 2
                    drPRT("PTNNM1") = String.Empty                  '対象名2
                    drPRT("NINZU1") = String.Empty                  '人数2
                    drPRT("PTNNM2") = 対象名3                       '対象名
                    drPRT("NINZU2") = 対象人数3.ToString("####")    '人数
                    drPRT("NINZUKEI") = 対象人数3.ToString("####")  '対象人数計
                Case 3, 6
                    drPRT("PTNNM1") = 対象名4                       '対象名
                    drPRT("NINZU1") = 対象人数4.ToString("####")    '人数
                    drPRT("PTNNM2") = String.Empty                  '対象名2
                    drPRT("NINZU2") = String.Empty                  '人数2
                    drPRT("NINZUKEI") = 対象人数4.ToString("####")  '対象人数計
                Case 5
                    drPRT("PTNNM1") = 対象名1                       '対象名
                    drPRT("NINZU1") = 対象人数1.ToString("####")    '人数
                    drPRT("PTNNM2") = String.Empty                  '対象名2
                    drPRT("NINZU2") = String.Empty                  '人数2
                    drPRT("NINZUKEI") = 対象人数1.ToString("####")  '対象人数計
            End Select
        End If

        drPRT("NO") = intNO                                         '行No
        drPRT("LASTNO") = CintPageRowNum                            '最終行No
        drPRT("FODNM") = String.Empty                               '食品名
        drPRT("SIRNM") = String.Empty                               '仕入先名
        '----------1レコード目------------------------------------------------------
        drPRT("SHOMI_1") = String.Empty                             '正味量1
        drPRT("TANI_1") = String.Empty                              '単位1
        drPRT("SIYO_1") = String.Empty                              '使用量1
        drPRT("TANKA_1") = String.Empty                             '単価1
        drPRT("SOSIYO_1") = String.Empty                            '総使用量1
        drPRT("SOKINGK_1") = String.Empty                           '総金額1
        '----------2レコード目------------------------------------------------------

        drPRT("SHOMI_2") = String.Empty                             '正味量2
        drPRT("TANI_2") = String.Empty                              '単位2
        drPRT("SIYO_2") = String.Empty                              '使用量2
        drPRT("TANKA_2") = String.Empty                             '単価2
        drPRT("SOSIYO_2") = String.Empty                            '総使用量2
        drPRT("SOKINGK_2") = String.Empty                           '総金額2
        '----------合計値-----------------------------------------------------------
        drPRT("GOKEISIYO") = String.Empty                           '合計食数
        drPRT("GOKEITANI") = String.Empty                           '合計単位
        drPRT("GOKEIKINGK") = String.Empty                          '合計金額
        '----------各小計------------------------------------------------------

        If intNO = 1 Then
            ' When intNO is 1 the subtotal columns are blank, and GOKEIKINGKKEI is not assigned at
            ' all, so it keeps the column default.
            drPRT("SIYOKEI_1") = String.Empty
            drPRT("TANKAKEI_1") = String.Empty
            drPRT("SOKINGK1_1") = String.Empty
            drPRT("SIYOKEI_2") = String.Empty
            drPRT("TANKAKEI_2") = String.Empty
            drPRT("SOKINGK1_2") = String.Empty
        Else
            ' Positive values get thousands separators and two decimals, so 1234.5 becomes
            ' "1,234.50". The zero and negative sections are a single space, so 0 prints blank.
            drPRT("SIYOKEI_1") = ObjToDec(obj明細計(0)).ToString("#,0.00; ; ; ")
            drPRT("TANKAKEI_1") = ObjToDec(obj明細計(1)).ToString("#,0.00; ; ; ")
            ' The money subtotals are rounded to whole units, so 12345.6 becomes "12,346".
            drPRT("SOKINGK1_1") = ObjToDec(obj明細計(2)).ToString("#,##0; ; ; ")
            drPRT("SIYOKEI_2") = ObjToDec(obj明細計(3)).ToString("#,0.00; ; ; ")
            drPRT("TANKAKEI_2") = ObjToDec(obj明細計(4)).ToString("#,0.00; ; ; ")
            drPRT("SOKINGK1_2") = ObjToDec(obj明細計(5)).ToString("#,##0; ; ; ")
            ' The grand total adds the money subtotals of both groups (indexes 2 and 5). For
            ' example, 1200 and 800 give "2,000".
            drPRT("GOKEIKINGKKEI") = (ObjToDec(obj明細計(2)) + ObjToDec(obj明細計(5))).ToString("#,##0; ; ; ")
        End If

        ' The row exists only detached until this Add, so every column value above is in place
        ' before it joins dttPrint.
        dttPrint.Rows.Add(drPRT)

    End Sub

    ''' <summary>
    ''' 帳票データ　空白データINSERT処理 Version1-1
    ''' </summary>
    ''' <param name="intVersion"></param>
    ''' <param name="dttPrint"></param>
    ''' <param name="drDR"></param>
    ''' <param name="intPAGENO"></param>
    ''' <param name="intPAGE"></param>
    ''' <param name="intLASTNO"></param>
    ''' <param name="intNO"></param>
    ''' <param name="obj明細計"></param>
    ''' <remarks></remarks>
    Private Sub Sub_INSERT空白行_1(ByVal intVersion As Integer, ByRef dttPrint As DataTable, ByVal drDR As DataRow, _
                               ByVal intPAGENO As Integer, ByVal intPAGE As Integer, ByVal intLASTNO As Integer, _
                               ByVal intNO As Integer, ByRef obj明細計() As Object)

        ' Filler row for the two-group layout. It uses the same date and era fallback as
        ' Sub_INSERT空白行_0, but it pairs targets differently in the PTNNM and NINZU slots.
        Dim dtdYMD As Date

        Dim strGengoL12 As String = String.Empty
        Dim strGengoS1 As String = String.Empty
        Dim strGengo1 As String = String.Empty
        Dim intYear As Integer = 0
        Dim strYOUBI As String = String.Empty

        If ObjTryToDate(drDR("SIMYMD"), dtdYMD) = Returns.OK Then
            If Calendar.Get和暦情報(dtdYMD, strGengoS1, strGengo1, intYear, strGengoL12) = Returns.OK Then

            Else
                strGengoS1 = String.Empty
                strGengo1 = String.Empty
                intYear = dtdYMD.Year
                strGengoL12 = String.Empty
            End If
            strYOUBI = dtdYMD.ToString("ddd") '曜日
        End If
        Dim drPRT As DataRow
        drPRT = dttPrint.NewRow
        '抽出テータセット
        drPRT("PAGENO") = intPAGENO                                 'ページNo.
        drPRT("PAGE") = intPAGE
        drPRT("KONNM1") = drDR("KONNM1").ToString                   '献立名称
        drPRT("KONNM2") = drDR("KONNM2").ToString
        drPRT("YMD") = dtdYMD
        drPRT("NEN") = intYear & " 年"
        drPRT("TSUKI") = dtdYMD.Month & " 月"                      '使用年月日
        drPRT("NICHI") = dtdYMD.Day & " 日"
        drPRT("YOUBI") = strYOUBI & "曜日"
        drPRT("KONKBRENBAN") = drDR("KONKBNM").ToString             '献立区分名称
        drPRT("出力日") = DateTime.Now                             '出力日
        drPRT("SCHNM") = gct印刷学校名.Text.Trim                   '学校名
        drPRT("CENNM") = gct印刷ｾﾝﾀｰ名.Text.Trim                   'センター名 
        ' With 学校区分 0, version 0 puts targets 1 and 2 side by side and version 1 puts targets 3
        ' and 4 side by side. This matches the two calls in Sub_Creat_帳票データ_1.
        If 学校区分 = 0 Then
            Select Case intVersion
                Case 0
                    drPRT("PTNNM1") = 対象名1                       '対象名
                    drPRT("NINZU1") = 対象人数1.ToString("####")    '人数
                    drPRT("PTNNM2") = 対象名2                       '対象名2
                    drPRT("NINZU2") = 対象人数2.ToString("####")    '人数2
                    ' For example, 40 and 25 people give a total heading of "65". A zero count
                    ' prints blank because of the "####" format.
                    drPRT("NINZUKEI") = (対象人数1 + 対象人数2).ToString("####") '対象人数計
                Case 1
                    drPRT("PTNNM1") = 対象名3                       '対象名
                    drPRT("NINZU1") = 対象人数3.ToString("####")    '人数      
                    drPRT("PTNNM2") = 対象名4                       '対象名
                    drPRT("NINZU2") = 対象人数4.ToString("####")    '人数
                    drPRT("NINZUKEI") = (対象人数3 + 対象人数4).ToString("####") '対象人数計

            End Select
        Else
            ' For 学校区分 1, version 0 pairs targets 1 and 2 and version 1 shows target 3 alone. For
            ' 学校区分 2, target 4 goes into the second slot and the first slot is blank. Any other
            ' school type leaves these columns unassigned.
            Select Case 学校区分
                Case 1
                    Select Case intVersion
                        Case 0
                            drPRT("PTNNM1") = 対象名1                       '対象名
                            drPRT("NINZU1") = 対象人数1.ToString("####")    '人数
                            drPRT("PTNNM2") = 対象名2                       '対象名2
                            drPRT("NINZU2") = 対象人数2.ToString("####")    '人数2
                            drPRT("NINZUKEI") = (対象人数1 + 対象人数2).ToString("####") '対象人数計
                        Case 1
                            drPRT("PTNNM1") = 対象名3                       '対象名
                            drPRT("NINZU1") = 対象人数3.ToString("####")    '人数
                            drPRT("PTNNM2") = String.Empty                  '対象名2
                            drPRT("NINZU2") = String.Empty                  '人数2
                            drPRT("NINZUKEI") = 対象人数3.ToString("####") '対象人数計

                    End Select

                Case 2
                    drPRT("PTNNM1") = String.Empty                  '対象名2
                    drPRT("NINZU1") = String.Empty                  '人数2
                    drPRT("PTNNM2") = 対象名4                       '対象名
                    drPRT("NINZU2") = 対象人数4.ToString("####")    '人数
                    drPRT("NINZUKEI") = 対象人数4.ToString("####") '対象人数計

            End Select
        End If

        drPRT("NO") = intNO                                         '行No
        drPRT("LASTNO") = CintPageRowNum                            '最終行No
        drPRT("FODNM") = String.Empty                           '食品名
        drPRT("SIRNM") = String.Empty                           '仕入先名
        '----------1レコード目------------------------------------------------------
        drPRT("SHOMI_1") = String.Empty                             '正味量1
        drPRT("TANI_1") = String.Empty                              '単位1
        drPRT("SIYO_1") = String.Empty                              '使用量1
        drPRT("TANKA_1") = String.Empty                             '単価1
        drPRT("SOSIYO_1") = String.Empty                            '総使用量1
        drPRT("SOKINGK_1") = String.Empty                           '総金額1
        '----------2レコード目------------------------------------------------------

        drPRT("SHOMI_2") = String.Empty                             '正味量2
        drPRT("TANI_2") = String.Empty                              '単位2
        drPRT("SIYO_2") = String.Empty                              '使用量2
        drPRT("TANKA_2") = String.Empty                             '単価2
        drPRT("SOSIYO_2") = String.Empty                            '総使用量2
        drPRT("SOKINGK_2") = String.Empty                           '総金額2
        '----------合計値-----------------------------------------------------------
        drPRT("GOKEISIYO") = String.Empty                           '合計食数
        drPRT("GOKEITANI") = String.Empty                           '合計単位
        drPRT("GOKEIKINGK") = String.Empty                          '合計金額
        '----------各小計------------------------------------------------------

        If intNO = 1 Then
            drPRT("SIYOKEI_1") = String.Empty
            drPRT("TANKAKEI_1") = String.Empty
            drPRT("SOKINGK1_1") = String.Empty
            drPRT("SIYOKEI_2") = String.Empty
            drPRT("TANKAKEI_2") = String.Empty
            drPRT("SOKINGK1_2") = String.Empty
        Else
            ' The subtotals use the same formats as Sub_INSERT空白行_0: two decimals for quantities
            ' and unit prices, whole units for money, and a space for zero.
            drPRT("SIYOKEI_1") = ObjToDec(obj明細計(0)).ToString("#,0.00; ; ; ")
            drPRT("TANKAKEI_1") = ObjToDec(obj明細計(1)).ToString("#,0.00; ; ; ")
            drPRT("SOKINGK1_1") = ObjToDec(obj明細計(2)).ToString("#,##0; ; ; ")
            drPRT("SIYOKEI_2") = ObjToDec(obj明細計(3)).ToString("#,0.00; ; ; ")
            drPRT("TANKAKEI_2") = ObjToDec(obj明細計(4)).ToString("#,0.00; ; ; ")
            drPRT("SOKINGK1_2") = ObjToDec(obj明細計(5)).ToString("#,##0; ; ; ")
            drPRT("GOKEIKINGKKEI") = (ObjToDec(obj明細計(2)) + ObjToDec(obj明細計(5))).ToString("#,##0; ; ; ")
        End If

        dttPrint.Rows.Add(drPRT)

    End Sub

    ''' <summary>
    ''' 検索した献立情報から、帳票データを作成する(特別行事Ver0)
    ''' </summary>
    ''' <param name="dttDT">献立情報</param>
    ''' <param name="dttDT_詳細">食品情報</param>
    ''' <param name="dttPrint">帳票データ</param>
    ''' <remarks></remarks>
    Private Sub Sub_Creat_帳票データ_0(ByVal dttDT As DataTable, ByVal dttDT_詳細 As DataTable, _
                                     ByRef dttPrint As DataTable)

        ' intPage starts at 0 and is passed ByRef to every Sub_Set_明細_0 call. Each call raises it
        ' by one, so page numbers run on across all menu rows and groups.
        Dim intPage As Integer = 0
        Dim dtvVIEW As DataView = Nothing

        '食品情報をフィルタする為に、DataViewに格納
        dtvVIEW = New DataView(dttDT_詳細)

        ' dttDT must hold at least one row, because Rows(0) is read before the loop and throws on
        ' an empty table.
        Dim drDTROW As DataRow = dttDT.Rows(0)


        '献立情報分ループ
        For Each drRow As DataRow In dttDT.Rows

            '数量の取得
            Sub_Set_数量(drRow)

            '献立SEQに一致する食品情報を、DataTabに変換
            Dim dttSYOK As DataTable = Nothing
            ' The filter compares SIMYMD as a quoted literal built from the value's ToString, so
            ' both forms must match. Each assignment replaces the previous filter, and ToTable
            ' copies only the matching rows.
            dtvVIEW.RowFilter = "SIMYMD = '" & drRow("SIMYMD").ToString & "'"
            dttSYOK = dtvVIEW.ToTable


            ' The counts tested here are read after Sub_Set_数量 has run for this menu row. With
            ' 学校区分 0, each target group with people gets its own page.
            If 学校区分 = 0 Then
                If 対象人数1 <> 0 Then
                    '帳票印刷データに書き込む(対象1)
                    Sub_Set_明細_0(dttSYOK, 0, intPage, dttPrint, drRow)
                End If

                ' For example, counts 0, 10, 0 and 5 for targets 1 to 4 skip version 0 and write
                ' versions 1 and 2, so intPage grows by 2 for this menu row.
                If 対象人数2 <> 0 Or 対象人数3 <> 0 Then
                    '帳票印刷データに書き込む(対象2・3)
                    Sub_Set_明細_0(dttSYOK, 1, intPage, dttPrint, drRow)
                End If

                If 対象人数4 <> 0 Then
                    '帳票印刷データに書き込む(対象4)
                    Sub_Set_明細_0(dttSYOK, 2, intPage, dttPrint, drRow)
                End If
            Else
                '帳票印刷データに書き込む
                Sub_Set_明細_0(dttSYOK, 0, intPage, dttPrint, drRow)
            End If

        Next

    End Sub
    ''' <summary>
    ''' 検索した献立情報から、帳票データを作成する(特別行事Ver1)
    ''' </summary>
    ''' <param name="dttDT">献立情報</param>
    ''' <param name="dttDT_詳細">食品情報</param>
    ''' <param name="dttPrint">帳票データ</param>
    ''' <remarks></remarks>
    Private Sub Sub_Creat_帳票データ_1(ByVal dttDT As DataTable, ByVal dttDT_詳細 As DataTable, _
                                     ByRef dttPrint As DataTable)

        ' Two-group variant. Each menu row yields up to two pages, one for targets 1 and 2 and one
        ' for targets 3 and 4, with the page counter shared ByRef as in Sub_Creat_帳票データ_0.
        Dim intPage As Integer = 0
        Dim dtvVIEW As DataView = Nothing

        '食品情報をフィルタする為に、DataViewに格納
        dtvVIEW = New DataView(dttDT_詳細)

        ' As in the Ver0 builder, an empty dttDT throws here, before any row is processed.
        Dim drDTROW As DataRow = dttDT.Rows(0)


        '献立情報分ループ
        For Each drRow As DataRow In dttDT.Rows

            '数量の取得
            Sub_Set_数量(drRow)

            '献立SEQに一致する食品情報を、DataTabに変換
            Dim dttSYOK As DataTable = Nothing
            dtvVIEW.RowFilter = "SIMYMD = '" & drRow("SIMYMD").ToString & "'"
            dttSYOK = dtvVIEW.ToTable


            ' A group is written when either of its two targets has people. Counts 0, 0, 20 and 0
            ' write only version 1.
            If 対象人数1 <> 0 Or 対象人数2 <> 0 Then
                '帳票印刷データに書き込む(対象1・2)
                Sub_Set_明細_1(dttSYOK, 0, intPage, dttPrint, drRow)
            End If

            If 対象人数3 <> 0 Or 対象人数4 <> 0 Then
                '帳票印刷データに書き込む(対象3・4)
                Sub_Set_明細_1(dttSYOK, 1, intPage, dttPrint, drRow)
            End If
        Next

    End Sub
    ''' <summary>
    ''' 特別行事 Version0 
    ''' </summary>
    ''' <param name="dttData"></param>
    ''' <param name="intVersion"></param>
    ''' <param name="intPage"></param>
    ''' <param name="dttPrint"></param>
    ''' <param name="drRow"></param>
    ''' <remarks></remarks>
    Private Sub Sub_Set_明細_0(ByVal dttData As DataTable, ByVal intVersion As Integer, _
                           ByRef intPage As Integer, ByRef dttPrint As DataTable, _
                            ByVal drRow As DataRow)

        '食品配列
        Dim obj明細(16, 0) As Object
        ' Fills a 17-row matrix in which each column is one dish heading, one food or a blank
        ' separator, then passes it to Sub_INSERT_帳票データ_0. Columns are the second index because
        ' ReDim Preserve can only resize the last dimension. obj明細計 holds seven running totals,
        ' and the filler rows read indexes 0 to 5.
        Dim obj明細計(6) As Object '項目別合計値

        Dim dtvVIEW As DataView = New DataView(dttData)
        Dim dttSYOK1 As DataTable = Nothing
        ' Dish headings are taken only from target-1 rows (SIMTAIKB 1), whatever the version. The
        ' target chosen for the data comes into play only in the lookups below.
        dtvVIEW.RowFilter = "(SIMSCODE = '0000000' OR SIMRCODE = 0) AND SIMTAIKB = 1"

        dttSYOK1 = dtvVIEW.ToTable()
        ' intCnt is always the next free column of obj明細. int見出し行番号 counts the headings already
        ' followed by a separator.
        Dim intCnt As Integer = 0
        Dim int見出し行番号 As Integer = 0
        For Each drSYOK1 As DataRow In dttSYOK1.Rows
            Dim intRcode As Integer = 0
            Dim strScode As String = String.Empty
            intRcode = ObjToInt(drSYOK1("SIMRCODE"))
            strScode = ObjToStr(drSYOK1("SIMSCODE"))

            If intRcode <> 0 Then '中分類が0以外の場合

                ' The dish name goes into row 0 of the current column, and the column advances
                ' before the dish's foods are added.
                obj明細(0, intCnt) = drSYOK1("SIMRYORIMEI")

                intCnt = intCnt + 1
                ReDim Preserve obj明細(16, intCnt)
                Dim dtvVIEW2 As DataView = Nothing
                dtvVIEW2 = New DataView(dttData)
                Dim dttSYOK2 As DataTable = Nothing

                ' A heading with SIMSCODE "0000000" collects every target-1 food row that shares
                ' its SIMRCODE and has a real SIMSCODE.
                If strScode = "0000000" Then
                    ' 小分類0000000対応
                    dtvVIEW2.RowFilter = "SIMRCODE = " & intRcode & " AND SIMSCODE <> '0000000'  AND SIMTAIKB = 1"
                Else
                    dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE <> 0 AND SIMTAIKB = 1"
                End If
                dttSYOK2 = dtvVIEW2.ToTable

                For Each drSYOK2 As DataRow In dttSYOK2.Rows

                    ' FODKEY must still have at least two characters after Trim, or Substring
                    ' throws. A food whose prefix equals PstrShok90 gets no data but still uses up
                    ' a column at the advance below.
                    If ObjToStr(drSYOK2("FODKEY")).Trim.Substring(0, 2) <> PstrShok90 Then
                        ' The flags are reset before each food call, so the values seen afterwards
                        ' come only from that call.
                        PblnKYOKYU = False
                        PintKYOKYU_STT = 0
                        PintKYOKYU_END = 0
                        If 学校区分 = 0 Then
                            Select Case intVersion
                                Case 0
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 1, obj明細, intCnt, obj明細計)
                                Case 1
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 2, obj明細, intCnt, obj明細計)
                                    ' Version 1 writes targets 2 and 3 for the same food into the
                                    ' same column intCnt.
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 3, obj明細, intCnt, obj明細計)
                                Case 2
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 4, obj明細, intCnt, obj明細計)
                            End Select
                        Else
                            Select Case 学校区分
                                Case 1
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 2, obj明細, intCnt, obj明細計)
                                Case 2
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 3, obj明細, intCnt, obj明細計)
                                Case 3, 6
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 4, obj明細, intCnt, obj明細計)
                                Case 5
                                    Sub_Set_食品情報_0(dttData, drSYOK2, 1, obj明細, intCnt, obj明細計)
                            End Select
                        End If
                    End If

                    ' The column advances once per food. For example, a dish name at column 0 with
                    ' two foods fills columns 1 and 2 and leaves intCnt at 3.
                    intCnt = intCnt + 1
                    ReDim Preserve obj明細(16, intCnt)
                Next

            Else
                '中分類が0の時 小分類を検索し抽出

                Dim dtvVIEW2 As DataView = Nothing
                ' A heading with SIMRCODE 0 is matched by its SIMSCODE against rows of the target
                ' chosen below. For a 学校区分 not listed, no filter is set, so the view keeps every
                ' row of dttData.
                dtvVIEW2 = New DataView(dttData)
                Dim dttSYOK2 As DataTable = Nothing

                ' 小分類 
                Select Case 学校区分
                    Case 1
                        dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND SIMTAIKB = 2"
                    Case 2
                        dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND SIMTAIKB = 3"
                    Case 3, 6
                        dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND SIMTAIKB = 4"
                    Case 5
                        dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND SIMTAIKB = 1"
                    Case 0
                        Select Case intVersion
                            Case 0
                                dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND SIMTAIKB = 1"
                            Case 1
                                ' Version 1 matches the rows of both target 2 and target 3, so the
                                ' loop below can call the dish routine once for each.
                                dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND (SIMTAIKB = 2 OR SIMTAIKB = 3)"
                            Case 2
                                dtvVIEW2.RowFilter = "SIMSCODE = '" & strScode & "' AND SIMRCODE = 0 AND SIMTAIKB = 4"
                        End Select
                End Select

                dttSYOK2 = dtvVIEW2.ToTable

                ' When no row matches, this heading uses no column here. Only the separator below
                ' can advance intCnt.
                If dttSYOK2.Rows.Count > 0 Then
                    PblnKYOKYU = False
                    PintKYOKYU_STT = 0
                    PintKYOKYU_END = 0
                    ' The PstrShok90 test checks the heading's FODKEY, not the matched rows. A
                    ' matching prefix skips every call for this dish.
                    If ObjToStr(drSYOK1("FODKEY")).Trim.Substring(0, 2) <> PstrShok90 Then
                        If 学校区分 = 0 Then
                            ' With 学校区分 0, every matched row is passed on, each with its own
                            ' SIMTAIKB as the target number.
                            For Each drSYO As DataRow In dttSYOK2.Rows
                                Sub_Set_食品情報_料理_0(dttData, drSYO, ObjToInt(drSYO("SIMTAIKB")), obj明細, intCnt, obj明細計)
                            Next
                        Else
                            ' For other school types, only the first matched row is used, even if
                            ' the filter found more.
                            Dim drSYO As DataRow = dttSYOK2.Rows(0)
                            Sub_Set_食品情報_料理_0(dttData, drSYO, ObjToInt(drSYO("SIMTAIKB")), obj明細, intCnt, obj明細計)
                        End If
                    End If

                    ' True only when the calls above set it, since it was reset to False just
                    ' before them. In that case the next free column is the one after
                    ' PintKYOKYU_END, not just the next column. A header whose key starts with
                    ' "90" calls nothing, so it moves on by one column.
                    If PblnKYOKYU Then
                        intCnt = PintKYOKYU_END + 1
                    Else
                        intCnt = intCnt + 1 '次の小分類があった時の為
                    End If

                    ReDim Preserve obj明細(16, intCnt)

                End If
            End If

            ' Adds one empty column between dishes but not after the last header row. With 3
            ' header rows, int見出し行番号 goes 0 then 1 and two separator columns are added.
            If int見出し行番号 <> (dttSYOK1.Rows.Count - 1) Then
                intCnt = intCnt + 1
                ReDim Preserve obj明細(16, intCnt)
                int見出し行番号 = int見出し行番号 + 1
            End If
        Next

        '帳票印刷データに書き込む
        Sub_INSERT_帳票データ_0(intVersion, dttPrint, drRow, obj明細, intPage, obj明細計)

        ' The caller sees the raised value through ByRef, so its next call starts the following
        ' page.
        intPage = intPage + 1

    End Sub
End Class
