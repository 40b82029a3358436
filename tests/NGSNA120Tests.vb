''' <summary>
''' NGSNA120_EC0 (日別使用材料表): Export of the rows handed in, one sheet per date/meal/献立区分.
''' </summary>
Public Class NGSNA120Tests

    ''' <summary>
    ''' The columns are the ones Export reads. Only SDMYMD is typed Date; the others are Object, so
    ''' ints, decimals and strings all fit.
    ''' </summary>
    Private Shared Function Rows(ParamArray rowValues As Object()()) As DataTable
        Dim dtt As New DataTable
        For Each strCol In {"SDMYMD", "SDMSYOKB", "SDMKONKB", "SDMSCODE", "画面指定名称", "献立名", "小学校人数", "中学校人数",
                            "調理職員人数", "合計人数", "CALMSG", "品名", "規格名", "一人使用料_小", "一人使用料_中",
                            "総使用量_小", "総使用量_中", "総使用量_合計", "単位", "仕入先"}
            dtt.Columns.Add(strCol, If(strCol = "SDMYMD", GetType(Date), GetType(Object)))
        Next
        For Each objValues In rowValues
            dtt.Rows.Add(objValues)
        Next
        Return dtt
    End Function

    ''' <summary>
    ''' Every field except the date, meal, 献立区分, name and school code is fixed. The "0000000" code
    ''' produces the name-only line checked in row 8.
    ''' </summary>
    Private Shared Function Item(dtm As Date, intSYOKB As Integer, intKONKB As Integer, str品名 As String, Optional strSCODE As String = "0100001") As Object()
        Return {dtm, intSYOKB, intKONKB, strSCODE, "日別使用材料表", "カレーライス", 300, 200, 20, 520, "小 650kcal",
                str品名, "1kg", 0.05D, 0.07D, 15D, 14D, 29D, "kg", "長崎青果"}
    End Function

    ''' <summary>Runs Export with Common set as the start sets it, answering OK to any message box.</summary>
    Private Shared Function Export(dtt As DataTable, Optional strTemplate As String = "NGSNA120.xlsx") As SysConst.Returns
        Program.SetCommon("NGSNA120")
        ' The template name is set after SetCommon. A name with no file behind it drives the 1002
        ' test.
        Common.v8ExcelOrgName = strTemplate
        ' This is a Forms timer, so Tick runs on the UI thread while a message box's modal loop
        ' pumps messages. Every 50 ms it answers OK to each open modal form, so Export never waits
        ' for a user. ToArray takes a snapshot before any form closes.
        Using tmr As New Timer With {.Interval = 50}, ec As New NGSNA120_EC0
            AddHandler tmr.Tick, Sub()
                                     For Each dlg In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
                                         dlg.DialogResult = DialogResult.OK
                                     Next
                                 End Sub
            tmr.Start()
            ' Returning inside Using disposes both the timer and the exporter once Export has
            ' finished.
            Return ec.Export(dtt)
        End Using
    End Function

    Private Shared Function Book() As ClosedXML.Excel.XLWorkbook
        Return New ClosedXML.Excel.XLWorkbook(IO.Path.Combine(Common.KONPath, Common.v8ExcelName))
    End Function

    <Fact>
    Public Sub Export_WritesHeaderAndDetailOnTheGroupsSheet()
        Dim dtm As New Date(2026, 12, 16)
        ' Both rows share the date, meal 2 and 献立区分 5, so they produce one sheet, named date_昼_
        ' followed by the 献立区分 padded to three digits (005).
        Assert.Equal(SysConst.Returns.RTN_NORMAL, Export(Rows(Item(dtm, 2, 5, "豚肉"), Item(dtm, 2, 5, "※持参", "0000000"))))
        Using wb = Book()
            Assert.Equal({"20261216_昼_005"}, wb.Worksheets.Select(Function(s) s.Name).ToArray())
            Dim ws = wb.Worksheet(1)
            Assert.Equal("日別使用材料表", ws.Cell("B1").GetString())
            Assert.StartsWith("令和8年12月16日(", ws.Cell("B2").GetString())
            Assert.Equal("カレーライス", ws.Cell("C3").GetString())
            Assert.Equal({300.0, 200.0, 20.0, 520.0}, {"E3", "G3", "I3", "K3"}.Select(Function(a) ws.Cell(a).GetDouble()).ToArray())
            Assert.Equal("小 650kcal", ws.Cell("F4").GetString())
            Assert.Equal({"豚肉", "1kg", "0.05", "0.07", "15", "14", "29", "kg", "長崎青果"},
                         {"B7", "D7", "E7", "F7", "G7", "H7", "I7", "J7", "K7"}.Select(Function(a) ws.Cell(a).Value.ToString()).ToArray())
            ' 学校コード 0000000: the name alone.
            Assert.Equal("※持参", ws.Cell("B8").GetString())
            ' For the 0000000 row these cells stay empty.
            Assert.True({"D8", "E8", "I8", "J8", "K8"}.All(Function(a) ws.Cell(a).IsEmpty()))
        End Using
    End Sub

    <Fact>
    Public Sub Export_OpensASheetPerGroupAndAPagePer35Lines()
        Dim dtm As New Date(2026, 12, 16)
        Dim lst As New List(Of Object())
        ' Items 1–35 fill rows 7–41. Item 36 lands on page 2 after its six header rows, at row 48,
        ' with the row break after 41. Meal 3 and the next day's meal 1 each open their own sheet.
        For i As Integer = 1 To 36
            lst.Add(Item(dtm, 2, 5, "品" & i))
        Next
        lst.Add(Item(dtm, 3, 5, "夜の品"))
        lst.Add(Item(dtm.AddDays(1), 1, 1, "朝の品"))
        Assert.Equal(SysConst.Returns.RTN_NORMAL, Export(Rows(lst.ToArray())))
        Using wb = Book()
            Assert.Equal({"20261216_昼_005", "20261216_夜_005", "20261217_朝_001"}, wb.Worksheets.Select(Function(s) s.Name).ToArray())
            Dim ws = wb.Worksheet(1)
            Assert.Equal("品35", ws.Cell("B41").GetString())
            ' Page 2 begins at row 42 with its own header and a page break above it.
            Assert.Equal("日別使用材料表", ws.Cell("B42").GetString())
            Assert.Equal("品名", ws.Cell("B46").GetString())
            Assert.Equal("品36", ws.Cell("B48").GetString())
            Assert.True(ws.Cell("B49").IsEmpty())
            Assert.Equal({41}, ws.PageSetup.RowBreaks.ToArray())
            Assert.Equal("夜の品", wb.Worksheet(2).Cell("B7").GetString())
            Assert.Equal("朝の品", wb.Worksheet(3).Cell("B7").GetString())
        End Using
    End Sub

    <Fact>
    Public Sub Export_WithoutTemplate_ReturnsFatalErrorAndShowsID1002()
        ' A template name with no file behind it makes Export return RTN_FATALERR and set message
        ' 1002.
        Assert.Equal(SysConst.Returns.RTN_FATALERR, Export(Rows(Item(Today, 2, 5, "豚肉")), "NoSuchTemplate.xlsx"))
        Assert.Equal(CInt(SysMsg.ID.ID1002), SysMsg.MessageID)
    End Sub

End Class
