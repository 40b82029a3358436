''' <summary>
''' NGSNA130_EC0 (栄養分析表): Export of the header and the dishes' ingredients handed in.
''' </summary>
Public Class NGSNA130Tests

    ''' <summary>One row per ingredient: 予定日, 料理明細SEQ, 料理名, 食品名, 栄養素区分 (献立 keys fixed, 献立連番 = day).</summary>
    Private Shared Function Rows(ParamArray rowValues As Object()()) As DataTable
        Dim dtt As New DataTable
        For Each strCol In {"予定日", "献立試案コード", "食事区分", "献立区分", "献立連番", "料理明細SEQ", "料理名", "食品名", "栄養素区分", "エネルギー", "たんぱく質"}
            dtt.Columns.Add(strCol, If(strCol = "予定日", GetType(Date), GetType(Object)))
        Next
        For Each v In rowValues
            Dim dtm As Date = CDate(v(0))
            dtt.Rows.Add(dtm, 1, 2, 1, dtm.Day, v(1), v(2), v(3), v(4), 620.5D, 24.3D)
        Next
        Return dtt
    End Function

    Private Shared Function Export(dtt As DataTable) As ClosedXML.Excel.XLWorkbook
        Program.SetCommon("NGSNA130")
        Using ec As New NGSNA130_EC0
            Dim hdr As New NGSNA130_EC0.clsヘッダー With {.摘要年月 = New Date(2026, 12, 1), .センター名 = "中央給食センター"}
            Assert.Equal(SysConst.Returns.cSUCCESS, ec.Export(hdr, dtt))
        End Using
        Return New ClosedXML.Excel.XLWorkbook(IO.Path.Combine(Common.KONPath, Common.v8ExcelName))
    End Function

    <Fact>
    Public Sub Export_WritesHeaderDishesByColourAndBlocks()
        Dim d1 As New Date(2026, 12, 16), d2 As New Date(2026, 12, 17)
        Using wb = Export(Rows({d1, 1, "ご飯", "米", 6},
                               {d1, 2, "豚汁", "豚肉", 1}, {d1, 2, "豚汁", "大根", 3}, {d1, 2, "豚汁", "にんじん", 7},
                               {d1, 2, "豚汁", "みそ", 4}, {d1, 2, "豚汁", "豚肉", 5},
                               {d2, 1, "パン", "小麦粉", 2}))
            Dim ws = wb.Worksheet("栄養分析表")
            Assert.Equal({"令和", "8", "12", "中央給食センター"}, {"D2", "E2", "G2", "O2"}.Select(Function(a) ws.Cell(a).GetString()).ToArray())
            ' Day 16: two dishes; 料理名 in D, 赤 K, 緑 M, 黄 P, 調味料 R; day and energy on the first row, weekday and protein on the second.
            Assert.Equal({"16", "ご飯", "", "", "米", "", "620.5"}, {"A6", "D6", "K6", "M6", "P6", "R6", "S6"}.Select(Function(a) ws.Cell(a).GetString()).ToArray())
            Assert.Equal({"(水)", "豚汁", "豚肉", "大根　にんじん", "", "みそ", "24.3"}, {"A7", "D7", "K7", "M7", "P7", "R7", "S7"}.Select(Function(a) ws.Cell(a).GetString()).ToArray())
            ' Day 17: one dish gets a padding row so the block has two.
            Assert.Equal({"17", "パン", "小麦粉", "(木)", ""}, {"A8", "D8", "P8", "A9", "D9"}.Select(Function(a) ws.Cell(a).GetString()).ToArray())
            Assert.True(ws.Cell("A10").IsEmpty())
            ' A thin line under each block.
            Assert.Equal({ClosedXML.Excel.XLBorderStyleValues.None, ClosedXML.Excel.XLBorderStyleValues.Thin, ClosedXML.Excel.XLBorderStyleValues.Thin},
                         {"D6", "D7", "S9"}.Select(Function(a) ws.Cell(a).Style.Border.BottomBorder).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Export_JoinsIngredientNamesUpToTheColumnsByteWidth()
        Dim d1 As New Date(2026, 12, 16)
        Dim lst As New List(Of Object())
        ' 赤 wraps at 24 Shift_JIS bytes (full width 2, half width 1, the separator "　" 2); 調味料 never wraps.
        For Each strName In {"鶏肉", "豚肉", "牛乳", "卵", "大豆", "ﾊﾑ"}
            lst.Add({d1, 1, "親子丼", strName, 1})
        Next
        For Each strName In {"しょうゆ", "みりん", "砂糖", "料理酒", "かつおだし", "塩"}
            lst.Add({d1, 1, "親子丼", strName, 4})
        Next
        Using wb = Export(Rows(lst.ToArray()))
            Dim ws = wb.Worksheet(1)
            Assert.Equal({"鶏肉　豚肉　牛乳　卵", "大豆　ﾊﾑ"}, ws.Cell("K6").GetString().Replace(vbCr, "").Split(CChar(vbLf)))
            Assert.Equal("しょうゆ　みりん　砂糖　料理酒　かつおだし　塩", ws.Cell("R6").GetString())
            ' Row height follows the lines: 2 × 14.25.
            Assert.Equal(28.5, ws.Row(6).Height)
        End Using
    End Sub

End Class
