''' <summary>
''' SKYM170 献立使用材料表（予定）: preview (F4) and print (F5) of the list through its layout
''' (reports/SKYM170.rpx), read back from the preview window and the printed file.
''' Plan 9170 (2031/05) has menu days 7 and 8. A printed page: 4 page-header lines, 2 column-header
''' lines, 41 rows (the blank row 1 and 40 items) and the totals line.
''' </summary>
Public Class SKYM170PrintTests

    Private Const Plan As Integer = 9170

    ''' <summary>The parameter record, plan 9170 with its days and school 100001; day 7 serves じゃがいも in 肉じゃが and りんご.</summary>
    Private Shared Sub Prepare(Optional ByVal intPattern As Integer = 0)
        Database.Execute("UPDATE FDPARAF SET PARYY2 = 2031, PARMM2 = 5, PARTAISYOKBN = @p0, PARCKUBUN = 0, PARCNAME = '中央給食センター', " &
                         "PARTAISYORYAK1 = '幼児', PARTAISYORYAK2 = '児童', PARTAISYORYAK3 = '生徒', PARTAISYORYAK4 = '成人'", intPattern)
        For Each strTable In {"献立試案", "SKYM170献立日", "SKYM170献立明細", "学校別日別献立", "FDSCHOOLHD"}
            Database.Execute("DELETE FROM " & strTable)
        Next
        Database.Execute("INSERT INTO 献立試案 VALUES (@p0, '五月の試案', '203105')", Plan)
        Days()
        Database.Execute("INSERT INTO FDSCHOOLHD VALUES (100001, '第一小学校')")
        Food(1, 0, 0, 31001, "''", "SIMRYORIMEI = '肉じゃが'")
        Food(1, 1, 1000001, 31001, "'じゃがいも'", "SIRRYAKUNM = '青果', SIMGSUU = 50, SIYORYO2 = 50, SIMYOTEI = 8, HOUNAME = 'g'")
        Food(2, 0, 2000001, 0, "'りんご'", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 0.25, SIYORYO1 = 0.25, SIMYOTEI = 30, TANI1 = '個'")
    End Sub

    Private Shared Sub Days()
        Database.Execute("INSERT INTO SKYM170献立日 (SIACODE, SIMYMD, KONRENBAN, KONNM1, KONNM2, KONKBNM) VALUES " &
                         "(@p0, '2031-05-07', 1, 'ごはん', '牛乳', '通常'), (@p0, '2031-05-08', 2, 'パン', '牛乳', '通常')", Plan)
    End Sub

    ''' <summary>Menu rows of day 7 for groups 1-4 (item seq, food order, food code, dish code, name expression, "COL = value" extras), for n = 1..intCount at item seq and food code + n - 1.</summary>
    Private Shared Sub Food(ByVal intSeq As Integer, ByVal intOrder As Integer, ByVal intSCode As Integer, ByVal intRCode As Integer, ByVal strName As String, ByVal strExtra As String, Optional ByVal intCount As Integer = 1)
        Database.Execute("INSERT INTO SKYM170献立明細 (SIACODE, SIMYMD, SIMSEQ, 食品順, SIMTAIKB, SIMSCODE, SIMRCODE, FODNAME) " &
                         "SELECT @p0, '2031-05-07', @p1 + n.seq - 1, @p2, g.seq, LPAD(@p3 + n.seq - 1, 7, '0'), @p4, " & strName &
                         " FROM seq_1_to_4 g JOIN seq_1_to_" & intCount & " n", Plan, intSeq, intOrder, intSCode, intRCode)
        Database.Execute("UPDATE SKYM170献立明細 SET " & strExtra & " WHERE SIMSEQ >= @p0 AND 食品順 = @p1", intSeq, intOrder)
    End Sub

    ''' <summary>Headcount of school intSchool on day 7 for group intGroup.</summary>
    Private Shared Sub Heads(ByVal intSchool As Integer, ByVal intGroup As Integer, ByVal intCount As Integer)
        Database.Execute("INSERT INTO 学校別日別献立 (SDKCODE, SDKYMD, SDKSCHCODE, SDKTAIKB, NINZU) VALUES (@p0, '2031-05-07', @p1, @p2, @p3)", Plan, intSchool, intGroup, intCount)
    End Sub

    ''' <summary>Opens the screen and enters plan No., range 7 to intTo, serial 1-99 and the school code (0: センター全体), pressing Enter after each.</summary>
    Private Shared Function Open(Optional ByVal intSchool As Integer = 100001, Optional ByVal intTo As Integer = 8) As ScreenDriver
        Dim scr As New ScreenDriver("SKYM170")
        scr.Control("gcnスケジュールNo").Value = CDec(Plan) : scr.Press(Keys.Enter)
        scr.Press(Keys.Enter)
        scr.Control("gcn印刷範囲日TO").Value = CDec(intTo) : scr.Press(Keys.Enter)
        scr.Press(Keys.Enter) : scr.Press(Keys.Enter)
        scr.Control("gcn学校コード").Value = CDec(intSchool) : scr.Press(Keys.Enter)
        Return scr
    End Function

    ''' <summary>Presses F5 and reads back the pages of the printed file (Nothing when none was printed), each page its lines with runs of blanks made one.</summary>
    Private Shared Function Print(ByVal scr As ScreenDriver) As String()()
        Dim strBefore As String() = PrintedFiles()
        scr.Press(Keys.F5)
        Dim strFile As String = PrintedFiles().Except(strBefore).SingleOrDefault()
        If strFile Is Nothing Then Return Nothing
        Return IO.File.ReadAllText(strFile).TrimEnd().Split({vbCrLf & vbFormFeed & vbCrLf}, StringSplitOptions.None) _
            .Select(Function(p) p.Split({vbCrLf}, StringSplitOptions.None).Select(Function(l) Text.RegularExpressions.Regex.Replace(l.Trim(), " +", " ")).ToArray()).ToArray()
    End Function

    Private Shared Function PrintedFiles() As String()
        IO.Directory.CreateDirectory(Printer.PrintPath)
        Return IO.Directory.GetFiles(Printer.PrintPath)
    End Function

    <Fact>
    Public Sub F4_PreviewsTheListOfTheEnteredPlan()
        Prepare()
        Heads(100001, 2, 100)
        Using scr = Open()
            Dim strPage As String = Nothing
            ' The preview is a window, not a message box: read its page before the driver closes it.
            scr.Handle(Sub(dlg)
                           strPage = dlg.Controls(0).Controls.OfType(Of TextBox)().Single().Text
                           dlg.DialogResult = DialogResult.OK
                       End Sub)
            Dim strBefore As String() = PrintedFiles()
            scr.Press(Keys.F4)
            Assert.Equal("献立使用材料表|", scr.Dialogs.Single())
            Assert.Contains("第一小学校", strPage)
            Assert.Matches("じゃがいも +青果 +50.00g +\(50.00\) +8.00 +5.00 +800", strPage)
            Assert.Equal(strBefore, PrintedFiles())
        End Using
    End Sub

    <Fact>
    Public Sub F5_PrintsTheDaysOfThePlan_NoDataSays1903_AMissingLayoutSays2014()
        Prepare()
        Heads(100001, 2, 100)
        Using scr = Open()
            Dim pages = Print(scr)
            Assert.Equal(2, pages.Length)
            Assert.Equal({"13 年 5 月 7 日", "13 年 5 月 8 日"}, pages.Select(Function(p) p(2).Substring(0, 12)))
            Assert.Contains("じゃがいも 青果 50.00g (50.00) 8.00 5.00 800 5.00 800", pages(0))
            Assert.Contains("りんご 0.25個 0.25 30.00 25.00 3,000 25.00個 3,000", pages(0))
            ' Day 8 has no headcounts: nobody, not day 7's 100.
            Assert.Equal("児童 人 人 計 人", pages(1)(3))

            Database.Execute("DELETE FROM SKYM170献立日")
            Assert.Null(Print(scr))
            Assert.Equal(1903, SysMsg.MessageID)

            Days()
            Dim strReports As String = Common.ReportFilePath
            Try
                Common.ReportFilePath = IO.Path.Combine(IO.Path.GetTempPath(), "noreports")
                Assert.Null(Print(scr))
                Assert.Equal(2014, SysMsg.MessageID)
                Assert.Contains("指定フォルダ[" & Common.ReportFilePath & "]", scr.Dialogs.Last())
            Finally
                Common.ReportFilePath = strReports
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Pages_HoldFortyRowsAfterABlankRow_AndTheSectionsLastPageHasItsTotals()
        Prepare()
        Heads(100001, 2, 100)
        Food(10, 0, 3000001, 0, "CONCAT('食品', n.seq)", "SIMKIKAK = 1, SIMKOSU = 1, SIMYOTEI = 10", 19)
        Using scr = Open(intTo:=8)
            Dim pages = Print(scr)
            Assert.Equal({48, 48, 48}, pages.Select(Function(p) p.Length))
            Assert.Equal({"1頁", "2頁", "1頁"}, pages.Select(Function(p) p(0).Split(" "c).Last()))
            Assert.Equal({"", "", ""}, pages.Select(Function(p) p(6)))
            Assert.Equal("食品18 10.00 100.00 1,000 100.00 1,000", pages(0)(46))
            Assert.Equal({"", "食品19"}, {pages(1)(7), pages(1)(8).Split(" "c)(0)})
            ' Totals (usage, unit price, amount, both groups' amount) are blank on the first page of an overflowing
            ' section: 800 + 3,000 + 19 × 1,000.
            Assert.Equal("計", pages(0)(47))
            Assert.Equal("計 50.25 228.00 22,800 22,800", pages(1)(47))
        End Using
    End Sub

    ''' <summary>Pattern 1, school 100001 (groups 1-2, then 3): みかん first on the day, じゃがいも 50 g a head, りんご 0.5 for 児童.</summary>
    <Fact>
    Public Sub Pattern1_AGroupWithAnotherAmountGetsItsOwnLine_AndGroup3AddsNoLineOfItsOwn()
        Prepare(1)
        Heads(100001, 2, 20)
        Heads(100001, 3, 30)
        Food(0, 0, 2000002, 0, "'みかん'", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 1, SIYORYO1 = 1, SIMYOTEI = 20, TANI1 = '個'")
        Database.Execute("UPDATE SKYM170献立明細 SET SIMKIKAK = 1, SIMKOSU = 1, SIYORYO1 = 50, TANI1 = 'g' WHERE FODNAME = 'じゃがいも'")
        Database.Execute("UPDATE SKYM170献立明細 SET SIYORYO1 = 0.5 WHERE FODNAME = 'りんご' AND SIMTAIKB = 2")
        Food(3, 0, 0, 31002, "''", "SIMRYORIMEI = 'カレー'")
        Food(3, 1, 1000001, 31002, "'じゃがいも'", "SIMKIKAK = 1, SIMGSUU = 1, SIMKOSU = 1, SIYORYO1 = 70, SIMYOTEI = 8, TANI1 = 'g'")
        Using scr = Open(intTo:=7)
            Dim pages = Print(scr)
            ' 児童's 0.5 りんご gets a line of its own; カレー's じゃがいも is compared with カレー's rows alone.
            Assert.Equal({"りんご 1.00個 1.00 20.00 個", "りんご 1.00個 0.50 20.00 20.00 400 20.00個 400", "", "カレー", "じゃがいも 1.00g 70.00 8.00 1.00g 70.00 8.00 20.00 160 20.00g 160"}, pages(0).Skip(12).Take(5))
            ' Group 3 of a school of type 1 adds no blank line after じゃがいも.
            Assert.Equal({"じゃがいも 青果 1.00g 50.00 8.00 30.00 240 30.00g 240", "", "りんご 1.00個 1.00 20.00 30.00 600 30.00個 600"}, pages(1).Skip(10).Take(3))
        End Using
    End Sub

    <Theory>
    <InlineData(0, "幼児 10人 人 計 10人|児童 20人 生徒 30人 計 50人|成人 40人 人 計 40人", "計 50.25 38.00 380 380|計 50.25 38.00 760 50.25 38.00 1,140 1,900|計 50.25 38.00 1,520 1,520")>
    <InlineData(1, "幼児 10人 児童 20人 計 30人|生徒 30人 成人 40人 計 70人", "計 50.25 38.00 380 50.25 38.00 760 1,140|計 50.25 38.00 1,140 50.25 38.00 1,520 2,660")>
    Public Sub Sections_AreTheGroupsOfThePattern_EachWithItsTotals(ByVal intPattern As Integer, ByVal strHeads As String, ByVal strTotals As String)
        Prepare(intPattern)
        For intGroup As Integer = 1 To 4
            Heads(100000 + intGroup, intGroup, intGroup * 10)
        Next
        Using scr = Open(intSchool:=0, intTo:=7)
            Dim pages = Print(scr)
            Assert.Equal(strHeads, String.Join("|", pages.Select(Function(p) p(3))))
            Assert.Equal(strTotals, String.Join("|", pages.Select(Function(p) p(47))))
        End Using
    End Sub

End Class
