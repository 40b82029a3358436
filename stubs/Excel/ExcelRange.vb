' Stand-in for the Excel host program (which can't be had here): the Range object (a block of
' cells, whole rows or whole columns of one worksheet) and the Border object of
' Range.Borders(...). Values, copies, inserts, deletes and formats are done through ClosedXML.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace ExcelStandIn

    ' A rectangular block R1..R2 x C1..C2 (1-based, inclusive) of one worksheet. Whole rows span
    ' all columns and whole columns span all rows. Item (the default member) gives the cell at
    ' (row, col) counted from the block's top-left cell, so Cells(r, c) is cell r, c of the sheet.
    <ComVisible(True)>
    <DefaultMember("Item")>
    Public Class Range

        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1 As Integer
        Friend ReadOnly C1 As Integer
        Friend ReadOnly R2 As Integer
        Friend ReadOnly C2 As Integer

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > XlHelp.MaxRows OrElse c2 > XlHelp.MaxColumns OrElse r1 > r2 OrElse c1 > c2 Then
                Throw New COMException("Range outside the worksheet.", &H800A03EC)
            End If
            Me.Sheet = sheet
            Me.R1 = r1
            Me.C1 = c1
            Me.R2 = r2
            Me.C2 = c2
        End Sub

        Friend ReadOnly Property IsEntireRows As Boolean
            Get
                Return C1 = 1 AndAlso C2 = XlHelp.MaxColumns
            End Get
        End Property

        Friend ReadOnly Property IsEntireColumns As Boolean
            Get
                Return R1 = 1 AndAlso R2 = XlHelp.MaxRows
            End Get
        End Property

        Private ReadOnly Property Ws As IXLWorksheet
            Get
                Sheet.CheckAlive()
                Return Sheet.Xl
            End Get
        End Property

        ' Item(row, col): the cell at that offset from the top-left cell (col may also be a
        ' column letter). Item(n) with one index: row n of a whole-rows range, column n of a
        ' whole-columns range, otherwise the n-th cell counted across then down.
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Sheet.CheckAlive()
                Dim r As Integer, c As Integer
                If XlHelp.IsOmitted(ColumnIndex) Then
                    Dim n As Integer = Convert.ToInt32(RowIndex)
                    If IsEntireRows AndAlso Not IsEntireColumns Then
                        Return New Range(Sheet, R1 + n - 1, 1, R1 + n - 1, XlHelp.MaxColumns)
                    ElseIf IsEntireColumns AndAlso Not IsEntireRows Then
                        Return New Range(Sheet, 1, C1 + n - 1, XlHelp.MaxRows, C1 + n - 1)
                    End If
                    Dim width As Integer = C2 - C1 + 1
                    r = R1 + (n - 1) \ width
                    c = C1 + (n - 1) Mod width
                Else
                    r = R1 + Convert.ToInt32(RowIndex) - 1
                    If TypeOf ColumnIndex Is String Then
                        c = C1 + XlHelp.ColumnNumber(CStr(ColumnIndex)) - 1
                    Else
                        c = C1 + Convert.ToInt32(ColumnIndex) - 1
                    End If
                End If
                Return New Range(Sheet, r, c, r, c)
            End Get
        End Property

        ' Get: the value of a single cell (Nothing when blank; numbers come back as Double), or
        ' a 1-based Object(,) of the values of a larger block.
        ' Set: a scalar goes into every cell; a 2-D array (any lower bounds) goes cell by cell
        ' from the top-left. As in Excel, array parts beyond the block are dropped, a one-row or
        ' one-column array repeats to fill the block, and other cells outside the array get #N/A.
        ' A 1-D array is taken as one row. Strings are entered as Excel enters typed text: a
        ' leading apostrophe forces text (the apostrophe is not stored), "=..." is a formula,
        ' numbers and yyyy/m/d dates become numbers and dates; other strings stay text.
        Public Property Value As Object
            Get
                Dim ws As IXLWorksheet = Me.Ws
                If R1 = R2 AndAlso C1 = C2 Then Return XlHelp.GetCell(ws.Cell(R1, C1))
                Dim result As Array = Array.CreateInstance(GetType(Object), New Integer() {R2 - R1 + 1, C2 - C1 + 1}, New Integer() {1, 1})
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        result.SetValue(XlHelp.GetCell(ws.Cell(r, c)), r - R1 + 1, c - C1 + 1)
                    Next
                Next
                Return result
            End Get
            Set(value As Object)
                Dim ws As IXLWorksheet = Me.Ws
                Sheet.App.Clipboard = Nothing
                Dim arr = TryCast(value, Array)
                If arr Is Nothing Then
                    For r As Integer = R1 To R2
                        For c As Integer = C1 To C2
                            XlHelp.SetCell(ws.Cell(r, c), value)
                        Next
                    Next
                    Return
                End If
                Dim rank As Integer = arr.Rank
                If rank > 2 Then Throw New COMException("Range.Value: arrays of more than 2 dimensions are not supported.", &H800A03EC)
                Dim lb0 As Integer = arr.GetLowerBound(0)
                Dim n0 As Integer = arr.GetLength(0)
                Dim lb1 As Integer = 0
                Dim n1 As Integer = 1
                If rank = 2 Then
                    lb1 = arr.GetLowerBound(1)
                    n1 = arr.GetLength(1)
                Else
                    ' A 1-D array is one row: its length runs across the columns.
                    n1 = n0
                    n0 = 1
                End If
                ' A whole-rows or whole-columns block is only filled as far as the array reaches.
                Dim lastR As Integer = If(IsEntireColumns, Math.Min(R2, R1 + n0 - 1), R2)
                Dim lastC As Integer = If(IsEntireRows, Math.Min(C2, C1 + n1 - 1), C2)
                For r As Integer = R1 To lastR
                    Dim i As Integer = r - R1
                    If i >= n0 AndAlso n0 = 1 Then i = 0
                    For c As Integer = C1 To lastC
                        Dim j As Integer = c - C1
                        If j >= n1 AndAlso n1 = 1 Then j = 0
                        Dim cell As IXLCell = ws.Cell(r, c)
                        If i >= n0 OrElse j >= n1 Then
                            XlHelp.SetCell(cell, XLError.NoValueAvailable)
                        ElseIf rank = 2 Then
                            XlHelp.SetCell(cell, arr.GetValue(lb0 + i, lb1 + j))
                        Else
                            XlHelp.SetCell(cell, arr.GetValue(lb0 + j))
                        End If
                    Next
                Next
            End Set
        End Property

        ' Copy(Destination): copies values and formats (and merged cells) to the block starting
        ' at Destination's top-left cell; whole rows also take their row heights, whole columns
        ' their widths. Copy() with no destination puts the block in copy mode for a following
        ' Insert (there is no system clipboard here).
        Public Function Copy(Optional Destination As Object = Nothing) As Object
            Sheet.CheckAlive()
            If XlHelp.IsOmitted(Destination) Then
                Sheet.App.Clipboard = Me
                Return True
            End If
            Dim dst = TryCast(Destination, Range)
            If dst Is Nothing Then Throw New COMException("Range.Copy: Destination must be a Range.", &H800A03EC)
            Sheet.App.Clipboard = Nothing
            CopyBlock(Me, dst.Sheet,
                      If(IsEntireColumns AndAlso Not IsEntireRows, 1, dst.R1),
                      If(IsEntireRows AndAlso Not IsEntireColumns, 1, dst.C1))
            Return True
        End Function

        ' Inserts rows above this one, the rows below moving down (the exports insert whole rows
        ' only). In copy mode the copied rows are inserted, as Excel's "Insert Copied Cells";
        ' otherwise as many empty rows as the range has.
        Public Function Insert() As Object
            Dim ws As IXLWorksheet = Me.Ws
            Dim clip As Range = Sheet.App.Clipboard
            If clip IsNot Nothing Then
                Try
                    clip.Sheet.CheckAlive()
                Catch ex As COMException
                    clip = Nothing
                End Try
            End If
            Dim useClip As Boolean = clip IsNot Nothing AndAlso clip.IsEntireRows
            Dim n As Integer = If(useClip, clip.R2 - clip.R1 + 1, R2 - R1 + 1)
            ws.Row(R1).InsertRowsAbove(n)
            If useClip Then
                If clip.Sheet Is Sheet AndAlso clip.R1 >= R1 Then
                    clip = New Range(Sheet, clip.R1 + n, clip.C1, clip.R2 + n, clip.C2)
                    Sheet.App.Clipboard = clip
                End If
                CopyBlock(clip, Sheet, R1, 1)
            End If
            Return True
        End Function

        ' Deletes the rows, the rows below moving up (the exports delete whole rows only).
        Public Function Delete() As Object
            Sheet.App.Clipboard = Nothing
            Ws.Rows(R1, R2).Delete()
            Return True
        End Function

        ' Clears values and formulas; formats, borders and merges stay.
        Public Function ClearContents() As Object
            Dim ws As IXLWorksheet = Me.Ws
            Sheet.App.Clipboard = Nothing
            Dim b = UsedPart(ws)
            If b.r2 >= b.r1 AndAlso b.c2 >= b.c1 Then ws.Range(b.r1, b.c1, b.r2, b.c2).Clear(XLClearOptions.Contents)
            Return True
        End Function

        ' Makes the sheet active and this block its selection, with the top-left cell active.
        Public Function [Select]() As Object
            Dim ws As IXLWorksheet = Me.Ws
            Sheet.MakeActive()
            ws.SelectedRanges.RemoveAll()
            ws.SelectedRanges.Add(ws.Range(R1, C1, R2, C2))
            ws.ActiveCell = ws.Cell(R1, C1)
            Return True
        End Function

        ' Borders(index): one edge (xlEdgeLeft 7, xlEdgeTop 8, xlEdgeBottom 9, xlEdgeRight 10,
        ' xlInsideVertical 11, xlInsideHorizontal 12, xlDiagonalDown 5, xlDiagonalUp 6);
        ' Borders with no index: the four edges and the inside lines together.
        Public ReadOnly Property Borders(Optional Index As Object = Nothing) As Border
            Get
                Sheet.CheckAlive()
                Dim i As Integer = 0
                If Not XlHelp.IsOmitted(Index) Then
                    i = Convert.ToInt32(Index)
                    If i < 5 OrElse i > 12 Then Throw New COMException("Borders: bad index " & i & ".", &H800A03EC)
                End If
                Return New Border(Me, i)
            End Get
        End Property

        ' Height in points of the rows of the block (Nothing when they differ).
        Public Property RowHeight As Object
            Get
                Dim ws As IXLWorksheet = Me.Ws
                Dim last As Integer = If(IsEntireColumns, R1, R2)
                Dim h As Double = ws.Row(R1).Height
                For r As Integer = R1 + 1 To last
                    If ws.Row(r).Height <> h Then Return Nothing
                Next
                Return h
            End Get
            Set(value As Object)
                Dim ws As IXLWorksheet = Me.Ws
                Dim h As Double = Convert.ToDouble(value)
                If IsEntireColumns Then
                    ws.RowHeight = h
                    For Each row In ws.RowsUsed(XLCellsUsedOptions.All)
                        row.Height = h
                    Next
                Else
                    For r As Integer = R1 To R2
                        ws.Row(r).Height = h
                    Next
                End If
            End Set
        End Property

        ' Wrap text in the cells of the block.
        Public Property WrapText As Object
            Get
                Return Ws.Cell(R1, C1).Style.Alignment.WrapText
            End Get
            Set(value As Object)
                Dim ws As IXLWorksheet = Me.Ws
                XlHelp.StyleOf(ws, R1, C1, R2, C2).Alignment.WrapText = Convert.ToBoolean(value)
            End Set
        End Property

        ' The part of the block that holds anything (whole rows/columns are cut to the used area).
        Private Function UsedPart(ws As IXLWorksheet) As (r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Dim r2x As Integer = R2, c2x As Integer = C2
            If IsEntireColumns Then r2x = Math.Min(R2, XlHelp.LastUsedRow(ws))
            If IsEntireRows Then c2x = Math.Min(C2, XlHelp.LastUsedColumn(ws))
            Return (R1, C1, r2x, c2x)
        End Function

        ' Copies block src to the block of the same size whose top-left is (dstR, dstC) on dst
        ' (whole rows or whole columns of src give whole rows or columns there, replacing what was
        ' there).
        Friend Shared Sub CopyBlock(src As Range, dst As Worksheet, dstR As Integer, dstC As Integer)
            src.Sheet.CheckAlive()
            dst.CheckAlive()
            Dim sws As IXLWorksheet = src.Sheet.Xl
            Dim dws As IXLWorksheet = dst.Xl
            Dim sr1 As Integer = src.R1, sc1 As Integer = src.C1, sr2 As Integer = src.R2, sc2 As Integer = src.C2
            ' Whole rows are copied as far right as either sheet is used, whole columns as far
            ' down, so leftovers in the destination are replaced too.
            If src.IsEntireRows Then sc2 = Math.Max(1, Math.Max(XlHelp.LastUsedColumn(sws), XlHelp.LastUsedColumn(dws)))
            If src.IsEntireColumns Then sr2 = Math.Max(1, Math.Max(XlHelp.LastUsedRow(sws), XlHelp.LastUsedRow(dws)))
            Dim h As Integer = sr2 - sr1 + 1
            Dim w As Integer = sc2 - sc1 + 1
            If dstR + h - 1 > XlHelp.MaxRows OrElse dstC + w - 1 > XlHelp.MaxColumns Then
                Throw New COMException("Range.Copy: the copy would go past the end of the sheet.", &H800A03EC)
            End If

            ' Row heights and column widths are read before anything changes.
            Dim heights As New List(Of Tuple(Of Double, Boolean, Boolean))
            If src.IsEntireRows AndAlso Not src.IsEntireColumns Then
                For r As Integer = sr1 To sr2
                    Dim row As IXLRow = sws.Row(r)
                    heights.Add(Tuple.Create(row.Height, row.Height <> sws.RowHeight, row.IsHidden))
                Next
            End If
            Dim widths As New List(Of Tuple(Of Double, Boolean))
            If src.IsEntireColumns AndAlso Not src.IsEntireRows Then
                For c As Integer = sc1 To sc2
                    Dim col As IXLColumn = sws.Column(c)
                    widths.Add(Tuple.Create(col.Width, col.IsHidden))
                Next
            End If

            Dim source As IXLRange = sws.Range(sr1, sc1, sr2, sc2)
            Dim staging As IXLWorksheet = Nothing
            Try
                Dim overlaps As Boolean = sws Is dws AndAlso
                    dstR <= sr2 AndAlso dstR + h - 1 >= sr1 AndAlso dstC <= sc2 AndAlso dstC + w - 1 >= sc1
                If overlaps Then
                    ' Overlapping copy: go through a scratch sheet so the source is read whole.
                    staging = dst.Book.Xl.AddWorksheet(XlHelp.ScratchSheetName(dst.Book.Xl))
                    source.CopyTo(staging.Cell(1, 1))
                    source = staging.Range(1, 1, h, w)
                End If

                Dim target As IXLRange = dws.Range(dstR, dstC, dstR + h - 1, dstC + w - 1)
                For Each m In dws.MergedRanges.Where(Function(x) x.Intersects(target)).ToList()
                    m.Unmerge()
                Next
                target.Clear(XLClearOptions.All)
                source.CopyTo(dws.Cell(dstR, dstC))
            Finally
                If staging IsNot Nothing Then staging.Delete()
            End Try

            For i As Integer = 0 To heights.Count - 1
                Dim row As IXLRow = dws.Row(dstR + i)
                If heights(i).Item2 Then row.Height = heights(i).Item1 Else row.ClearHeight()
                If heights(i).Item3 Then row.Hide() Else row.Unhide()
            Next
            For i As Integer = 0 To widths.Count - 1
                Dim col As IXLColumn = dws.Column(dstC + i)
                col.Width = widths(i).Item1
                If widths(i).Item2 Then col.Hide() Else col.Unhide()
            Next
        End Sub

    End Class

    ' One border line kind of a range (Range.Borders(index)). LineStyle and Weight together map
    ' to one ClosedXML border style.
    <ComVisible(True)>
    Public Class Border

        Private ReadOnly _range As Range
        Private ReadOnly _index As Integer

        Friend Sub New(range As Range, index As Integer)
            _range = range
            _index = index
        End Sub

        ' XlLineStyle: xlContinuous 1, xlDash -4115, xlDot -4118, xlDouble -4119, xlDashDot 4,
        ' xlDashDotDot 5, xlSlantDashDot 13, xlLineStyleNone -4142.
        Public Property LineStyle As Object
            Get
                Return XlHelp.LineStyleOf(Current())
            End Get
            Set(value As Object)
                Dim cur As XLBorderStyleValues = Current()
                Dim weight As Integer = If(cur = XLBorderStyleValues.None, XlHelp.xlThin, XlHelp.WeightOf(cur))
                Apply(XlHelp.BorderStyle(Convert.ToInt32(value), weight))
            End Set
        End Property

        ' XlBorderWeight: xlHairline 1, xlThin 2, xlMedium -4138, xlThick 4.
        Public Property Weight As Object
            Get
                Return XlHelp.WeightOf(Current())
            End Get
            Set(value As Object)
                Dim cur As XLBorderStyleValues = Current()
                Dim line As Integer = If(cur = XLBorderStyleValues.None, XlHelp.xlContinuous, XlHelp.LineStyleOf(cur))
                Apply(XlHelp.BorderStyle(line, Convert.ToInt32(value)))
            End Set
        End Property

        Private Function Current() As XLBorderStyleValues
            _range.Sheet.CheckAlive()
            Dim ws As IXLWorksheet = _range.Sheet.Xl
            Dim r1 As Integer = _range.R1, c1 As Integer = _range.C1, r2 As Integer = _range.R2, c2 As Integer = _range.C2
            Select Case _index
                Case 7 : Return ws.Cell(r1, c1).Style.Border.LeftBorder
                Case 9 : Return ws.Cell(r2, c1).Style.Border.BottomBorder
                Case 10 : Return ws.Cell(r1, c2).Style.Border.RightBorder
                Case 11 : Return ws.Cell(r1, c1).Style.Border.RightBorder
                Case 12 : Return ws.Cell(r1, c1).Style.Border.BottomBorder
                Case 5
                    Dim b = ws.Cell(r1, c1).Style.Border
                    Return If(b.DiagonalDown, b.DiagonalBorder, XLBorderStyleValues.None)
                Case 6
                    Dim b = ws.Cell(r1, c1).Style.Border
                    Return If(b.DiagonalUp, b.DiagonalBorder, XLBorderStyleValues.None)
                Case Else
                    Return ws.Cell(r1, c1).Style.Border.TopBorder
            End Select
        End Function

        Private Sub Apply(style As XLBorderStyleValues)
            _range.Sheet.CheckAlive()
            Dim ws As IXLWorksheet = _range.Sheet.Xl
            Dim r1 As Integer = _range.R1, c1 As Integer = _range.C1, r2 As Integer = _range.R2, c2 As Integer = _range.C2
            Dim kinds() As Integer = If(_index = 0, New Integer() {7, 8, 9, 10, 11, 12}, New Integer() {_index})
            For Each k In kinds
                Select Case k
                    Case 7 : XlHelp.StyleOf(ws, r1, c1, r2, c1).Border.LeftBorder = style
                    Case 8 : XlHelp.StyleOf(ws, r1, c1, r1, c2).Border.TopBorder = style
                    Case 9 : XlHelp.StyleOf(ws, r2, c1, r2, c2).Border.BottomBorder = style
                    Case 10 : XlHelp.StyleOf(ws, r1, c2, r2, c2).Border.RightBorder = style
                    Case 11
                        If c2 > c1 Then XlHelp.StyleOf(ws, r1, c1, r2, c2 - 1).Border.RightBorder = style
                    Case 12
                        If r2 > r1 Then XlHelp.StyleOf(ws, r1, c1, r2 - 1, c2).Border.BottomBorder = style
                    Case 5, 6
                        Dim b = XlHelp.StyleOf(ws, r1, c1, r2, c2).Border
                        b.DiagonalBorder = style
                        If k = 5 Then b.DiagonalDown = (style <> XLBorderStyleValues.None) Else b.DiagonalUp = (style <> XLBorderStyleValues.None)
                End Select
            Next
        End Sub

    End Class

End Namespace
