Imports ClosedXML.Excel

''' <summary>
''' SKYHI020 週間献立予定表: opening, Enter checks, plan search, the Excel export (F3), 取消 (F9), 終了 (F10),
''' and the export's rules read back from the .xlsx.
''' </summary>
Public Class SKYHI020Tests

    ''' <summary>January 2027, plans 11 and 12; plan 12 has lunches for target 2 on 1/5, 1/6 (week 2) and 1/12 (week 3);
    ''' week 1 (from Monday 12/28, holding 1/1) has none.</summary>
    Private Function Open(Optional ByVal intPtn As Integer = 0) As ScreenDriver
        ' Open rebuilds the fixture each time it is called. PARTAISYOKBN comes from intPtn: 0
        ' opens the screen, while 1 closes it with 5901.
        Database.Execute("UPDATE FDPARAF SET PARYY2 = 2027, PARMM2 = 1, PARTAISYOKBN = @p0", intPtn)
        Database.Execute("DELETE FROM 献立試案")
        Database.Execute("DELETE FROM 週間献立明細")
        ' Plans 11 and 12 belong to January, plan 13 to February. Entering 13 is refused with
        ' 5901, and F9 restores 11.
        Database.Execute("INSERT INTO 献立試案 (SIACODE, SIANAME, SIAYM) VALUES (11, '一月A', '202701'), (12, '一月B', '202701'), (13, '二月', '202702')")
        ' All foods belong to plan 12, target 2. Day 5 has two dishes, with 肉じゃが holding two
        ' foods, and days 6 and 12 have one food each.
        Food(5, 1, "ごはん", "ごはん", 1, "米", "こめ", "田中米穀")
        Food(5, 2, "肉じゃが", "にくじゃが", 1, "牛肉", "ぎゅうにく", "山田精肉")
        Food(5, 2, "肉じゃが", "にくじゃが", 2, "馬鈴薯", "じゃがいも", "青果市場")
        Food(6, 1, "パン", "ぱん", 1, "食パン", "しょくぱん", "パン組合")
        Food(12, 1, "うどん", "うどん", 1, "麺", "めん", "製麺所")
        Return New ScreenDriver("SKYHI020")
    End Function

    ''' <summary>A food of a dish on a day of January 2027, plan 12, target 2. 食品名 adds "・生", 発注用食品名 "発注".</summary>
    Private Sub Food(ByVal intDay As Integer, ByVal int料理順 As Integer, ByVal str料理 As String, ByVal str料理かな As String,
                     ByVal int食品順 As Integer, ByVal str食品 As String, ByVal str食品かな As String, ByVal str購入先 As String)
        ' The values are positional and follow the table's column order. The ・生 and 発注 variants
        ' let every naming option be told apart in the Theory.
        Database.Execute("INSERT INTO 週間献立明細 VALUES (12, 2, @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                         New Date(2027, 1, intDay), int料理順, str料理, str料理かな, int食品順, str食品, str食品かな,
                         str食品 & "・生", str食品かな & "・なま", "発注" & str食品, "はっちゅう" & str食品かな, str購入先)
    End Sub

    ''' <summary>Presses F3 on plan 12, target 2, answering OK, and reads the written sheet's used rows (A..E).</summary>
    Private Function Export(ByVal scr As ScreenDriver) As List(Of String())
        Dim strFile = IO.Path.Combine(Common.KONPath, Common.v8ExcelName)
        ' Deleting the old file ensures that the workbook opened below is the one this F3 wrote.
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        scr.Control("gcnスケジュールNo").Value = 12D
        scr.Control("gcn対象コード").Value = 2D
        ' The queued OK answers the start prompt that F3 shows before writing.
        scr.Answer(DialogResult.OK)
        scr.Press(Keys.F3)
        Using wb As New XLWorkbook(strFile)
            Dim ws = wb.Worksheet(Common.v8ExcelSheetName)
            ' Every row up to the last used one is read as five strings (A–E), so blank separator
            ' rows are kept as empty strings.
            Return Enumerable.Range(1, ws.LastRowUsed().RowNumber()).
                Select(Function(r) Enumerable.Range(1, 5).Select(Function(c) ws.Cell(r, c).GetString()).ToArray()).ToList()
        End Using
    End Function

    <Fact>
    Public Sub Opening_ShowsTheParameterMonthAndItsPlan_OrClosesOnAnotherPattern()
        Using scr = Open()
            Assert.Equal(2027D, scr.Control("gcn作成日年").Value)
            Assert.Equal(1D, scr.Control("gcn作成日月").Value)
            Assert.Equal(11D, scr.Control("gcnスケジュールNo").Value)
            Assert.Equal("1:幼児 2:児童 3:生徒 4:成人", scr.Control("gcf対象コード").Text)
        End Using
        Using scr = Open(1)
            ' Pattern 1 shows exactly one message and leaves the form hidden.
            Assert.Equal(5901, SysMsg.MessageID)
            Assert.Equal(1, scr.Dialogs.Count)
            Assert.False(scr.Form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Enter_ChecksEachFieldAndMovesToTheExcelButton()
        Using scr = Open()
            ' Two Enters pass the year and month fields and reach the plan code.
            scr.Press(Keys.Enter)
            scr.Press(Keys.Enter)
            Assert.Same(scr.Control("gcnスケジュールNo"), scr.FocusedControl())
            scr.Control("gcnスケジュールNo").Value = 0D
            scr.Press(Keys.Enter)
            Assert.Equal(1902, SysMsg.MessageID)
            scr.Control("gcnスケジュールNo").Value = 13D
            scr.Press(Keys.Enter)
            Assert.Equal(5901, SysMsg.MessageID)
            Assert.Same(scr.Control("gcnスケジュールNo"), scr.FocusedControl())
            scr.Control("gcnスケジュールNo").Value = 12D
            scr.Press(Keys.Enter)
            scr.Press(Keys.Enter)
            ' 対象コード is still empty after plan 12 is accepted, so Enter reports 1904.
            Assert.Equal(1904, SysMsg.MessageID)
            scr.Control("gcn対象コード").Value = 2D
            ' With target 2 entered, each Enter moves one control further, ending on the Excel
            ' button.
            For Each strName In {"gcc印字する", "gcc漢字", "gcc略名", "gcbEXCEL表"}
                scr.Press(Keys.Enter)
                Assert.Same(scr.Control(strName), scr.FocusedControl())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOnPlanCode_PicksFromThePlanList()
        Using scr = Open()
            scr.Pick("12")
            scr.DoubleClick("gcnスケジュールNo")
            Assert.Equal(12D, scr.Control("gcnスケジュールNo").Value)
        End Using
    End Sub

    <Fact>
    Public Sub F3_AsksThenWritesTheMonthWeekByWeek_OrSaysNoData()
        Using scr = Open()
            scr.Control("gcc発注用食品名").Checked = True
            scr.Control("gccひらがな").Checked = True
            Dim rows = Export(scr)
            ' Each recorded dialog is split on "|". Part 1 is the message text.
            Assert.Equal("作成を開始します。", scr.Dialogs(0).Split("|"c)(1))
            Assert.Equal({"試案 12　対象 2", "2027年1月"}, rows(0).Skip(3))
            ' Week and column-header rows are compared by column A alone; other rows are joined
            ' and their trailing "|" removed. A dish shows only on its first food's row. Week 1 is
            ' missing because it has no lunches, and a week's range runs from its first menu day
            ' to its last.
            Assert.Equal({"第2週（1/5～1/6）", "日付", "1/5|火|ごはん|はっちゅうこめ|田中米穀",
                          "||にくじゃが|はっちゅうぎゅうにく|山田精肉", "|||はっちゅうじゃがいも|青果市場",
                          "1/6|水|ぱん|はっちゅうしょくぱん|パン組合", "",
                          "第3週（1/12～1/12）", "日付", "1/12|火|うどん|はっちゅうめん|製麺所"},
                         rows.Skip(1).Select(Function(r) If(r(1) = "曜日" OrElse r(0).StartsWith("第"), r(0), String.Join("|", r).TrimEnd("|"c))))
            ' Target 1 has no menu rows, so F3 reports 1903 instead of writing.
            scr.Control("gcn対象コード").Value = 1D
            scr.Answer(DialogResult.OK)
            scr.Press(Keys.F3)
            Assert.Equal(1903, SysMsg.MessageID)
        End Using
    End Sub

    <Theory>
    <InlineData(0, True, True, "肉じゃが", "牛肉", "山田精肉")>
    <InlineData(1, True, False, "肉じゃが", "牛肉・生", "")>
    <InlineData(2, True, True, "肉じゃが", "発注牛肉", "山田精肉")>
    <InlineData(1, False, False, "にくじゃが", "ぎゅうにく・なま", "")>
    Public Sub Export_NamesFoodsAndDishesAsChosen_AndSuppliersOnlyWhenPrinted(ByVal int区分 As Integer, ByVal bln漢字 As Boolean, ByVal bln購入先 As Boolean,
                                                                             ByVal str料理 As String, ByVal str食品 As String, ByVal str購入先 As String)
        Using scr = Open()
            ' int区分 picks the food-name option. Export(scr)(4) is the second row of day 5, the 牛肉
            ' line of 肉じゃが, and its supplier is blank under 印字しない.
            scr.Control({"gcc略名", "gcc食品名", "gcc発注用食品名"}(int区分)).Checked = True
            scr.Control(If(bln漢字, "gcc漢字", "gccひらがな")).Checked = True
            scr.Control(If(bln購入先, "gcc印字する", "gcc印字しない")).Checked = True
            Assert.Equal({"", "", str料理, str食品, str購入先}, Export(scr)(4))
        End Using
    End Sub

    <Fact>
    Public Sub F9_AsksThenResetsTheInputs()
        Using scr = Open()
            scr.Control("gcn作成日月").Value = 2D
            scr.Control("gcnスケジュールNo").Value = 13D
            scr.Control("gcc発注用食品名").Checked = True
            scr.Answer(DialogResult.OK)
            ' After OK, F9 puts back the opening values: month 1, plan 11 and 略名.
            scr.Press(Keys.F9)
            Assert.Equal(1D, scr.Control("gcn作成日月").Value)
            Assert.Equal(11D, scr.Control("gcnスケジュールNo").Value)
            Assert.True(scr.Control("gcc略名").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub F10_AsksThenCloses()
        Using scr = Open()
            scr.Answer(DialogResult.Cancel)
            scr.Press(Keys.F10)
            Assert.True(scr.Form.Visible)
            ' Under Mono the screen is not made active again after a cancelled close, so the second time the button is clicked.
            scr.Answer(DialogResult.OK)
            scr.Control("gcb終了").PerformClick()
            ' DoEvents lets the close run before Visible is checked.
            Application.DoEvents()
            Assert.False(scr.Form.Visible)
        End Using
    End Sub

End Class
