Imports ClosedXML.Excel

''' <summary>
''' NGSNA010 注文書作成: code checks, search lists, the Excel export (F3) and closing (F10).
''' </summary>
Public Class NGSNA010Tests

    ''' <summary>Opens the screen for 発注対象区分 1 (school) or 2 (group), month 2027/1, 給食会 7.</summary>
    Private Function Open(ByVal int区分 As Integer) As ScreenDriver
        ' Sets the control row to month 2027/1 with 給食会 7, so the export header reads 令和9年1月分. @p0
        ' picks school (1) or group (2) mode.
        Database.Execute("UPDATE FDPARAF SET PARYY2 = 2027, PARMM2 = 1, PARHACPTN = @p0, PARCTL = '1', PARKENKYUCD = 7", int区分)
        ' Empties the code tables and the order table, so each test sees only the rows it inserts.
        Database.Execute("DELETE FROM FDSCHOOLHD")
        Database.Execute("DELETE FROM FDHOUKOK")
        Database.Execute("DELETE FROM FDORDERFI")
        Database.Execute("INSERT INTO FDSCHOOLHD VALUES (100001, '長崎小学校'), (100002, '佐世保小学校')")
        ' Group code 3 exists under both 42 and 41. The tests expect 南部 for 3 and reject 2, so
        ' lookups must use only the 42 rows.
        Database.Execute("INSERT INTO FDHOUKOK VALUES (42, 1, '北部'), (42, 3, '南部'), (41, 3, '他区分')")
        Return New ScreenDriver("NGSNA010")
    End Function

    ''' <summary>An order row: 注文書種類, 分類コード, 物資コード, day of January 2027.</summary>
    Private Sub Order(ByVal int種類 As Integer, ByVal int分類 As Integer, ByVal int物資 As Integer, ByVal intDay As Integer)
        ' Every row is for 2027-01-01, 給食会 7 and school 100001. Only 注文書種類, 分類, 物資 and the day
        ' vary, with names built as "分類" & code and "品" & code.
        Database.Execute("INSERT INTO FDORDERFI VALUES ('2027-01-01', 7, 100001, '長崎小学校', @p0, @p1, @p2, @p3, @p4, '1kg', @p5, 2, 5, 'kg')",
                         int種類, int分類, "分類" & int分類, int物資, "品" & int物資, New Date(2027, 1, intDay))
    End Sub

    <Fact>
    Public Sub EnterOnCode_ChecksItAndShowsItsName()
        Using scr = Open(1)
            ' An empty school code on Enter gives message 1902.
            scr.Press(Keys.Enter)
            Assert.Equal(1902, SysMsg.MessageID)
            ' 100009 is not in FDSCHOOLHD, so Enter gives 1912 and focus stays on the code.
            scr.Control("gcn学校コード").Value = 100009D
            scr.Press(Keys.Enter)
            Assert.Equal(1912, SysMsg.MessageID)
            Assert.Same(scr.Control("gcn学校コード"), scr.FocusedControl())
            scr.Control("gcn学校コード").Value = 100002D
            scr.Press(Keys.Enter)
            Assert.Equal("佐世保小学校", scr.Control("gcr学校名").Text)
            ' A valid code fills in its name and moves focus on to the Excel button.
            Assert.Same(scr.Control("gcbExcel"), scr.FocusedControl())
        End Using
        Using scr = Open(2)
            scr.Control("gcnグループコード").Value = 2D
            scr.Press(Keys.Enter)
            Assert.Equal(1912, SysMsg.MessageID)
            scr.Control("gcnグループコード").Value = 3D
            scr.Press(Keys.Enter)
            Assert.Equal("南部", scr.Control("gcrグループ名").Text)
            Assert.Same(scr.Control("gcbExcel"), scr.FocusedControl())
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOnCode_PicksFromItsList()
        Using scr = Open(1)
            ' The pick is queued before the double-click opens the list.
            scr.Pick("100002")
            scr.DoubleClick("gcn学校コード")
            Assert.Equal(100002D, scr.Control("gcn学校コード").Value)
            Assert.Equal("佐世保小学校", scr.Control("gcr学校名").Text)
        End Using
        Using scr = Open(2)
            scr.Pick("3")
            scr.DoubleClick("gcnグループコード")
            Assert.Equal(3D, scr.Control("gcnグループコード").Value)
            Assert.Equal("南部", scr.Control("gcrグループ名").Text)
            ' After Cancel in the list, the code keeps its earlier value 3.
            scr.Answer(DialogResult.Cancel)
            scr.DoubleClick("gcnグループコード")
            Assert.Equal(3D, scr.Control("gcnグループコード").Value)
        End Using
    End Sub

    <Fact>
    Public Sub F3_ExportsBothSheetsOrSaysThereIsNoData()
        Using scr = Open(1)
            Dim strPath As String = IO.Path.Combine(Common.KONPath, Common.v8ExcelName)
            scr.Control("gcn学校コード").Value = 100001D
            scr.Press(Keys.F3)
            ' F3 with no FDORDERFI rows gives 1903 instead of writing a workbook.
            Assert.Equal(1903, SysMsg.MessageID)
            Order(1, 10, 1001, 5)
            Order(3, 50, 5001, 6)
            ' Deleting the old file means the workbook opened next must have been written by this
            ' F3.
            IO.File.Delete(strPath)
            scr.Press(Keys.F3)
            Using wb As New XLWorkbook(strPath)
                ' 種類 1 goes to the first sheet and 種類 3 to the second.
                Dim ws1 = wb.Worksheet(Common.v8ExcelSheetName(1)), ws2 = wb.Worksheet(Common.v8ExcelSheetName(2))
                Assert.Equal("令和9年1月分", ws1.Cell("B2").GetString())
                Assert.Equal("長崎小学校", ws1.Cell("H3").GetString())
                Assert.Equal("品1001", ws1.Cell("E8").GetString())
                ' Only the 令和 prefix of J1 is checked.
                Assert.StartsWith("令和", ws1.Cell("J1").GetString())
                Assert.Equal("品5001", ws2.Cell("E8").GetString())
                ' On sheet 2, row 2 of a page holds the 分類 name.
                Assert.Equal("分類50", ws2.Cell("E2").GetString())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub F10_AsksBeforeClosing()
        Using scr = Open(1)
            ' Cancel keeps the form open and sends focus back to the school code.
            scr.Answer(DialogResult.Cancel)
            scr.Press(Keys.F10)
            Assert.False(scr.Form.IsDisposed)
            Assert.Same(scr.Control("gcn学校コード"), scr.FocusedControl())
            scr.Answer(DialogResult.OK)
            scr.Press(Keys.F10)
            Assert.True(scr.Form.IsDisposed)
            ' After OK the form is disposed, and one of the shown dialogs mentions メニュー画面へ.
            Assert.Contains(scr.Dialogs, Function(d) d.Contains("メニュー画面へ"))
        End Using
    End Sub

    ''' <summary>Pages of 25 rows: a new page after 18 details and on each 分類コード (sheet 2 also on each 物資コード).</summary>
    <Fact>
    Public Sub Export_PagesBy18RowsAnd分類_and物資OnSheet2()
        Using scr = Open(1)
            ' Twenty 分類10 details, 品1001 to 品1020, one per day, so the 18-row break applies.
            For intDay As Integer = 1 To 20
                Order(1, 10, 1000 + intDay, intDay)
            Next
            ' 種類 2 also lands on sheet 1, under its own 分類20 page.
            Order(2, 20, 2001, 3)
            ' Sheet 2 gets 品5001 on days 4 and 5, then 品5002.
            Order(3, 50, 5001, 4)
            Order(3, 50, 5001, 5)
            Order(3, 50, 5002, 4)
            scr.Control("gcn学校コード").Value = 100001D
            scr.Press(Keys.F3)
            Using wb As New XLWorkbook(IO.Path.Combine(Common.KONPath, Common.v8ExcelName))
                Dim ws1 = wb.Worksheet(Common.v8ExcelSheetName(1)), ws2 = wb.Worksheet(Common.v8ExcelSheetName(2))
                ' Sheet 1: 18 rows of 分類10, then its other 2, then 分類20 alone.
                Assert.Equal("品1018", ws1.Cell("E25").GetString())
                ' Page 2 starts at row 26, so its details start at 26 + 7 = 33: 品1019 at E33 and
                ' 品1020 at E34.
                Assert.Equal("品1019", ws1.Cell("E33").GetString())
                Assert.Equal("品1020", ws1.Cell("E34").GetString())
                Assert.True(ws1.Cell("E35").IsEmpty())
                ' Row 2 of each page, rows 2, 27 and 52, holds that page's 分類 name.
                Assert.Equal({"分類10", "分類10", "分類20"}, {ws1.Cell("E2").GetString(), ws1.Cell("E27").GetString(), ws1.Cell("E52").GetString()})
                ' Page 3 starts at row 51, so its first detail is at E58 and its header cells fall
                ' at B52 and J55.
                Assert.Equal("品2001", ws1.Cell("E58").GetString())
                Assert.Equal("令和9年1月分", ws1.Cell("B52").GetString())
                Assert.Equal("学校コード", ws1.Cell("J55").GetString())
                ' E83 would be the first detail of a fourth page, so it being empty means there
                ' are only three pages.
                Assert.True(ws1.Cell("E59").IsEmpty() And ws1.Cell("E83").IsEmpty())
                ' Sheet 2: one page per 物資コード.
                Assert.Equal({"品5001", "品5001", ""}, {ws2.Cell("E8").GetString(), ws2.Cell("E9").GetString(), ws2.Cell("E10").GetString()})
                Assert.Equal("品5002", ws2.Cell("E33").GetString())
                ' 品5002 starts page 2 at E33. E58 is empty, so sheet 2 has no third page.
                Assert.True(ws2.Cell("E58").IsEmpty())
            End Using
        End Using
    End Sub

End Class
