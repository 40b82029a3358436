' Fills a report workbook from a DataTable of menu rows and opens the result in Excel. Export
' copies a template workbook to the output path, opens it through COM, and hands the sheet
' collection to Sub_Set_ExcelData. That method starts a sheet each time date, SDMSYOKB or SDMKONKB
' changes from the previous row, and a new page every 35 detail rows. Each sheet is cloned from
' the template sheet, and each page gets a header written cell by cell. Detail rows are buffered
' in a 35 x 12 array and written to the sheet in one Range assignment. Every COM object is
' released in Finally blocks, and the template sheet is deleted before saving.
Imports ItsAppBase
Imports ItsEditFile
Imports ItsCustom


Public Class NGSNA120_EC0
    Implements System.IDisposable

    ''' <summary>
    ''' Also the stride between pages: page p (0-based) starts at row p * 41 + 1, so page 2 begins
    ''' at row 42.
    ''' </summary>
    Private Const CintPageRowNum As Integer = 41         '１ページの行数
    ''' <summary>
    ''' Page-relative, so the header occupies rows 1 to 6 of each page and detail rows begin 6 rows
    ''' below the page's first row.
    ''' </summary>
    Private Const CintMeisaiTopRow As Integer = 7        '明細（品名が設定される）開始行
    ''' <summary>
    ''' With details starting at row 7, 7 + 35 - 1 = 41, so the detail block ends exactly on the
    ''' page's last row.
    ''' </summary>
    Private Const CintMeisaiRowNum As Integer = 35       '１ページあたりの献立数
    ''' <summary>
    ''' Width of the detail buffer, sheet columns A to L; matches the twelve XLS列 indexes.
    ''' </summary>
    Private Const CintSplitColNum As Integer = 12
    ''' <summary>
    ''' 1-based sheet column of buffer index 0 (XLS列.A), i.e. column A.
    ''' </summary>
    Private Const CintMeisaiLeftCol As Integer = 1
    ''' <summary>
    ''' Helper that starts Excel, checks files, saves, opens the result and releases COM references;
    ''' owned by this instance and disposed in Dispose.
    ''' </summary>
    Private PobjEXCEL As New Excel

    Private PintTaiPtn As Integer                        '対応する帳票
    Private PstrCName As String

    ''' <summary>
    ''' データテーブルの列名
    ''' </summary>
    Private Class DT列名
        ''' <summary>
        ''' Each constant's value is the DataTable column name, so renaming a column in the query
        ''' means changing the string here.
        ''' </summary>
        Public Const SDMYMD As String = "SDMYMD"
        Public Const SDMSYOKB As String = "SDMSYOKB"
        Public Const SDMKONKB As String = "SDMKONKB"
        Public Const SDMFUBAN As String = "SDMFUBAN"
        Public Const SDMRCODE As String = "SDMRCODE"
        Public Const SDMSCODE As String = "SDMSCODE"
        Public Const 献立名 As String = "献立名"
        Public Const 調理職員人数 As String = "調理職員人数"
        Public Const 小学校人数 As String = "小学校人数"
        Public Const 中学校人数 As String = "中学校人数"
        Public Const 合計人数 As String = "合計人数"
        Public Const 品名 As String = "品名"
        Public Const 規格名 As String = "規格名"
        Public Const 一人使用料_小 As String = "一人使用料_小"
        Public Const 一人使用料_中 As String = "一人使用料_中"
        Public Const 総使用量_小 As String = "総使用量_小"
        Public Const 総使用量_中 As String = "総使用量_中"
        Public Const 総使用量_合計 As String = "総使用量_合計"
        Public Const 単位 As String = "単位"
        Public Const 規格順 As String = "規格順"
        Public Const 取得区分 As String = "取得区分"
        Public Const 仕入先 As String = "仕入先"
        Public Const CALMSG As String = "CALMSG"
        Public Const 画面指定名称 As String = "画面指定名称"
    End Class

    ''' <summary>
    ''' 明細配列の列位置
    ''' </summary>
    Private Class XLS列
        ''' <summary>
        ''' Second-dimension indexes into the 0-based detail buffer; index 0 lands in sheet column
        ''' CintMeisaiLeftCol, so B = 1 is sheet column B.
        ''' </summary>
        Public Const A As Integer = 0
        Public Const B As Integer = 1
        Public Const C As Integer = 2
        Public Const D As Integer = 3
        Public Const E As Integer = 4
        Public Const F As Integer = 5
        Public Const G As Integer = 6
        Public Const H As Integer = 7
        Public Const I As Integer = 8
        Public Const J As Integer = 9
        Public Const K As Integer = 10
        Public Const L As Integer = 11
    End Class

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        Call Me.Initialize()
    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Private Sub Initialize()
    End Sub

    ''' <summary>
    ''' Makes a second Dispose call a no-op.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The helper is disposed only on the explicit Dispose path, not when called with
                ' disposing False.
                PobjEXCEL.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードは変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) 内に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Property 略名を使用 As Boolean

    ''' <summary>
    ''' 帳票共通ﾒｿｯﾄﾞ
    ''' </summary>
    ''' <param name="dttData">
    ''' 出力データ
    ''' </param>
    ''' <returns>
    ''' SysConst.Returns.RTN_NORMAL:正常終了
    ''' SysConst.Returns.RTN_ERROR :エラー終了
    ''' </returns>
    Public Function Export(ByVal dttData As DataTable) As SysConst.Returns
        Dim objWorkBooks As Object
        Dim objXLWorkBook As Object
        Dim objXLSheet As Object
        Dim objSheets As Object
        Dim objTmpSheet As Object
        Dim objFirstSheet As Object
        Dim objRange As Object
        Dim strExcelName As String
        Dim strOrgExcelName As String

        Try
            ' The template is read from Common.FilePath and the working copy is written under
            ' Common.KONPath; the template itself is never opened.
            strOrgExcelName = System.IO.Path.Combine(Common.FilePath, Common.v8ExcelOrgName)
            strExcelName = System.IO.Path.Combine(Common.KONPath, Common.v8ExcelName)
            ' CreateObject throws when Excel is not registered; the outer Catch handles it.
            Dim typClassType As Type = CreateObject("Excel.Application").GetType()

            ' If the helper cannot start, the method returns before any file is touched.
            If PobjEXCEL.StartUp() <> SysConst.Returns.RTN_NORMAL Then
                Return SysConst.Returns.RTN_ERROR
            End If

            Dim strExtension As String = PobjEXCEL.ExcelFileExtension
            ' The file's extension is lowered before comparing, so a template named "X.XLS" with a
            ' helper extension of ".xlsx" becomes "X.xlsx" in the same folder.
            If System.IO.Path.GetExtension(strOrgExcelName).ToLower() <> strExtension Then
                strOrgExcelName = System.IO.Path.GetDirectoryName(strOrgExcelName) & "\" &
                                  System.IO.Path.GetFileNameWithoutExtension(strOrgExcelName) &
                                  strExtension
            End If

            If System.IO.Path.GetExtension(strExcelName).ToLower() <> strExtension Then
                strExcelName = System.IO.Path.GetDirectoryName(strExcelName) & "\" &
                               System.IO.Path.GetFileNameWithoutExtension(strExcelName) &
                               strExtension
            End If

            ' A failed check has already shown its own message and is reported as RTN_FATALERR,
            ' not RTN_ERROR.
            If Fnc_CHK_ExcelFile(typClassType, strOrgExcelName, strExcelName) <> SysConst.Returns.RTN_NORMAL Then
                Return SysConst.Returns.RTN_FATALERR
            End If

            '同じ名前のフォルダがない場合，作成する
            If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strExcelName)) = False Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strExcelName))
            End If

            ' Delete does nothing when the file is missing; a locked output was already rejected
            ' by Fnc_CHK_ExcelFile.
            System.IO.File.Delete(strExcelName)
            ' The output always starts as a fresh copy of the template, so nothing from a previous
            ' run survives.
            System.IO.File.Copy(strOrgExcelName, strExcelName, True)

            Dim objXLApp As Object = New Object

            Try
                ' A separate Excel instance is created from the type found above, and every object
                ' taken from it is released in the Finally below.
                objXLApp = Activator.CreateInstance(typClassType)
                objWorkBooks = objXLApp.Workbooks
                objXLWorkBook = objWorkBooks.Open(strExcelName)

                objSheets = objXLWorkBook.Worksheets

                ' The template sheet must exist under Common.v8ExcelSheetName; Sub_Set_NewSheet
                ' and Sub_Set_NewPage look it up by the same name.
                objXLSheet = objSheets.Item(Common.v8ExcelSheetName)
                objTmpSheet = objXLSheet
                objXLSheet.Select()

                ' Screen updating is turned off for the bulk cell writes and restored in Finally
                ' even if filling throws.
                objXLApp.ScreenUpdating = False
                Try
                    Call Sub_Set_ExcelData(objSheets, dttData)
                Finally
                    objXLApp.ScreenUpdating = True
                End Try

                ' The template sheet has served as the source for every cloned sheet and page; it
                ' is fetched again by name and removed so it does not appear in the saved report.
                objTmpSheet = objSheets.Item(Common.v8ExcelSheetName)
                ' Alerts are suppressed so Excel's delete confirmation cannot block the automated
                ' session.
                objXLApp.DisplayAlerts = False
                objTmpSheet.Delete()
                objXLApp.DisplayAlerts = True

                Try
                    ' Selects cell A1 of the first sheet before saving, so the workbook opens at
                    ' the top of the first sheet.
                    objFirstSheet = objSheets.Item(1)

                    objFirstSheet.Select()
                    objRange = objFirstSheet.Range("A1")
                    objRange.Select()
                Finally
                    Try
                        PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                    Catch ex As Exception
                    End Try
                    Try
                        PobjEXCEL.Fnc_Release_Object(objFirstSheet, Excel.ReleaseCOM.FinalRelease)
                    Catch ex As Exception
                    End Try
                End Try

                ' The early return still runs the outer Finally, so Excel is closed and released,
                ' but FileStart is skipped.
                If PobjEXCEL.ExcelSaveAs(objXLApp, objXLWorkBook, strExcelName) <> SysConst.Returns.RTN_NORMAL Then
                    Return SysConst.Returns.RTN_ERROR
                End If

            Finally
                '確実に Excel を閉じて Release
                Try
                    ' objXLSheet and objTmpSheet are both released even when they refer to the
                    ' same sheet, so each reference taken is dropped.
                    PobjEXCEL.Fnc_Release_Object(objXLSheet, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objTmpSheet, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objSheets, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
                Try
                    ' Closes without saving because ExcelSaveAs has already written the file; on
                    ' an earlier failure the copied file is left as the unfilled template.
                    objXLWorkBook.Close(False)
                    PobjEXCEL.Fnc_Release_Object(objXLWorkBook, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objWorkBooks, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
                Try
                    ' Quit comes last, after workbook and collection references are released, so
                    ' the Excel process can exit.
                    objXLApp.Quit()
                    PobjEXCEL.Fnc_Release_Object(objXLApp, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception
            ' Any exception from file handling or COM calls is shown as ID1007 with its site,
            ' source and message, logged, and returned as RTN_ERROR.
            SysMsg.MessageID = SysMsg.ID.ID1007
            SysMsg.MessageItem1 = ex.TargetSite.ToString & SysConst.Chars.CrLf &
                                                            ex.Source & SysConst.Chars.CrLf &
                                                            ex.Message
            SysMsg.MessageItem2 = "例外発生"
            SysMsg.MessageDsp()
            Common.OutAppLog(ex)

            Return SysConst.Returns.RTN_ERROR
        End Try

        'ファイル起動
        PobjEXCEL.FileStart(strExcelName)

        Return SysConst.Returns.RTN_NORMAL
    End Function

    ''' <summary>
    ''' EXCELのチェック処理
    ''' </summary>
    ''' <param name="typClassType">
    ''' Excel Applicationの型
    ''' </param>
    ''' <param name="strOrgExcelName">
    ''' 原本EXCELファイル名称
    ''' </param>
    ''' <param name="strExcelName">
    ''' 編集後EXCELファイル名称
    ''' </param>
    ''' <returns>
    ''' SysConst.Returns.RTN_NORMAL:正常終了
    ''' SysConst.Returns.RTN_ERROR :エラー
    ''' </returns>
    Private Function Fnc_CHK_ExcelFile(ByVal typClassType As Type,
                                       ByVal strOrgExcelName As String,
                                       ByVal strExcelName As String) As SysConst.Returns
        Dim strMsg As String = String.Empty

        Try
            ' Checks run in order and the first failure sets strMsg, which becomes the message
            ' text shown below.
            If typClassType Is Nothing Then
                strMsg = "Excelアプリケーションが認識できません。"
                Throw New Exception(strMsg)
            End If

            If System.IO.File.Exists(strOrgExcelName) = False Then
                strMsg = "原本EXCELファイルが存在しません。"
                Throw New Exception(strMsg)
            End If

            If PobjEXCEL.CheckFileUsing(strOrgExcelName) = True Then
                strMsg = "原本EXCELファイルが使用中です。"
                Throw New Exception(strMsg)
            End If

            ' The output is checked before Export deletes and overwrites it, so an output still
            ' open in Excel stops the run here instead of failing at File.Delete.
            If PobjEXCEL.CheckFileUsing(strExcelName) = True Then
                strMsg = "出力EXCELファイルが使用中です。"
                Throw New Exception(strMsg)
            End If

        Catch ex As Exception
            ' Every failed check is reported the same way, as ID1002 with the reason and the
            ' program name, logged, and returned as RTN_ERROR.
            SysMsg.MessageID = SysMsg.ID.ID1002
            SysMsg.MessageItem1 = strMsg
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Common.OutAppLog(ex)
            Return SysConst.Returns.RTN_ERROR
        End Try

        Return SysConst.Returns.RTN_NORMAL
    End Function

    ''' <summary>
    ''' シートにデータをセットする
    ''' </summary>
    ''' <param name="objSheets"></param>
    ''' <param name="dttData"></param>
    Private Sub Sub_Set_ExcelData(ByVal objSheets As Object, ByVal dttData As DataTable)
        ' Holds the current sheet name across rows so detail flushes write to the sheet the rows
        ' belong to.
        Dim strSheetName As String = String.Empty
        Dim iRow As Integer
        Dim iPage As Integer
        Dim iLen As Integer
        ' Starts at Date.MinValue so the first row normally differs and opens the first sheet.
        Dim dteBreakYMD As Date = Date.MinValue     '日付（日毎）
        Dim iBreakSYOKB As Integer    'セットする時間帯
        Dim iBreakKONKB As Integer    '仮にコース（制御キー）とする
        ' Buffer of one page of detail rows, indexed (row 0 to 34, column 0 to 11); a fresh array
        ' is allocated after each flush.
        Dim aobjWork(0 To CintMeisaiRowNum - 1, 0 To CintSplitColNum - 1) As Object
        Dim dteYMD As Date

        For Each dtrDR As DataRow In dttData.Rows
            ' A date that cannot be parsed becomes CdtmErr_日付, and such rows are grouped and named
            ' like any other date.
            If SysValope.ObjTryToDate(dtrDR(DT列名.SDMYMD), dteYMD) <> SysConst.Returns.RTN_NORMAL Then
                dteYMD = CdtmErr_日付
            End If

            '時間帯と番号（区分）の順でｼｰﾄ分け
            Dim iSYOKB As Integer = SysValope.ObjToInt(dtrDR(DT列名.SDMSYOKB))
            Dim iKONKB As Integer = SysValope.ObjToInt(dtrDR(DT列名.SDMKONKB))

            ' Only the previous row is compared, so rows must arrive ordered by date, SDMSYOKB and
            ' SDMKONKB for each key to get one sheet.
            If dteBreakYMD <> dteYMD Or
                iBreakSYOKB <> iSYOKB Or
                iBreakKONKB <> iKONKB Then
                'シートが変わったら

                If aobjWork(0, XLS列.A) IsNot Nothing OrElse
                    aobjWork(0, XLS列.B) IsNot Nothing OrElse
                    aobjWork(0, XLS列.C) IsNot Nothing Then
                    '明細がセットされている場合，書き込み
                    Call Sub_Set_明細データ(objSheets, strSheetName, iPage - 1, aobjWork)
                    aobjWork = New Object(0 To CintMeisaiRowNum - 1, 0 To CintSplitColNum - 1) {}
                End If

                Dim strSYOKBName As String = String.Empty
                ' Values other than 1, 2 or 3 leave the name empty, giving a sheet name with two
                ' underscores in a row.
                Select Case iSYOKB
                    Case 1
                        strSYOKBName = "朝"
                    Case 2
                        strSYOKBName = "昼"
                    Case 3
                        strSYOKBName = "夜"
                End Select

                ' Eight-digit date, meal-time name and SDMKONKB padded to three digits; for
                ' example, KONKB 7 becomes "007".
                strSheetName = dteYMD.ToString("yyyyMMdd") & "_" & strSYOKBName & "_" & iKONKB.ToString("000")

                '新しいページの作成 //IN:シート名
                Call Sub_Set_NewSheet(objSheets, strSheetName)

                ' The header of page 1 is written at row 1, then iRow moves to 1 + 7 - 1 = 7, the
                ' first detail row.
                iRow = 1
                iPage = 1

                'ヘッダーの作成 //IN:シート名，セルの位置，データテーブルの行オブジェクト
                Call Sub_Set_Header(objSheets, strSheetName, iRow, dtrDR)

                iRow = iRow + CintMeisaiTopRow - 1
                iLen = 0
            End If

            'ページ溢れの場合はブレイク情報を更新する
            If iLen = CintMeisaiRowNum Then
                If aobjWork(0, XLS列.A) IsNot Nothing OrElse
                    aobjWork(0, XLS列.B) IsNot Nothing OrElse
                    aobjWork(0, XLS列.C) IsNot Nothing Then
                    '明細がセットされている場合，書き込み
                    Call Sub_Set_明細データ(objSheets, strSheetName, iPage - 1, aobjWork)
                    aobjWork = New Object(0 To CintMeisaiRowNum - 1, 0 To CintSplitColNum - 1) {}
                End If
                ' For page 2, rows 42 onward receive a copy of the template page, with a break
                ' above row 42, the header at 42 and details from 48.
                iPage = iPage + 1

                '新しいページの作成（罫線の設定，ページ区切り） //IN:シート名，先頭行（罫線設定開始）
                Call Sub_Set_NewPage(objSheets, strSheetName, ((iPage - 1) * CintPageRowNum) + 1)

                iRow = ((iPage - 1) * CintPageRowNum) + 1
                iLen = 0

                'ヘッダーの作成 //IN:シート名，セルの位置，データテーブルの行オブジェクト
                Call Sub_Set_Header(objSheets, strSheetName, iRow, dtrDR)

                iRow = iRow + CintMeisaiTopRow - 1
            End If

            '明細行の作成 /IN:データテーブルの行オブジェクト
            Call Sub_Set_明細行(aobjWork, iLen, dtrDR)

            iRow = iRow + 1
            iLen = iLen + 1


            ' Break keys are stored after the row is buffered, so the next row is compared against
            ' this one.
            dteBreakYMD = dteYMD
            iBreakSYOKB = SysValope.ObjToInt(dtrDR(DT列名.SDMSYOKB))
            iBreakKONKB = SysValope.ObjToInt(dtrDR(DT列名.SDMKONKB))

        Next

        ' Flushes the last partial page, because the loop only writes a page when a sheet or page
        ' break follows it; an empty table writes nothing.
        If aobjWork(0, XLS列.A) IsNot Nothing OrElse
            aobjWork(0, XLS列.B) IsNot Nothing OrElse
            aobjWork(0, XLS列.C) IsNot Nothing Then
            '明細がセットされている場合，書き込み
            Call Sub_Set_明細データ(objSheets, strSheetName, iPage - 1, aobjWork)
            aobjWork = New Object(0 To CintMeisaiRowNum - 1, 0 To CintSplitColNum - 1) {}
        End If


    End Sub

    ''' <summary>
    ''' シートを追加します
    ''' </summary>
    ''' <param name="objSheets"></param>
    ''' <param name="strSheetName"></param>
    Private Sub Sub_Set_NewSheet(ByVal objSheets As Object, ByVal strSheetName As String)
        Dim objXLSheet As Object
        Dim objMoveSheet As Object
        Dim objLastSheet As Object

        Try
            ' Clones the template sheet rather than a previously filled sheet, so every sheet
            ' starts from the original layout.
            objXLSheet = objSheets.Item(Common.v8ExcelSheetName)
            ' Count is read before the copy, so the clone is placed after the current last sheet;
            ' after the copy, the last sheet is the clone.
            objMoveSheet = objSheets.Item(objSheets.Count)
            objXLSheet.Copy(After:=objMoveSheet)
            objLastSheet = objSheets.Item(objSheets.Count)
            ' Renaming fails if a sheet with the same name already exists, and the exception
            ' propagates to Export's Catch.
            objLastSheet.Name = strSheetName
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objLastSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objMoveSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objXLSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' 新しいページの作成
    ''' </summary>
    ''' <param name="objSheets">書き込み先シートオブジェクト</param>
    ''' <param name="strSheetName">書き込み先シート名</param>
    ''' <param name="intRow">書き込み行</param>
    Private Sub Sub_Set_NewPage(ByVal objSheets As Object, ByVal strSheetName As String, ByVal intRow As Integer)
        Dim objXLSheet As Object
        Dim objPageRows As Object
        Dim objPageSheet As Object
        Dim objXLRows As Object
        Dim objPageBreaks As Object

        Try

            objXLSheet = objSheets.Item(Common.v8ExcelSheetName)
            ' Rows 1 to 41 of the template form one page of layout (borders, labels and formats),
            ' pasted at intRow on the target sheet.
            objPageRows = objXLSheet.Rows("1:" & CintPageRowNum.ToString)
            objPageSheet = objSheets.Item(strSheetName)
            objXLRows = objPageSheet.Rows(intRow.ToString & ":" & intRow.ToString)
            objPageRows.Copy(objXLRows)
            ' Adding a horizontal break at intRow makes the printed page start with the copied
            ' block.
            objPageBreaks = objPageSheet.HPageBreaks
            objPageBreaks.Add(objXLRows)
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objPageBreaks, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objXLRows, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objPageSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objPageRows, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objXLSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' ヘッダーの作成
    ''' </summary>
    ''' <param name="objSheets">書き込み先シートオブジェクト</param>
    ''' <param name="strSheetName">書き込み先シート名</param>
    ''' <param name="intCurRow">書き込み行</param>
    ''' <param name="dtrDR">DataRow</param>
    Private Sub Sub_Set_Header(ByVal objSheets As Object,
                               ByVal strSheetName As String,
                               ByVal intCurRow As Integer,
                               ByVal dtrDR As DataRow)

        Dim objSheet As Object
        Dim objRange As Object


        Try
            ' intCurRow is the first row of the current page, so the header cells are placed
            ' relative to it and repeat on every page.
            objSheet = objSheets.Item(strSheetName)
            Try
                objRange = objSheet.Range("B" & intCurRow.ToString)
                objRange.Value = SysValope.ObjToStr(dtrDR(DT列名.画面指定名称))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            '和暦情報取得用の変数を宣言
            Dim strGengo As String = String.Empty
            Dim strGengoN As String = String.Empty
            Dim intGengoN As Integer = 0
            Dim str干支 As String = String.Empty

            Dim wkDate As Date
            If SysValope.ObjTryToDate(dtrDR(DT列名.SDMYMD), wkDate) <> SysConst.Returns.RTN_NORMAL Then
                wkDate = CdtmErr_日付
            End If

            Try
                ' The date line goes one row below the title, for example B2 on page 1 or B43 on
                ' page 2.
                objRange = objSheet.Range("B" & (intCurRow + 1).ToString)

                ' Fills the era name and era year by reference; the era name is trimmed before
                ' use.
                Calendar.Get和暦情報(wkDate, strGengo, strGengoN, intGengoN, str干支)

                ' Era name, era year formatted "#0" (6 becomes "6"), 年, month and day, and the
                ' abbreviated weekday in parentheses; the weekday text follows the current
                ' culture.
                objRange.Value = strGengo.TrimEnd & intGengoN.ToString("#0") & "年" &
                                 wkDate.ToString("M月d日") &
                                 "(" & wkDate.ToString("ddd") & ")"
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            Try
                objRange = objSheet.Range("C" & (intCurRow + 2).ToString)
                objRange.Value = SysValope.ObjToStr(dtrDR(DT列名.献立名))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            Try
                objRange = objSheet.Range("E" & (intCurRow + 2).ToString)
                ' Counts are written as integers, so a missing or non-numeric value is whatever
                ' ObjToInt returns for it.
                objRange.Value = SysValope.ObjToInt(dtrDR(DT列名.小学校人数))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            Try
                objRange = objSheet.Range("G" & (intCurRow + 2).ToString)
                objRange.Value = SysValope.ObjToInt(dtrDR(DT列名.中学校人数))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            Try
                objRange = objSheet.Range("I" & (intCurRow + 2).ToString)
                objRange.Value = SysValope.ObjToInt(dtrDR(DT列名.調理職員人数))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            Try
                objRange = objSheet.Range("K" & (intCurRow + 2).ToString)
                objRange.Value = SysValope.ObjToInt(dtrDR(DT列名.合計人数))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

            Try
                ' Fourth header row: the CALMSG text goes in column F.
                objRange = objSheet.Range("F" & (intCurRow + 3).ToString)
                objRange.Value = SysValope.ObjToStr(dtrDR(DT列名.CALMSG))
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
                Catch ex As Exception
                End Try
            End Try

        Finally
            Try
                ' Repeats the release of objRange in case an exception left a reference taken but
                ' not released by the inner blocks.
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' 明細行の作成
    ''' </summary>
    Private Sub Sub_Set_明細行(ByRef objSet明細DT(,) As Object,
                               ByVal intRow As Integer,
                               ByVal dtrDR As DataRow)

        '品名
        objSet明細DT(intRow, XLS列.B) = SysValope.ObjToStr(dtrDR(DT列名.品名))

        ' Rows whose SDMSCODE is "0000000" keep only the item name; spec, quantities, unit and
        ' supplier stay empty.
        If SysValope.ObjToStr(dtrDR(DT列名.SDMSCODE)) <> "0000000" Then

            '規格名
            objSet明細DT(intRow, XLS列.D) = SysValope.ObjToStr(dtrDR(DT列名.規格名))

            '一人使用料_小
            If SysValope.ObjToDec(dtrDR(DT列名.一人使用料_小)) <> 0 Then
                objSet明細DT(intRow, XLS列.E) = SysValope.ObjToDec(dtrDR(DT列名.一人使用料_小))
            End If
            '一人使用料_中
            If SysValope.ObjToDec(dtrDR(DT列名.一人使用料_中)) <> 0 Then
                objSet明細DT(intRow, XLS列.F) = SysValope.ObjToDec(dtrDR(DT列名.一人使用料_中))
            End If
            '総使用量_小
            If SysValope.ObjToDec(dtrDR(DT列名.一人使用料_小)) <> 0 Then
                objSet明細DT(intRow, XLS列.G) = SysValope.ObjToDec(dtrDR(DT列名.総使用量_小))
            End If
            '総使用量_中
            If SysValope.ObjToDec(dtrDR(DT列名.一人使用料_中)) <> 0 Then
                objSet明細DT(intRow, XLS列.H) = SysValope.ObjToDec(dtrDR(DT列名.総使用量_中))
            End If
            '総使用量_合計
            If SysValope.ObjToDec(dtrDR(DT列名.一人使用料_小)) <> 0 Or
                SysValope.ObjToDec(dtrDR(DT列名.一人使用料_中)) <> 0 Then
                objSet明細DT(intRow, XLS列.I) = SysValope.ObjToDec(dtrDR(DT列名.総使用量_合計))
            End If

            '単位
            objSet明細DT(intRow, XLS列.J) = SysValope.ObjToStr(dtrDR(DT列名.単位))
            '仕入先
            objSet明細DT(intRow, XLS列.K) = SysValope.ObjToStr(dtrDR(DT列名.仕入先))
        End If


    End Sub

    ''' <summary>
    ''' 明細の作成
    ''' </summary>
    ''' <param name="objSheets">シートオブジェクト</param>
    ''' <param name="strSheetName">書き込み先シート名</param>
    ''' <param name="intPage">ページ（0始まり）</param>
    ''' <param name="objSet明細DT"></param>
    Private Sub Sub_Set_明細データ(ByVal objSheets As Object,
                                  ByVal strSheetName As String,
                                  ByVal intPage As Integer,
                                  ByVal objSet明細DT(,) As Object)
        Dim objXLSheet As Object
        Dim objFromCell As Object
        Dim objToCell As Object
        Dim objXLCell As Object
        Dim objRetRange As Object

        Dim intRowStart As Integer
        Dim intColStart As Integer

        Try

            objXLSheet = objSheets.Item(strSheetName)

            intColStart = CintMeisaiLeftCol
            ' Page 0 starts at row 7 and page 1 at 41 + 7 = 48, which matches the rows where
            ' Sub_Set_ExcelData wrote the header plus six.
            intRowStart = (intPage * CintPageRowNum) + CintMeisaiTopRow

            objXLCell = objXLSheet.Cells
            objFromCell = objXLCell(intRowStart, intColStart)
            ' The target is always 35 rows by 12 columns, for example A7:L41 on page 0, so it
            ' matches the buffer's shape exactly.
            objToCell = objXLCell(intRowStart + CintMeisaiRowNum - 1, intColStart + objSet明細DT.GetLength(1) - 1)

            objRetRange = objXLSheet.Range(objFromCell, objToCell)
            ' A single assignment writes the whole page; buffer rows left unfilled on a partial
            ' last page become empty cells.
            objRetRange.Value = objSet明細DT

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRetRange, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objFromCell, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objToCell, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objXLCell, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objXLSheet, Excel.ReleaseCOM.FinalRelease)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' エラー時返却日付
    ''' </summary>
    Private Const CdtmErr_日付 As Date = #1/1/1900#

End Class
