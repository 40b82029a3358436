Imports ClosedXML.Excel

''' <summary>
''' SKYM170 献立使用材料表（予定）: plan No. → print range → serial → school code, then Excel (F3).
''' Plan 9170 (2031/05) has menu days 7 and 8; school 100001 eats as group 2 (児童).
''' </summary>
Public Class SKYM170Tests

    ''' <summary>
    ''' Every helper below writes rows under this plan number, and each test enters it on the
    ''' screen.
    ''' </summary>
    Private Const Plan As Integer = 9170

    ''' <summary>The parameter record, plans 9170 (days 7, 8) and 9171, two schools; no menu rows or headcounts.</summary>
    Private Shared Sub Prepare(Optional ByVal intPattern As Integer = 0, Optional ByVal intStaff As Integer = 0)
        ' Each test starts from this fixed parameter month, 2031/05. The pattern and staff mode
        ' are passed in, so a test can vary them without touching the other columns.
        Database.Execute("UPDATE FDPARAF SET PARYY2 = 2031, PARMM2 = 5, PARTAISYOKBN = @p0, PARCKUBUN = @p1, PARSZEIRITU = 10, PARCNAME = '中央給食センター'", intPattern, intStaff)
        ' These tables are emptied first, so each test sees only the rows it inserts. Stale
        ' headcounts or menu rows from an earlier test would otherwise change the printed totals.
        For Each strTable In {"献立試案", "SKYM170献立日", "SKYM170献立明細", "学校別日別献立", "FDSCHOOLHD"}
            Database.Execute("DELETE FROM " & strTable)
        Next
        ' Plan 9170's month string matches the parameter month, and 9171 is the following month,
        ' so the opening test can check that the screen chooses the plan of the parameter month.
        Database.Execute("INSERT INTO 献立試案 VALUES (@p0, '五月の試案', '203105'), (9171, '六月の試案', '203106')", Plan)
        ' Only days 7 and 8 exist, which is why the range defaults to 7-8 and a full report has
        ' two day pages.
        Database.Execute("INSERT INTO SKYM170献立日 (SIACODE, SIMYMD, KONRENBAN, KONNM1, KONNM2, KONKBNM) VALUES " &
                         "(@p0, '2031-05-07', 1, 'ごはん', '牛乳', '通常'), (@p0, '2031-05-08', 2, 'パン', '牛乳', '通常')", Plan)
        Database.Execute("INSERT INTO FDSCHOOLHD VALUES (100001, '第一小学校'), (200001, '第一中学校')")
    End Sub

    ''' <summary>Headcounts of a school on a day for one group: NINZU, NINZU_JO, NINZU7 (staff).</summary>
    Private Shared Sub Heads(ByVal strDay As String, ByVal intSchool As Integer, ByVal intGroup As Integer, ByVal intCount As Integer, Optional ByVal intMilkFree As Integer = 0, Optional ByVal intStaff As Integer = 0)
        ' NINZU_JO and NINZU7 default to 0, so most tests give one plain headcount per school, day
        ' and group.
        Database.Execute("INSERT INTO 学校別日別献立 (SDKCODE, SDKYMD, SDKSCHCODE, SDKTAIKB, NINZU, NINZU_JO, NINZU7) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                         Plan, strDay, intSchool, intGroup, intCount, intMilkFree, intStaff)
    End Sub

    ''' <summary>A menu row for groups 1-4: item seq, food order, food code, dish code, name, and "COL = value" extras.</summary>
    Private Shared Sub Food(ByVal strDay As String, ByVal intSeq As Integer, ByVal intOrder As Integer, ByVal strSCode As String, ByVal intRCode As Integer, ByVal strName As String, Optional ByVal strExtra As String = "")
        ' One call inserts four identical rows, one per group 1-4. A test that wants a group to
        ' differ must update those rows afterwards, as the two-dish test does for group 4.
        For intGroup As Integer = 1 To 4
            ' A food code of 0000000 marks a dish header row, whose name goes in SIMRYORIMEI. Any
            ' other code is a food row named in FODNAME.
            Database.Execute("INSERT INTO SKYM170献立明細 SET SIACODE = @p0, SIMYMD = @p1, SIMSEQ = @p2, 食品順 = @p3, SIMTAIKB = @p4, SIMSCODE = @p5, SIMRCODE = @p6, " &
                             If(strSCode = "0000000", "SIMRYORIMEI", "FODNAME") & " = @p7" & If(strExtra = "", "", ", " & strExtra),
                             Plan, strDay, intSeq, intOrder, intGroup, strSCode, intRCode, strName)
        Next
    End Sub

    ''' <summary>Day 7: dish 肉じゃが with じゃがいも 50 g at 8.00, and a standalone りんご 0.25 個 at 30.00.</summary>
    Private Shared Sub Menu()
        ' The dish header and its じゃがいも row share item seq 1 and dish code 31001, with food order
        ' 0 and 1.
        Food("2031-05-07", 1, 0, "0000000", 31001, "肉じゃが")
        Food("2031-05-07", 1, 1, "1000001", 31001, "じゃがいも", "SIRRYAKUNM = '青果', SIMGSUU = 50, SIYORYO2 = 50, SIMYOTEI = 8, HOUNAME = 'g'")
        Food("2031-05-07", 2, 0, "2000001", 0, "りんご", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 0.25, SIYORYO1 = 0.25, SIMYOTEI = 30, TANI1 = '個'")
    End Sub

    ''' <summary>Enters plan No., range 7-8, serial 1-99 and the school code, pressing Enter after each.</summary>
    Private Shared Sub Enter(ByVal scr As ScreenDriver, ByVal intSchool As Integer)
        scr.Control("gcnスケジュールNo").Value = CDec(Plan) : scr.Press(Keys.Enter)
        ' The two Enters accept the print range 7-8 that the plan lookup filled in.
        scr.Press(Keys.Enter) : scr.Press(Keys.Enter)
        scr.Control("gcn連番FR").Value = 1D : scr.Press(Keys.Enter)
        ' An empty TO field is filled with 99 on Enter, which gives the serial range 1-99.
        scr.Control("gcn連番TO").Value = Nothing : scr.Press(Keys.Enter)
        ' Some tests pass school 0, where their headcounts come from schools 500001-500004.
        scr.Control("gcn学校コード").Value = CDec(intSchool) : scr.Press(Keys.Enter)
    End Sub

    ''' <summary>Presses F3 and reads back the first sheet of the written workbook.</summary>
    Private Shared Function Export(ByVal scr As ScreenDriver) As IXLWorksheet
        Dim strFile As String = IO.Path.Combine(Common.KONPath, Common.v8ExcelName)
        ' The old file is deleted first, so the workbook read back can only be the one this F3
        ' wrote. If nothing was written, opening it throws instead of passing stale data.
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        scr.Press(Keys.F3)
        Return New XLWorkbook(strFile).Worksheet(1)
    End Function

    <Fact>
    Public Sub Opening_ShowsThePlanOfTheParameterMonth_AndClosesOnAnUnknownPattern()
        Prepare()
        Using scr As New ScreenDriver("SKYM170")
            ' Opening with pattern 0 fills in plan 9170, the plan of the parameter month, and the
            ' Excel button stays disabled until all fields are entered.
            Assert.Equal(CDec(Plan), scr.Control("gcnスケジュールNo").Value)
            Assert.False(scr.Control("gcbEXCEL表").Enabled)
        End Using
        ' The same screen is reopened with pattern 2, which must raise message 1905.
        Prepare(intPattern:=2)
        Using scr As New ScreenDriver("SKYM170")
            Assert.Equal(1905, SysMsg.MessageID)
            ' The closing start goes no further: no exception box after the message.
            Assert.Equal(1, scr.Dialogs.Count)
            Assert.True(scr.Form.IsDisposed OrElse Not scr.Form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Enter_ChecksEachFieldInTurn_AndOpensTheOutputButtons()
        Prepare()
        Heads("2031-05-07", 100001, 2, 100)
        Menu()
        Using scr As New ScreenDriver("SKYM170")
            ' Plan 9999 has no row, so the test expects message 1006.
            scr.Control("gcnスケジュールNo").Value = 9999D : scr.Press(Keys.Enter)
            Assert.Equal(1006, SysMsg.MessageID)
            scr.Control("gcnスケジュールNo").Value = CDec(Plan) : scr.Press(Keys.Enter)
            ' The plan fills its year and month and the print range from its menu days, then focus
            ' moves to the range start.
            Assert.Equal({2031D, 5D, 7D, 8D}, {"gcn摘要日年", "gcn摘要日月", "gcn印刷範囲日FR", "gcn印刷範囲日TO"}.Select(Function(s) CDec(scr.Control(s).Value)))
            Assert.Equal("gcn印刷範囲日FR", scr.FocusedControl().Name)
            scr.Press(Keys.Enter) : scr.Press(Keys.Enter)
            scr.Control("gcn連番FR").Value = 5D : scr.Press(Keys.Enter)
            ' A TO of 3 below a FROM of 5 must raise message 1913 and keep focus on TO.
            scr.Control("gcn連番TO").Value = 3D : scr.Press(Keys.Enter)
            Assert.Equal(1913, SysMsg.MessageID)
            Assert.Equal("gcn連番TO", scr.FocusedControl().Name)
            scr.Control("gcn連番TO").Value = Nothing : scr.Press(Keys.Enter)
            Assert.Equal(99D, scr.Control("gcn連番TO").Value)
            scr.Control("gcn学校コード").Value = 100001D : scr.Press(Keys.Enter)
            ' After the school code, both print names are filled from the masters (the school from
            ' FDSCHOOLHD, the center from PARCNAME), and the output buttons open.
            Assert.Equal("第一小学校", scr.Control("gct印刷学校名").Text)
            Assert.Equal("中央給食センター", scr.Control("gct印刷ｾﾝﾀｰ名").Text)
            Assert.True(scr.Control("gcbEXCEL表").Enabled)
            Assert.Equal("gct印刷学校名", scr.FocusedControl().Name)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_PicksAPlanAndASchoolFromTheirLists()
        Prepare()
        Using scr As New ScreenDriver("SKYM170")
            ' The plan is cleared first, so the assertion sees the picked value rather than the
            ' opening default.
            scr.Control("gcnスケジュールNo").Value = 0D
            ' The pick must be queued before the double-click opens the list, because the driver's
            ' timer answers each dialog with the next queued action as soon as it appears.
            scr.Pick(CStr(Plan))
            scr.DoubleClick("gcnスケジュールNo")
            Assert.Equal(CDec(Plan), scr.Control("gcnスケジュールNo").Value)
            ' A picked plan also fills the print range, as an entered one does.
            Assert.Equal(7D, scr.Control("gcn印刷範囲日FR").Value)
            scr.Pick("200001")
            scr.DoubleClick("gcn学校コード")
            Assert.Equal(200001D, scr.Control("gcn学校コード").Value)
        End Using
    End Sub

    <Fact>
    Public Sub F3_WritesAPagePerMenuDayWithDishesFoodsQuantitiesAndAmounts()
        Prepare()
        Heads("2031-05-07", 100001, 2, 101)
        Heads("2031-05-08", 100001, 2, 101)
        Menu()
        Food("2031-05-08", 1, 0, "3000001", 0, "みかん", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 1, SIYORYO1 = 1, SIMYOTEI = 20, TANI1 = '個'")
        Using scr As New ScreenDriver("SKYM170")
            Enter(scr, 100001)
            ' The school name is edited after Enter, and S54 must show this text, so the export
            ' prints the field and not the master name.
            scr.Control("gct印刷学校名").Text = "第一小（本校）"
            Dim ws = Export(scr)
            ' Day 7's page starts at row 1 and day 8's at row 51, so the same cell is 50 rows
            ' lower on the next page (A4 and A54). Food rows under a dish are indented with
            ' full-width spaces.
            Assert.Equal({"ごはん", "肉じゃが", "　　じゃがいも", "りんご", "パン", "みかん"}, {"A4", "A11", "A12", "A14", "A54", "A61"}.Select(Function(a) ws.Cell(a).GetString()))
            Assert.Equal({"第一小（本校）", "中央給食センター", "児童", "101"}, {"S54", "S55", "M57", "Q57"}.Select(Function(a) ws.Cell(a).GetString()))
            ' Worked numbers: 50 g × 101 = 5050 g, printed as 5.05. The amount is 8.00 × 101 =
            ' 808.
            Assert.Equal({"50.00", "g", "( 50.00 )", "8.00", "5.05", "808"}, {"M12", "N12", "O12", "P12", "Q12", "R12"}.Select(Function(a) ws.Cell(a).GetString()))
            ' みかん gives 1 × 101 = 101 and 20 × 101 = 2020. A101 is empty because there is no third
            ' page.
            Assert.Equal({"", "101", "2020"}, {"A101", "Q61", "R61"}.Select(Function(a) ws.Cell(a).GetString()))
            ' A day without headcounts is counted as nobody, not with the day before's.
            Database.Execute("DELETE FROM 学校別日別献立 WHERE SDKYMD = '2031-05-08'")
            ws = Export(scr)
            ' Day 7 still shows 101, while day 8's headcount cell and amount are now blank.
            Assert.Equal({"101", "", ""}, {"Q7", "Q57", "R61"}.Select(Function(a) ws.Cell(a).GetString().Trim()))
        End Using
    End Sub

    <Fact>
    Public Sub F9_AsksThenResetsToTheDefaults()
        Prepare()
        Heads("2031-05-07", 100001, 2, 100)
        Menu()
        Using scr As New ScreenDriver("SKYM170")
            Enter(scr, 100001)
            ' The first F9 is cancelled, so the school code must survive.
            scr.Answer(DialogResult.Cancel)
            scr.Press(Keys.F9)
            Assert.Equal(100001D, scr.Control("gcn学校コード").Value)
            scr.Answer(DialogResult.OK)
            ' This time the answer is OK, so everything returns to the opening state. The plan
            ' field is re-enabled and the Excel button closes again.
            scr.Press(Keys.F9)
            Assert.Equal(CDec(Plan), scr.Control("gcnスケジュールNo").Value)
            Assert.Null(scr.Control("gcn学校コード").Value)
            Assert.True(scr.Control("gcnスケジュールNo").Enabled)
            Assert.False(scr.Control("gcbEXCEL表").Enabled)
            ' Exactly the two F9 confirmations were shown, and no other dialog.
            Assert.Equal(2, scr.Dialogs.Count)
        End Using
    End Sub

    <Fact>
    Public Sub F10_AsksThenCloses()
        Prepare()
        Using scr As New ScreenDriver("SKYM170")
            scr.Answer(DialogResult.Cancel)
            scr.Press(Keys.F10)
            Assert.True(scr.Form.Visible)
            ' Mono leaves the screen inactive after a cancelled close: the second time, click
            scr.Answer(DialogResult.OK)
            scr.Control("gcb終了").PerformClick()
            ' The close runs from the message queue, so events are pumped before checking the
            ' form.
            Application.DoEvents()
            Assert.True(scr.Form.IsDisposed OrElse Not scr.Form.Visible)
            ' Two dialogs: the cancelled F10 confirmation and the confirmation from the button
            ' click.
            Assert.Equal(2, scr.Dialogs.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Headcounts_FollowTheStaffMode_AndMilkDishesUseMilkFreeCounts()
        ' The whole check runs once with the staff mode off and once with it on. Prepare clears
        ' the previous pass's rows.
        For Each intStaff In {0, 1}
            Prepare(intStaff:=intStaff)
            For intGroup As Integer = 1 To 4
                ' Group g comes from school 500000+g, with 10g heads, 3g milk-free heads and g
                ' staff.
                Heads("2031-05-07", 500000 + intGroup, intGroup, 10 * intGroup, 3 * intGroup, intGroup)
            Next
            Food("2031-05-07", 1, 0, "0000000", 21001, "牛乳")
            Food("2031-05-07", 1, 1, "4000001", 21001, "牛乳びん", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 1, SIYORYO1 = 1, SIMYOTEI = 50, TANI1 = '本'")
            Using scr As New ScreenDriver("SKYM170")
                Enter(scr, 0)
                Dim ws = Export(scr)
                ' With staff mode 1, all staff (1+2+3+4 = 10) are added to group 4's column. The
                ' printed total is 100 + 10 = 110人分, and staff are added to no other group.
                Dim intStaff4 = If(intStaff = 0, 0, 1 + 2 + 3 + 4)
                Assert.Equal({"10", "20", "30", CStr(40 + intStaff4), (100 + intStaff4) & "人分"}, {"K7", "Q7", "W7", "AC7", "AF7"}.Select(Function(a) ws.Cell(a).GetString()))
                ' Under the dish 牛乳, the counts are the milk-free ones (3, 6, 9, 12), plus the
                ' same staff in group 4.
                Assert.Equal({"3", "6", "9", CStr(12 + intStaff4)}, {"K12", "Q12", "W12", "AC12"}.Select(Function(a) ws.Cell(a).GetString()))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Quantities_RoundCountsUp_TurnGramsIntoKg_AndPagesHold39RowsWithTheDayTotalOnTheLast()
        Prepare()
        Heads("2031-05-07", 100001, 2, 99)
        For i As Integer = 1 To 22
            ' Odd foods are 25 g at 2.5, and even foods are 0.51 個 at 10, with no dish rows.
            Food("2031-05-07", i, 0, CStr(5000000 + i), 0, "食品" & i, If(i Mod 2 = 0, "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 0.51, SIYORYO1 = 0.51, SIMYOTEI = 10, TANI1 = '個'", "SIMGSUU = 25, SIYORYO2 = 25, SIMYOTEI = 2.5, TANI2 = 'g'"))
        Next
        Using scr As New ScreenDriver("SKYM170")
            Enter(scr, 100001)
            Dim ws = Export(scr)
            ' 25 g x 99 = 2.475 kg, 0.51 x 99 = 50.49 -> 51; 20 foods and their blank rows fill page 1
            Assert.Equal({"2.48", "248", "51", "990"}, {"Q11", "R11", "Q13", "R13"}.Select(Function(a) ws.Cell(a).GetString()))
            ' Page 1 holds foods 1-20. Its total row 50 is empty because totals go only on the
            ' day's last page. Foods 21 and 22 start page 2, which has no third page.
            Assert.Equal({"食品20", "", "食品21", "食品22", ""}, {"A49", "R50", "A62", "A64", "A102"}.Select(Function(a) ws.Cell(a).GetString()))
            ' The day totals add the per-person quantities (11 × 25 + 11 × 0.51 = 280.61) and the
            ' rounded amounts (11 × 248 + 11 × 990 = 13618).
            Assert.Equal({"280.61", "13618"}, {"O100", "R100"}.Select(Function(a) ws.Cell(a).GetString().Trim()))
        End Using
    End Sub

    ''' <summary>じゃがいも is in 肉じゃが at 50 and in カレー at 70; group 4 (成人) has no amount for it nor for りんご.</summary>
    <Fact>
    Public Sub F3_AFoodInTwoDishesTakesEachDishsAmount_AndAGroupWithoutAmountStaysOnItsOwnRow()
        Prepare()
        For intGroup As Integer = 1 To 4
            Heads("2031-05-07", 500000 + intGroup, intGroup, 10)
        Next
        Food("2031-05-07", 1, 0, "0000000", 31001, "肉じゃが")
        Food("2031-05-07", 1, 1, "1000001", 31001, "じゃがいも", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 1, SIYORYO1 = 50, SIMYOTEI = 8, TANI1 = 'g'")
        Food("2031-05-07", 2, 0, "0000000", 31002, "カレー")
        Food("2031-05-07", 2, 1, "1000001", 31002, "じゃがいも", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 1, SIYORYO1 = 70, SIMYOTEI = 12, TANI1 = 'g'")
        Food("2031-05-07", 3, 0, "2000001", 0, "りんご", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 0.25, SIYORYO1 = 0.25, SIMYOTEI = 30, TANI1 = '個'")
        ' Group 4 loses its amounts for the 肉じゃが じゃがいも and for りんご.
        Database.Execute("UPDATE SKYM170献立明細 SET SIYORYO1 = 0 WHERE SIMTAIKB = 4 AND SIMSEQ IN (1, 3)")
        Using scr As New ScreenDriver("SKYM170")
            Enter(scr, 0)
            Dim ws = Export(scr)
            ' Each dish's じゃがいも row carries that dish's own quantity and price (70.00 and 12.00
            ' under カレー), not a merged figure.
            Assert.Equal({"肉じゃが", "", "8.00", "カレー", "70.00", "12.00", "りんご", "30.00"},
                         {"A11", "AB11", "AB12", "A14", "I15", "J15", "A17", "AB17"}.Select(Function(a) ws.Cell(a).GetString().Trim()))
        End Using
    End Sub

    ''' <summary>じゃがいも is supplied by grade (SIMGNBKB 1): the standalone りんご after it still adds to the totals.</summary>
    <Fact>
    Public Sub F3_TotalsGoOnAfterAFoodSuppliedByGrade()
        Prepare()
        For intGroup As Integer = 1 To 4
            Heads("2031-05-07", 500000 + intGroup, intGroup, 100)
        Next
        Menu()
        ' Only the じゃがいも rows are marked as supplied by grade. りんご stays a normal food.
        Database.Execute("UPDATE SKYM170献立明細 SET SIMGNBKB = 1 WHERE FODNAME = 'じゃがいも'")
        Using scr As New ScreenDriver("SKYM170")
            Enter(scr, 0)
            Dim ws = Export(scr)
            ' The day's totals (row 50) hold りんご's amount for 児童 too.
            Assert.Equal({"0.25", "3000"}, {"O50", "R50"}.Select(Function(a) ws.Cell(a).GetString().Trim()))
        End Using
    End Sub

End Class
