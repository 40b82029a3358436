' Fills a copy of an Excel template with detail rows from a DataTable, laying out one 33-row sheet
' block per page. Export resolves and normalises the template and output paths, checks them with
' Fnc_CHK_ExcelFile, copies the template and opens the copy through late-bound COM. It then hands
' the target sheet to Sub_Set_明細, which buffers rows into a 26-by-13 array. On each page break
' that method calls Sub_Set_ページ to copy and fill the header block, then Sub_Set_明細データ to write the
' array in one assignment. COM references are released in Finally blocks, the book is saved, Excel
' quits, and on success the saved file is opened.
Imports System.IO
Imports System.Data.SqlClient
Imports ItsEditFile
Imports ItsEditFile.Excel
Imports ItsAppBase.Common
Imports ItsAppBase.SysMsg
Imports ItsAppBase.SysConst
Imports ItsAppBase.SysBase
Imports ItsAppBase.SysBase.LogicBase
Imports ItsAppBase.SysValope

''' <summary>
''' EXCEL編集クラス
''' </summary>
''' <remarks></remarks>
Public Class NGSNA110_EC0 : Implements IDisposable
    ''' <summary>1ページの行数</summary>
    Private Const CintPageRowNum As Integer = 33
    ''' <summary>明細の開始行</summary>
    Private Const CintMeisaiTopRow As Integer = 8
    ''' <summary>明細の行数</summary>
    Private Const CintMeisaiRowNum As Integer = 26
    ''' <summary>明細の分割数</summary>
    Private Const CintMeisaiSplitNum As Integer = 1
    ''' <summary>改行の列数 A列～O列</summary>
    Private Const CintSplitColNum As Integer = 15
    ''' <summary>明細の開始列</summary>
    Private Const CintMeisaiLeftCol As Integer = 2

#Region " Declaration "
    ''' <summary>EXCEL</summary>
    Dim PobjEXCEL As New Excel

    ''' <summary>
    ''' Fallback date used by Sub_Set_ページ when 対象年月度 cannot be converted to a date, so the era and
    ''' month heading is still written.
    ''' </summary>
    Private Const CdtmErr_日付 As DateTime = #1/1/1900#
#End Region

#Region " クラスモジュールでのプロパティ定義 "
    ''' <summary>
    ''' データ抽出値クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clsヘッダー

    End Class
#End Region

#Region " CG項目定義<<フィールド割り付け用構造体>> "
    ''' <summary>
    ''' Column names read from the data row in Sub_Set_ページ; each constant's value equals its own
    ''' name.
    ''' </summary>
    Private Class DT列名
        Public Const 対象年月度 As String = "対象年月度"
        Public Const センター名 As String = "センター名"
        Public Const 学校名共同調理場名 As String = "学校名共同調理場名"
    End Class
#End Region

#Region " インターフェース双対処理 "

    ''' <summary>
    ''' 初期処理関数
    ''' </summary>
    Public Sub New()
        Initialize()
    End Sub

    'IDisposableInterFaceを適応してdisposeの配置ミス
    'を回避します。
    Private disposedValue As Boolean = False
    ''' <summary>
    ''' The flag is set whatever disposing is, so the shared Excel helper is disposed at most once
    ''' and only on the disposing path.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Me.PobjEXCEL.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    '===========================================================================================================================
    '　機能：内部使用のFinalize 処理と強制破棄を行う関数
    '　引数：（in）なし
    '　戻値：なし
    '  備考： VB.NET が自動作成したコード
    '===========================================================================================================================
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region " クラス内共有関数 "
    ''' <summary>
    ''' クラス初期処理
    ''' </summary>
    Private Sub Initialize()

    End Sub
#End Region

#Region " EXCELファイル編集メイン "
    ''' <summary>
    ''' メイン処理
    ''' </summary>
    ''' <param name="objヘッダー"></param>
    ''' <param name="dttData"></param>
    ''' <returns></returns>
    ''' <remarks>引数で渡されたdatatableの値と決められた場所に書き込みを行う
    ''' 当該処理の詳細処理はExcelを部品化している外部機能を使用する</remarks>
    Public Function Export(ByVal objヘッダー As clsヘッダー, _
                                  ByVal dttData As DataTable) As Returns
        ' Declared outside the inner Try so the Finally blocks below can release whichever
        ' references were obtained before a failure; one still Nothing makes its release or Close
        ' call throw, which the empty Catch swallows.
        Dim objEXCELBooks As Object = Nothing
        Dim objEXCELBook As Object = Nothing
        Dim objEXCELSheet As Object = Nothing
        Dim objEXCELSheets As Object = Nothing
        Dim objEXCELSheet1 As Object = Nothing
        Dim objRange1 As Object = Nothing
        Dim strOrgExcelPath As String
        Dim strExcelPath As String
        Try
            '出力対象のEXCELファイルのファイルパス作成
            strOrgExcelPath = Path.Combine(FilePath, v8ExcelOrgName) ' 使用する雛形ExcelのPATH
            strExcelPath = Path.Combine(KONPath, v8ExcelName)     ' 作成するExcelのPATH

            ' The type is taken from an instance created by ProgID; Fnc_CHK_ExcelFile checks it
            ' for Nothing, and Activator.CreateInstance later uses it to start the Excel that
            ' edits the copy.
            Dim typExcelType As Type = CreateObject("Excel.Application").GetType()   'EXCELクラスの型宣言

            'EXCEL起動
            If PobjEXCEL.StartUp <> Returns.Success Then
                Return Returns.Err
            End If
            'FILE名の設定
            '拡張子
            Dim strExcelExtension As String = PobjEXCEL.ExcelFileExtension
            ' Forces both paths to the helper's extension, compared in lower case; e.g. a template
            ' named "form.xls" when ".xlsx" is required becomes "form.xlsx" in the same folder,
            ' and the checks then look for that renamed file.
            If Path.GetExtension(strOrgExcelPath).ToLower <> strExcelExtension Then
                strOrgExcelPath = Path.GetDirectoryName(strOrgExcelPath) + "\" + _
                                    Path.GetFileNameWithoutExtension(strOrgExcelPath) + _
                                    strExcelExtension
            End If
            If Path.GetExtension(strExcelPath).ToLower <> strExcelExtension Then
                strExcelPath = Path.GetDirectoryName(strExcelPath) + "\" + _
                                    Path.GetFileNameWithoutExtension(strExcelPath) + _
                                    strExcelExtension
            End If
            'EXCELチェック
            If Fnc_CHK_ExcelFile(typExcelType, strOrgExcelPath, strExcelPath) <> Returns.Success Then
                ' Fnc_CHK_ExcelFile has already shown and logged its own message; the caller gets
                ' ExcelErr instead of Err for this case.
                Return Returns.ExcelErr
            End If

            'ファイルコピー
            If Not Directory.Exists(Path.GetDirectoryName(strExcelPath)) Then
                ' The folder must exist before File.Delete, which throws on a missing directory
                ' but not on a missing file.
                Directory.CreateDirectory(Path.GetDirectoryName(strExcelPath))
            End If
            File.Delete(strExcelPath)
            ' The template is never opened itself; all edits go to this fresh copy, so each run
            ' starts from the blank template.
            File.Copy(strOrgExcelPath, strExcelPath, True)

            ' Seeded with a plain Object instead of Nothing; if CreateInstance fails, the
            ' late-bound Quit in the Finally throws and is caught there.
            Dim objEXCEL As Object = New Object()
            Try
                'EXCEL起動
                objEXCEL = Activator.CreateInstance(typExcelType)
                objEXCELBooks = objEXCEL.Workbooks
                objEXCELBook = objEXCELBooks.Open(strExcelPath)
                objEXCELSheets = objEXCELBook.Worksheets
                objEXCELSheet = objEXCELSheets.Item(v8ExcelSheetName)

                objEXCELSheet.Select()      '表示シートを選択[Object "_Worksheet"'のメソッド "Select"は失敗しました]
                ' Screen updating is off only around the detail writes and is restored in Finally
                ' even if they throw.
                objEXCEL.ScreenUpdating = False

                Try
                    Sub_Set_明細(objEXCELSheet, dttData, objヘッダー)
                Finally
                    objEXCEL.ScreenUpdating = True
                End Try

                Try
                    'EXCELを閉じる前に、先頭シートを選択し、セルポインタを先頭にする
                    objEXCELSheet1 = objEXCELSheets.Item(1)
                    objEXCELSheet1.Select()
                    objRange1 = objEXCELSheet1.Range("A1")
                    objRange1.Select()
                Finally
                    Try
                        ' Each release sits in its own Try so one failure cannot skip the ones
                        ' after it.
                        PobjEXCEL.Fnc_Release_Object(objRange1, Excel.ReleaseCOM.FinalReleaseComObject)
                    Catch ex As Exception
                    End Try
                    Try
                        PobjEXCEL.Fnc_Release_Object(objEXCELSheet1, Excel.ReleaseCOM.FinalReleaseComObject)
                    Catch ex As Exception
                    End Try
                End Try

                'EXCELブックを上書き保存する
                If PobjEXCEL.ExcelSaveAs(objEXCEL, objEXCELBook, strExcelPath) <> Returns.Success Then
                    ' Returning here still runs the outer Finally, so the book is closed and Excel
                    ' quits even after a failed save.
                    Return Returns.Err
                End If

            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objEXCELSheet, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objEXCELSheets, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
                ' Close(False) discards unsaved changes; on the normal path ExcelSaveAs has
                ' already written the book.
                Try
                    'EXCELブックを閉じる
                    objEXCELBook.Close(False)
                    PobjEXCEL.Fnc_Release_Object(objEXCELBook, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objEXCELBooks, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
                ' Excel quits only after its sheets and books have been released above.
                Try
                    'EXCELアプリケーション終了
                    objEXCEL.Quit()
                    PobjEXCEL.Fnc_Release_Object(objEXCEL, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
            End Try
        Catch ex As Exception
            ' Any exception from path handling, file copy, COM calls or the detail writes lands
            ' here; its target site, source and message are shown and logged, and the method
            ' returns Err without opening the file.
            MessageID = ID.ExpKnown
            MessageItem1 = ex.TargetSite.ToString() & Chars.CrLf & ex.Source & Chars.CrLf & ex.Message
            MessageItem2 = "例外発生"
            MessageDsp()
            OutAppLog(ex)
            Return Returns.Err
        End Try

        '処理成功時に作成したExcelを起動する
        PobjEXCEL.FileStart(strExcelPath)
        ' Reached only when no exception occurred and every earlier check returned Success; the
        ' FileStart call just above opens the finished file.
        Return Returns.Success
    End Function

    ''' <summary>
    ''' Checks in order that the Excel type exists, the template exists, and neither the template
    ''' nor the output is in use. The first failing check sets strErrMsg and throws, so only one
    ''' reason is reported; the Catch shows it with ProgramName under ID.ExcelErr, logs it and
    ''' returns Err.
    ''' </summary>
    Private Function Fnc_CHK_ExcelFile(ByVal typClassType As Type, _
                                       ByVal strOrgExcelName As String, _
                                       ByVal strExcelName As String) As Returns
        Dim strErrMsg As String = String.Empty  'エラーメッセージ設定変数
        Try
            'クラスタイプのエラーチェック
            If typClassType Is Nothing Then
                strErrMsg = "Excelアプリケーションが認識できません。"
                Throw New Exception(strErrMsg)
            End If
            '環境変数のエラーチェック
            If Not File.Exists(strOrgExcelName) Then
                strErrMsg = "原本EXCELファイルが存在しません。"
                Throw New Exception(strErrMsg)
            End If
            If PobjEXCEL.CheckFileUsing(strOrgExcelName) Then
                strErrMsg = "原本EXCELファイルが使用中です。"
                Throw New Exception(strErrMsg)
            End If
            If PobjEXCEL.CheckFileUsing(strExcelName) Then
                strErrMsg = "出力EXCELファイルが使用中です。"
                Throw New Exception(strErrMsg)
            End If
        Catch ex As Exception
            MessageID = ID.ExcelErr
            MessageItem1 = strErrMsg
            MessageItem2 = ProgramName
            MessageDsp()
            OutAppLog(ex)
            Return Returns.Err
        End Try
        Return Returns.Success
    End Function
#End Region

#Region " EXCEL内容編集 "
    ''' <summary>
    ''' 明細部分を作成
    ''' </summary>
    ''' <param name="objSheet"></param>
    ''' <param name="dttData"></param>
    ''' <param name="objヘッダー"></param>
    ''' <remarks>TableData一行毎にEXCEL内の書き込み処理を呼び出しながら
    ''' 中身を逐次抽出しながら、EXCEL内容に書き込み処理を行う</remarks>
    Private Sub Sub_Set_明細(ByVal objSheet As Object, ByVal dttData As DataTable, ByVal objヘッダー As clsヘッダー)
        ' Column order of the detail block, written left to right from column B; the trailing
        ' empty name leaves the 13th column (N) blank, and a name missing from the table also
        ' stays Nothing, which Excel writes as an empty cell.
        Dim strHead() As String = {"使用日付_月", "使用日付_日", "使用日付_曜日", "品名", "規格名", "小学校数量_整数部", "小学校数量_小数部", "中学校数量_整数部", "中学校数量_小数部", "合計数量_整数部", "合計数量_小数部", "単位", ""}
        ' One page of detail, 26 rows by 13 columns, matching the B-to-N, 26-row area
        ' Sub_Set_明細データ writes.
        Dim objSet明細DT(CintMeisaiRowNum - 1, strHead.Length - 1) As Object
        Dim int出力ページ As Integer = 0 ' 出力ページ（シート上のブロック）
        Dim intMeisaiCnt As Integer = 0 ' 明細行カウンター
        Dim intPage業者毎 As Integer = 0 ' 業者毎PAGEカウンター
        ' -9 marks that no row has been seen yet, so the first row never counts as a 業者コード change.
        Dim int業者 As Integer = -9
        Dim str業者名 As String = String.Empty

        For Each dtrDR As DataRow In dttData.Rows
            ' A page is flushed before the current row is buffered, when 26 rows are already held
            ' or 業者コード differs from the previous row. Example: 30 rows of one 業者 flush rows 1 to
            ' 26 as block 0 when row 27 arrives; rows 27 to 30 go out as block 1 after the loop,
            ' numbered page 2.
            If intMeisaiCnt = CintMeisaiRowNum Or (SysValope.ObjToInt(dtrDR("業者コード")) <> int業者 And int業者 <> -9) Then
                intPage業者毎 += 1              ' PAGEカウンターをプラス
                ' int出力ページ is the physical 33-row block on the sheet, and intPage業者毎 is the page
                ' number within the current supplier. The supplier name passed here is still the
                ' previous row's, because it is only updated further down.
                Sub_Set_ページ(objSheet, int出力ページ, intPage業者毎, str業者名, dttData.Rows(0))                  'ページ内容の作成部
                ' Details are written after the header because Sub_Set_ページ copies block 0 and
                ' clears the detail rows; the reverse order would wipe them.
                Sub_Set_明細データ(objSheet, int出力ページ, objSet明細DT)                     '形成された明細表を描く
                ' ReDim without Preserve gives a fresh all-Nothing array, so a short later page
                ' leaves its unused rows empty.
                ReDim objSet明細DT(CintMeisaiRowNum - 1, strHead.Length - 1)      '初期化
                int出力ページ += 1              ' 出力ページをプラス
                intMeisaiCnt = 0
                ' The per-業者 counter resets only after the flush. Example: 9 rows of one 業者 then
                ' another; the break at the tenth row writes the first 業者 as page 1, resets to 0,
                ' and the next 業者's first page is numbered 1.
                If SysValope.ObjToInt(dtrDR("業者コード")) <> int業者 And int業者 <> -9 Then
                    intPage業者毎 = 0
                End If
            End If

            For intNumber As Integer = 0 To strHead.Length - 1
                Select Case strHead(intNumber)
                    Case String.Empty
                    Case Else
                        ' ToString turns DBNull into an empty string, so a column that is present
                        ' always yields a non-Nothing cell.
                        If dttData.Columns.Contains(strHead(intNumber)) Then
                            objSet明細DT(intMeisaiCnt, intNumber) = dtrDR.Item(strHead(intNumber)).ToString()
                        End If
                End Select
            Next

            int業者 = SysValope.ObjToInt(dtrDR("業者コード"))

            ' Kept for the next flush, so the name written with a page belongs to the rows just
            ' buffered.
            str業者名 = SysValope.ObjToStr(dtrDR("業者名"))
            intMeisaiCnt += 1         ' 明細行カウンターをプラス
        Next

        ' The last page is written only if the first cell holds a value, which happens when a row
        ' was buffered since the last flush and the table has a 使用日付_月 column; an empty table
        ' writes nothing.
        If objSet明細DT(0, 0) IsNot Nothing Then
            intPage業者毎 += 1              ' PAGEカウンターをプラス
            Sub_Set_ページ(objSheet, int出力ページ, intPage業者毎, str業者名, dttData.Rows(0))                  'ページ内容の作成部
            Sub_Set_明細データ(objSheet, int出力ページ, objSet明細DT)                     '形成された明細表を描く
        End If
    End Sub

    ''' <summary>
    ''' EXCELに実際に書き込みを行う処理
    ''' </summary>
    ''' <param name="objSheet"></param>
    ''' <param name="intPage"></param>
    ''' <param name="intPage業者毎"></param>
    ''' <param name="str業者名"></param>
    ''' <param name="dtrDR"></param>
    ''' <remarks></remarks>
    Private Sub Sub_Set_ページ(ByVal objSheet As Object, ByVal intPage As Integer, ByVal intPage業者毎 As Integer, ByVal str業者名 As String, ByVal dtrDR As DataRow)
        Dim int行 As Integer, int行END As Integer
        Dim objRange As Object = Nothing, objRange2 As Object = Nothing
        Dim dt対象年月度 As DateTime
        Dim strGengoKJ As String = String.Empty  '元号(漢字)
        Dim strGengoN As String = String.Empty   '元号(英)
        Dim intYear As Integer = 0               '和暦:年
        Dim strGengoKN As String = String.Empty  '元号:カナ

        ' Sub_Set_明細 always passes the first table row, so every page shows that row's date,
        ' centre and school.
        If SysValope.ObjTryToDate(dtrDR("対象年月度"), dt対象年月度) <> Returns.Success Then
            dt対象年月度 = CdtmErr_日付
        End If

        ' Fills the era name and era year for the date, which build the G-column heading below.
        ItsCustom.Calendar.Get和暦情報(dt対象年月度, strGengoKJ, strGengoN, intYear, strGengoKN)

        ' Later blocks copy rows 1 to 33 of block 0, formats and current contents included, to the
        ' block's first row; e.g. intPage 2 pastes at row 67, and the single-row destination takes
        ' the whole 33-row paste.
        If intPage > 0 Then
            int行 = CintPageRowNum * intPage + 1
            Try
                objRange = objSheet.Rows("1:" & CintPageRowNum.ToString)
                objRange2 = objSheet.Rows(int行.ToString & ":" & int行.ToString)
                objRange.Copy(objRange2)
            Finally
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange2, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
                Catch ex As Exception
                End Try
            End Try
        End If
        '新規追加処理の為、まずは明細ラインを全て消す
        int行 = CintPageRowNum * intPage + CintMeisaiTopRow
        ' Rows 8 to 33 of the block, 26 rows, are cleared because a copied block carries block 0's
        ' details; for intPage 1 this is rows 41 to 66.
        int行END = CintPageRowNum * intPage + CintPageRowNum
        Try
            objRange = objSheet.Rows(int行.ToString & ":" & int行END.ToString)
            objRange.ClearContents()
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try

        '業者毎PAGE
        int行 = CintPageRowNum * intPage + 1
        Try
            objRange = objSheet.Range("N" & int行.ToString)
            objRange.Value = intPage業者毎
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try

        '業者名欄
        int行 = CintPageRowNum * intPage + 2
        Try
            objRange = objSheet.Range("B" & int行.ToString)
            objRange.Value = str業者名.TrimEnd()
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try

        '対象年月度欄
        int行 = CintPageRowNum * intPage + 2
        Try
            objRange = objSheet.Range("G" & int行.ToString)
            ' The leading apostrophe keeps the heading as text; it joins era kanji, era year, 年,
            ' month and 月分.
            objRange.Value = "'" & strGengoKJ & intYear.ToString("0") & "年" & dt対象年月度.Month.ToString("0") & "月分"
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try

        'センター名を作成
        int行 = CintPageRowNum * intPage + 4
        Try
            objRange = objSheet.Range("I" & int行.ToString)
            objRange.Value = SysValope.ObjToStr(dtrDR("センター名")).TrimEnd()

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try

        '学校名を作成
        int行 = CintPageRowNum * intPage + 4
        Try
            objRange = objSheet.Range("B" & int行.ToString)
            objRange.Value = SysValope.ObjToStr(dtrDR("学校名共同調理場名")).TrimEnd()

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try


    End Sub


    ''' <summary>
    ''' EXCEL明細部分を書き込む
    ''' </summary>
    ''' <param name="objSheet"></param>
    ''' <param name="intPage"></param>
    ''' <param name="objSet明細DT"></param>
    ''' <remarks></remarks>
    Private Sub Sub_Set_明細データ(ByVal objSheet As Object, ByVal intPage As Integer, ByVal objSet明細DT(,) As Object)

        ' Each COM object, the Cells collection included, gets its own variable so the Finally can
        ' release every one.
        Dim objRangeB As Object = Nothing
        Dim objRange As Object = Nothing
        Dim objRangeE As Object = Nothing
        Dim objRangePut As Object = Nothing
        Dim intCol As Integer
        Dim int行 As Integer
        Try
            intCol = CintMeisaiLeftCol
            ' Top-left is column B at row 33*intPage+8; bottom-right is 25 rows down and 12
            ' columns right, column N, so intPage 1 gives B41:N66.
            int行 = (intPage * CintPageRowNum) + CintMeisaiTopRow
            objRange = objSheet.Cells
            objRangeB = objRange(int行, intCol)
            objRangeE = objRange(int行 + CintMeisaiRowNum - 1, (intCol + objSet明細DT.GetLength(1) - 1))
            ' Assigning the 2-D array to a range of the same shape writes all 26 by 13 cells in
            ' one COM call.
            objRangePut = objSheet.Range(objRangeB, objRangeE)
            'データセット
            objRangePut.Value = objSet明細DT

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRangePut, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objRangeB, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objRangeE, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, Excel.ReleaseCOM.FinalReleaseComObject)
            Catch ex As Exception
            End Try
        End Try
    End Sub

#End Region

End Class
