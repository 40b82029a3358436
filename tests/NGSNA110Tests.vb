Imports ClosedXML.Excel

''' <summary>
''' NGSNA110 給食用物資発注書: the screen's jobs, then the page rules of its Excel export.
''' </summary>
Public Class NGSNA110Tests

    ''' <summary>Parameter record (区分 1 = school), next month May 2031, one school and three suppliers, no orders.</summary>
    Private Shared Sub Prepare(Optional ByVal int区分 As Integer = 1)
        ' Each test starts here. The UPDATE has no WHERE, so it rewrites every FDPARAF row.
        ' PARHACPTN takes int区分: 1 shows the school field and 2 hides it. PARCNAME is the name the
        ' export prints in I4.
        Database.Execute("UPDATE FDPARAF SET PARYY2 = 2031, PARMM2 = 5, PARHACPTN = @p0, PARCTL = '1', PARCNAME = '北センター'", int区分)
        ' All orders are removed, so each test sees only the rows it adds through AddOrders. With
        ' none added, F3 reports 1903.
        Database.Execute("DELETE FROM 給食用物資発注")
        ' Each fixture row is deleted before it is inserted, so it exists exactly once however
        ' often the tests run against the same database.
        Database.Execute("DELETE FROM FDSCHOOLHD WHERE SCHCODE = 110001")
        Database.Execute("DELETE FROM FDSIRMST WHERE SIRCODE IN (110010, 110020, 110030)")
        ' Group 3 of HOUKBN 42 is the entry that DoubleClick_PicksFromTheSearchLists expects to
        ' show as 第三グループ.
        Database.Execute("DELETE FROM FDHOUKOK WHERE HOUKBN = 42 AND HOUCODE = 3")
        Database.Execute("INSERT INTO FDSCHOOLHD VALUES (110001, '東小学校')")
        Database.Execute("INSERT INTO FDSIRMST VALUES (110010, '山田青果'), (110020, '川口精肉'), (110030, '海野水産')")
        Database.Execute("INSERT INTO FDHOUKOK VALUES (42, 3, '第三グループ')")
    End Sub

    ''' <summary>Inserts intCount orders of school 110001 for the supplier, one a day from May 1st.</summary>
    Private Shared Sub AddOrders(ByVal int業者 As Integer, ByVal intCount As Integer, ByVal str品名 As String)
        ' Order i uses day i, quantity i and the name suffix i, so a cell such as E9 = にんじん2
        ' traces back to i = 2. An intCount above 31 makes New Date throw before anything is
        ' inserted.
        For i As Integer = 1 To intCount
            ' 対象年月度 is always the first of the month, whatever 使用日付 is.
            Database.Execute("INSERT INTO 給食用物資発注 (コード, 対象年月度, 使用日付, 業者コード, 品名, 品名略名, 規格名, 合計数量_整数部, 単位) " &
                             "VALUES (110001, '2031-05-01', @p0, @p1, @p2, 'R', '1kg', @p3, 'kg')", New Date(2031, 5, i), int業者, str品名 & i, i)
        Next
    End Sub

    ''' <summary>Starts NGSNA110 as the start does.</summary>
    Private Shared Function Open() As ScreenDriver
        Return New ScreenDriver("NGSNA110")
    End Function

    ''' <summary>Starts NGSNA110 with school 110001 entered, as a user would before F3.</summary>
    Private Shared Function OpenWithSchool() As ScreenDriver
        Dim scr = Open()
        ' Enter runs the same check a user triggers. For 110001 that check fills 学校名.
        scr.Control("gcn学校コード").Value = 110001D
        scr.Press(Keys.Enter)
        Return scr
    End Function

    Private Shared Function ExportPath() As String
        ' The export is read back from this path after the screen is closed. Deleting it first
        ' keeps a file left by an earlier test from being read.
        Return IO.Path.Combine(Common.KONPath, Common.v8ExcelName)
    End Function

    <Fact>
    Public Sub Opening_TakesNextMonthFromTheParameterRecord()
        Prepare()
        ' PARMM2 is overridden after Prepare to test the month's last day. February 2031 is not a
        ' leap year, so 作成日TO defaults to 28.
        Database.Execute("UPDATE FDPARAF SET PARMM2 = 2")
        Using scr = Open()
            Assert.Equal(2031D, scr.Control("gcr作成年").Value)
            Assert.Equal(2D, scr.Control("gcr作成月").Value)
            Assert.Equal(1D, scr.Control("gcn作成日FR").Value)
            Assert.Equal(28D, scr.Control("gcn作成日TO").Value)
            ' The default supplier range 0 to 999999 covers every supplier code.
            Assert.Equal(0D, scr.Control("gcn対象業者コードFR").Value)
            Assert.Equal(999999D, scr.Control("gcn対象業者コードTO").Value)
            Assert.True(scr.Control("grb正式名").Checked)
            Assert.Same(scr.Control("gcn学校コード"), scr.FocusedControl())
        End Using
        ' The second Open reads the changed record. With PARHACPTN 2 the school field is hidden
        ' and focus starts on the group code.
        Database.Execute("UPDATE FDPARAF SET PARHACPTN = 2")
        Using scr = Open()
            Assert.False(scr.Control("gcn学校コード").Visible)
            Assert.Same(scr.Control("gcnグループコード"), scr.FocusedControl())
        End Using
    End Sub

    <Fact>
    Public Sub Enter_ChecksEachInputAndMovesOn()
        Prepare()
        ' June has 30 days, which is why 31 is refused with 1910 below and 30 is accepted.
        Database.Execute("UPDATE FDPARAF SET PARMM2 = 6")
        Using scr = Open()
            scr.Control("gcn学校コード").Value = 0D
            scr.Press(Keys.Enter)
            Assert.Equal(1902, SysMsg.MessageID)
            scr.Control("gcn学校コード").Value = 110009D
            scr.Press(Keys.Enter)
            Assert.Equal(1912, SysMsg.MessageID)
            scr.Control("gcn学校コード").Value = 110001D
            scr.Press(Keys.Enter)
            Assert.Equal("東小学校", scr.Control("gcr学校名").Text)
            ' The ID is reset so that the 1912 asserted next must come from the new input, not
            ' from the earlier 1912.
            SysMsg.MessageID = 0
            ' 110011 is not one of the three suppliers inserted by Prepare, so FROM is refused and
            ' focus stays on it.
            scr.Control("gcn対象業者コードFR").Value = 110011D
            scr.Press(Keys.Enter)
            Assert.Equal(1912, SysMsg.MessageID)
            Assert.Same(scr.Control("gcn対象業者コードFR"), scr.FocusedControl())
            scr.Control("gcn対象業者コードFR").Value = 110020D
            scr.Press(Keys.Enter)
            Assert.Equal("川口精肉", scr.Control("gcr対象業者名FR").Text)
            ' TO 110010 is lower than FROM 110020, yet Enter accepts it and moves on.
            scr.Control("gcn対象業者コードTO").Value = 110010D
            scr.Press(Keys.Enter)
            Assert.Same(scr.Control("gcn作成日FR"), scr.FocusedControl())
            ' Enter on 作成日FR keeps its default of 1.
            scr.Press(Keys.Enter)
            scr.Control("gcn作成日TO").Value = 0D
            scr.Press(Keys.Enter)
            Assert.Equal(1902, SysMsg.MessageID)
            scr.Control("gcn作成日TO").Value = 31D
            scr.Press(Keys.Enter)
            Assert.Equal(1910, SysMsg.MessageID)
            scr.Control("gcn作成日TO").Value = 30D
            scr.Press(Keys.Enter)
            Assert.Same(scr.Control("grb正式名"), scr.FocusedControl())
            ' The range rule is checked on F3: FROM 110020 after TO 110010.
            scr.Press(Keys.F3)
            Assert.Equal(1913, SysMsg.MessageID)
            Assert.Same(scr.Control("gcn対象業者コードTO"), scr.FocusedControl())
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_PicksFromTheSearchLists()
        ' Prepare(2) starts the screen on the group code. Pick is called before DoubleClick so the
        ' entry is ready when the search list opens.
        Prepare(2)
        Using scr = Open()
            scr.Pick("3")
            scr.DoubleClick("gcnグループコード")
            Assert.Equal(3D, scr.Control("gcnグループコード").Value)
            Assert.Equal("第三グループ", scr.Control("gcrグループ名").Text)
        End Using
        ' Only the parameter changes here; the fixture rows from Prepare(2) are still in place.
        Database.Execute("UPDATE FDPARAF SET PARHACPTN = 1")
        Using scr = Open()
            scr.Pick("110001")
            scr.DoubleClick("gcn学校コード")
            Assert.Equal("東小学校", scr.Control("gcr学校名").Text)
            scr.Pick("110020")
            scr.DoubleClick("gcn対象業者コードTO")
            Assert.Equal(110020D, scr.Control("gcn対象業者コードTO").Value)
            Assert.Equal("川口精肉", scr.Control("gcr対象業者名TO").Text)
        End Using
    End Sub

    <Fact>
    Public Sub F3_WritesOnePageBlockPerSupplierInTheRange()
        Prepare()
        ' The three suppliers get 2, 1 and 1 orders. TO is then set to 110020, which leaves 海野水産
        ' out of the range.
        AddOrders(110010, 2, "にんじん")
        AddOrders(110020, 1, "豚肉")
        AddOrders(110030, 1, "さば")
        Using scr = OpenWithSchool()
            scr.Control("gcn対象業者コードTO").Value = 110020D
            ' The old export is deleted so that the reads below can only see what this F3 wrote.
            IO.File.Delete(ExportPath())
            scr.Press(Keys.F3)
        End Using
        Using book As New XLWorkbook(ExportPath())
            Dim ws = book.Worksheet(Common.v8ExcelSheetName)
            Assert.Equal("山田青果", ws.Cell("B2").GetString())
            ' The year is written in the 令和 era: 2031 − 2018 = 13.
            Assert.Equal("令和13年5月分", ws.Cell("G2").GetString())
            Assert.Equal("東小学校", ws.Cell("B4").GetString())
            Assert.Equal("北センター", ws.Cell("I4").GetString())
            Assert.Equal({"5", "1", "木", "にんじん1", "1kg"}, {"B8", "C8", "D8", "E8", "F8"}.Select(Function(a) ws.Cell(a).GetString()))
            Assert.Equal("にんじん2", ws.Cell("E9").GetString())
            Assert.Equal("", ws.Cell("E10").GetString())
            ' Each supplier block is 33 rows long. The second supplier's name moves from B2 to
            ' B35, and its first detail moves from row 8 to row 41.
            Assert.Equal("川口精肉", ws.Cell("B35").GetString())
            Assert.Equal("豚肉1", ws.Cell("E41").GetString())
            ' Row 68 (35 + 33) would hold a third block. It is empty because 110030 lies beyond
            ' TO.
            Assert.Equal("", ws.Cell("B68").GetString())
        End Using
    End Sub

    <Fact>
    Public Sub F3_TellsNoRowsAndAFailedRead()
        Prepare()
        Using scr = OpenWithSchool()
            scr.Press(Keys.F3)
            Assert.Equal(1903, SysMsg.MessageID)
            ' Renaming the table makes the read fail, which reports 2013. Finally restores the
            ' name even if F3 throws, so later tests keep the table.
            Database.Execute("RENAME TABLE 給食用物資発注 TO 給食用物資発注_退避")
            Try
                scr.Press(Keys.F3)
            Finally
                Database.Execute("RENAME TABLE 給食用物資発注_退避 TO 給食用物資発注")
            End Try
            Assert.Equal(2013, SysMsg.MessageID)
        End Using
    End Sub

    <Fact>
    Public Sub F10_AsksBeforeClosing()
        Prepare()
        Using scr = Open()
            ' The answer is queued before F10. Cancel keeps the form open and OK disposes it, and
            ' the 終了します prompt is shown both times.
            scr.Answer(DialogResult.Cancel)
            scr.Press(Keys.F10)
            Assert.True(scr.Form.Visible)
            scr.Answer(DialogResult.OK)
            scr.Press(Keys.F10)
            Assert.True(scr.Form.IsDisposed)
            Assert.Equal(2, scr.Dialogs.Where(Function(d) d.Contains("終了します")).Count())
        End Using
    End Sub

    ''' <summary>27 rows of one supplier fill a page of 26 and one more; the next supplier starts its own page 1.</summary>
    <Fact>
    Public Sub Export_NewPageAfter26RowsAndOnANewSupplier()
        Prepare()
        ' The first 26 orders fill rows 8–33. Order 27 goes to page 2, at row 41 (8 + 33). The
        ' second supplier starts a fresh page 1 with its detail at row 74 (41 + 33).
        AddOrders(110010, 27, "品")
        AddOrders(110020, 1, "豚肉")
        Using scr = OpenWithSchool()
            scr.Press(Keys.F3)
        End Using
        Using book As New XLWorkbook(ExportPath())
            Dim ws = book.Worksheet(Common.v8ExcelSheetName)
            ' Page numbers sit in column N of each block's first row: 1, 34 and 67 are 33 rows
            ' apart.
            Assert.Equal({1, 2, 1}, {1, 34, 67}.Select(Function(r) ws.Cell(r, "N").GetValue(Of Integer)()))
            Assert.Equal({"山田青果", "山田青果", "川口精肉"}, {2, 35, 68}.Select(Function(r) ws.Cell(r, "B").GetString()))
            Assert.Equal("品26", ws.Cell("E33").GetString())
            Assert.Equal("品27", ws.Cell("E41").GetString())
            Assert.Equal("", ws.Cell("E42").GetString())
            Assert.Equal("豚肉1", ws.Cell("E74").GetString())
            Assert.Equal("", ws.Cell("E75").GetString())
        End Using
    End Sub

End Class
