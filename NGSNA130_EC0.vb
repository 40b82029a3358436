' Fills a copy of an Excel report template with a monthly header and one detail row per dish,
' grouped into blocks per menu, then saves the copy and opens it. Export builds the template and
' output paths, checks them with Fnc_CHK_ExcelFile, copies the template, and drives Excel through
' late-bound COM objects that are each released in Finally blocks. Sub_Set_明細 walks the DataTable
' rows in their given order, collecting food names per dish and flushing each dish into List明細
' while inserting a copy of template row 6 below it. Each block gets its day, weekday, energy and
' protein through Sub_Set_ブロック毎. Once all rows are inserted, the template row is deleted and the
' buffered rows are written in one array assignment starting at D6.
Option Explicit On

Imports System.IO
Imports ItsEditFile

Imports ItsAppBase
Imports ItsAppBase.SysConst
Imports ItsAppBase.Common
Imports ItsAppBase.SysValope


''' <summary>
''' PobjEXCEL is created with each instance and disposed only through Dispose, so a caller should
''' call Dispose or use a Using block after Export.
''' </summary>
Public Class NGSNA130_EC0
    Implements IDisposable
    '***************************************************************************************************************
    '■ クラス名：NGSNA130_EC0 (Nutritive-Guidance-System-Nutritive-Analysis-Report-130)
    '    ・機能概要：栄養分析結果画面で選択された情報を元に、Excel出力する
    '***************************************************************************************************************

    '***************************************************************************************************************
    '** クラス定数　定義
    '***************************************************************************************************************
    Private Const CintMeisaiTopRow As Integer = 6               '帳票出力の上部幅    [原本行番号]
    ''' <summary>
    ''' The template row is copied for every detail row. intCurRow starts at this value, so inserts
    ''' begin one row below it.
    ''' </summary>
    Private Const Cint原本行 As Integer = 6                     '明細開始行   [原本行番号]
    ''' <summary>
    ''' Row 6 is both the template row that is copied for every detail row and the first data row
    ''' after that template row is deleted.
    ''' </summary>
    Private Const CintMeisaiSplitNum As Integer = 1             '明細へ出力する場合の1レコードあたりの行幅

    '***************************************************************************************************************
    '** 配列インデックス定義　定数
    '***************************************************************************************************************
    Private Class 配列INDEX
        ''' <summary>
        ''' Indexes into each 16-element row array; the array is written from column D, so index 0
        ''' lands in D, 7 in K, 9 in M, 12 in P and 14 in R.
        ''' </summary>
        Public Const 料理名 As Integer = 0
        Public Const 材料1 As Integer = 7
        Public Const 材料2 As Integer = 9
        Public Const 材料3 As Integer = 12
        Public Const 材料4 As Integer = 14
        Public Const 栄養 As Integer = 18
    End Class
    ''' <summary>
    ''' 15 columns starting at column D span D through R; only indexes 0 to 14 of each row array are
    ''' copied into the sheet array.
    ''' </summary>
    Private Const CintSplitColNum As Integer = 15
    ''' <summary>
    ''' Column 4 is D, the left edge of the array write in Sub_Set_明細データ.
    ''' </summary>
    Private Const CintMeisaiLeftCol As Integer = 4
    Private Const Cint原本明細数 As Integer = 6


    '***************************************************************************************************************
    '** 定数　定義
    '***************************************************************************************************************
    Private Const Cint食品名出力最大Byte数_材料1 As Integer = 24
    ''' <summary>
    ''' Line-width limits, as measured by StrLenB, for materials 1 to 3; materials 4 is passed 0,
    ''' which turns wrapping off.
    ''' </summary>
    Private Const Cint食品名出力最大Byte数_材料2 As Integer = 37
    Private Const Cint食品名出力最大Byte数_材料3 As Integer = 24
    ''' <summary>
    ''' The joiner is counted in the width check before every item, including the first one on a
    ''' line.
    ''' </summary>
    Private Const Cstr結合文字 As String = "　" '全角空白を結合文字とする

    ''' <summary>
    ''' Codes 1 and 5 go to materials 1 (column K), 3 and 7 to materials 2 (M), 2 and 6 to materials
    ''' 3 (P), and 4 to materials 4 (R); any other code is dropped.
    ''' </summary>
    Private Enum 栄養素区分
        赤の食品1 = 1
        赤の食品2 = 5
        緑の食品1 = 3
        緑の食品2 = 7
        黄の食品1 = 2
        黄の食品2 = 6
        調味料 = 4
    End Enum


    '***************************************************************************************************************
    '** クラス内変数　宣言
    '***************************************************************************************************************
    Private PobjEXCEL As New Excel
    ''' <summary>
    ''' Guards Dispose(Boolean) so PobjEXCEL is disposed at most once.
    ''' </summary>
    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Both the constructor and Initialize have no work beyond creating PobjEXCEL through its field
    ''' initializer.
    ''' </summary>
    Public Sub New()
        Initialize()
    End Sub

    Private Sub Initialize()
    End Sub

    ''' <summary>
    ''' Managed cleanup runs only when disposing is True; disposedValue is set afterward in either
    ''' case, so a later call does nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                PobjEXCEL.Dispose()
            End If
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Suppressing finalization is harmless here because the class declares no finalizer of its
    ''' own.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' 摘要年月 supplies the era, era year and month written to row 2, and センター名 is written to O2.
    ''' </summary>
    Public Class clsヘッダー
        Public Property 摘要年月 As Date
        Public Property センター名 As String
    End Class

    ''' <summary>
    ''' Returns cSUCCESS only after the filled copy is saved and started. A True StartUp result, a
    ''' failed file check or a failed save returns early, and any exception is shown, logged and
    ''' returns cFAIL.
    ''' </summary>
    Public Function Export(ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable) As Returns
        Dim strOrgExcelName As String
        Dim strExcelName As String
        Try

            ' The template and output paths come from values in the imported base modules.
            strOrgExcelName = IO.Path.Combine(FilePath, v8ExcelOrgName)
            strExcelName = IO.Path.Combine(KONPath, v8ExcelName)

            Dim strClassName As String = "Excel.Application"
            ' CreateObject throws when Excel is not registered; the outer Catch handles it.
            ' Fnc_CHK_ExcelFile's Returns result is tested as a Boolean, so any nonzero value aborts.
            Dim clsType As Type = CreateObject(strClassName).GetType()

            ' A True result from StartUp ends the export before any file is touched.
            If PobjEXCEL.StartUp() Then Return Returns.cFAIL

            '拡張子が無い場合、"xlsm"の拡張子を付加する
            Dim strExt As String = PobjEXCEL.ExcelFileExtension
            ' GetFileNameWithoutExtension drops any existing extension, so with strExt ".xlsm" a
            ' path "...\Book.xls" becomes "...\Book.xlsm". The comparison uses a lowercased
            ' extension, so strExt must also be lowercase with its dot to match.
            If Not System.IO.Path.GetExtension(strOrgExcelName).ToLower = strExt Then
                strOrgExcelName = Path.GetDirectoryName(strOrgExcelName) & "\" & Path.GetFileNameWithoutExtension(strOrgExcelName) & strExt
            End If
            If Not System.IO.Path.GetExtension(strExcelName).ToLower = strExt Then
                strExcelName = Path.GetDirectoryName(strExcelName) & "\" & Path.GetFileNameWithoutExtension(strExcelName) & strExt
            End If

            'マスタ-となる帳票の存在確認
            If Fnc_CHK_ExcelFile(clsType, strOrgExcelName, strExcelName) Then Return Returns.cERROR

            'フォルダに出力先となるファイルがあれば削除し、マスタ-をコピー
            If Not System.IO.Directory.Exists(Path.GetDirectoryName(strExcelName)) Then
                System.IO.Directory.CreateDirectory(Path.GetDirectoryName(strExcelName))
            End If

            ' The file checks run before this delete, so a missing template or locked output
            ' leaves the existing output untouched. File.Delete does not throw for a missing file.
            ' The copy goes from strOrgExcelName (template) to strExcelName, which is then opened,
            ' filled and saved.
            System.IO.File.Delete(strExcelName)
            ' The overwrite flag is True, so the copy also succeeds if another process recreates
            ' the file between the delete and the copy.
            System.IO.File.Copy(strOrgExcelName, strExcelName, True)

            Dim objWorkBooks As Object = Nothing
            Dim objWorkBook As Object = Nothing
            Dim objWorkSheets As Object = Nothing
            Dim objWorkSheet As Object = Nothing
            ' Released last, after Quit, so the Excel instance outlives every workbook and sheet
            ' object taken from it.
            Dim objUseExcel As New Object

            Try

                'オブジェクトをアクティブ化
                objUseExcel = Activator.CreateInstance(clsType)
                objWorkBooks = objUseExcel.Workbooks    'Excelのブックを開く準備を行う
                objWorkBook = objWorkBooks.Open(strExcelName)   'Excelのブックを開く
                objWorkSheets = objWorkBook.Worksheets  '開いたブックのシート一覧を取得
                ' A missing sheet name makes Item throw; the Finally below still releases and
                ' quits before the outer Catch reports the error.
                objWorkSheet = objWorkSheets.Item(v8ExcelSheetName) 'シート名で指定したシートを取得
                objWorkSheet.Select()


                ' Screen updating is turned off for the many row inserts, and the inner Finally
                ' turns it back on even if filling throws.
                objUseExcel.ScreenUpdating = False
                Try

                    'ヘッダー出力
                    Sub_Set_ヘッダー(objWorkSheet, objヘッダー)
                    ' The header cells sit in row 2, above the template row, so the row inserts
                    ' and the row-6 deletion inside this call leave them in place.
                    Sub_Set_明細(objWorkSheet, dttData)

                Finally
                    objUseExcel.ScreenUpdating = True
                End Try


                Dim objWorkSheet1 As Object = Nothing
                Dim objCell As Object = Nothing
                Try
                    ' Selecting A1 of the first sheet before saving makes the saved file open at
                    ' that position.
                    objWorkSheet1 = objWorkSheets.Item(1)
                    objWorkSheet1.Select()
                    objCell = objWorkSheet1.Range("A1")
                    objCell.Select()
                Finally
                    Try
                        ' Each release sits in its own Try, so one failure does not skip the other
                        ' releases.
                        PobjEXCEL.Fnc_Release_Object(Of Object)(objCell)
                    Catch ex As Exception
                    End Try
                    Try
                        PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkSheet1)
                    Catch ex As Exception
                    End Try
                End Try

                'Excelファイル「名前を付けて保存」
                If PobjEXCEL.ExcelSaveAs(objUseExcel, objWorkBook, strExcelName) Then _
                GoTo Per_End

            Finally
                ' Releases run from the innermost object outward: sheet, sheet list, workbook,
                ' workbook list, then the application.
                Try
                    PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkSheet)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkSheets)
                Catch ex As Exception
                End Try
                Try
                    ' The workbook has already gone through ExcelSaveAs, so it is closed without
                    ' saving again.
                    objWorkBook.Close(False)
                    PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkBook)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkBooks)
                Catch ex As Exception
                End Try
                Try
                    ' Quit ends the Excel instance created by Activator.CreateInstance; without it
                    ' the process would stay running after the release.
                    objUseExcel.Quit()
                    PobjEXCEL.Fnc_Release_Object(Of Object)(objUseExcel)
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception
            ' Exceptions from the checks, copy, fill or save (after the inner Finally cleanup) end
            ' here, are shown as a system error with site, source and message, and are logged.
            SysMsg.MessageID = SysMsg.ID.ｼｽﾃﾑｴﾗｰ
            SysMsg.MessageItem1 = ex.TargetSite.ToString & Chars.CrLf & ex.Source & Chars.CrLf & ex.Message
            SysMsg.MessageItem2 = "例外発生"
            SysMsg.MessageDsp()

            Call OutAppLog(ex)  '例外エラー出力

            Return Returns.cFAIL
        End Try


        'Excelファイル起動
        PobjEXCEL.FileStart(strExcelName)
        ' Excel is started on the output file only on the path where the save succeeded.
        Return Returns.cSUCCESS '正常終了

' Reached only through the GoTo after a failed save; the Finally cleanup has already run by then.
Per_End:
        Return Returns.cFAIL    '異常終了

    End Function

    ''' <summary>
    ''' 帳票の存在を確認する
    ''' </summary>
    ''' <param name="typClassType"></param>
    ''' <returns></returns>
    Private Function Fnc_CHK_ExcelFile(ByVal typClassType As Type, strOrgExcelName As String, ByVal strExcelName As String) As Returns

        ' The checks run in order: Excel type, template exists, template not in use, output not in
        ' use. The first failure sets the message, throws, and is caught below, so only one
        ' message is shown.
        Dim strErrorMsg As String = String.Empty
        Try
            ' Reached only if GetType returned Nothing; an Excel that is not registered already
            ' fails in Export's CreateObject.
            If typClassType Is Nothing Then
                strErrorMsg = "Excelアプリケーションが認識できません。"
                Throw New Exception(strErrorMsg)
            End If

            'コピー元となる帳票が存在するか確認
            If Not System.IO.File.Exists(strOrgExcelName) Then
                strErrorMsg = "原本EXCELファイルが存在しません。"
                Throw New Exception(strErrorMsg)
            End If

            If PobjEXCEL.CheckFileUsing(strOrgExcelName) Then
                strErrorMsg = "原本EXCELファイルが使用中です。"
                Throw New Exception(strErrorMsg)
            End If

            ' A locked output file would make the later delete and copy fail, so it is rejected
            ' here.
            If PobjEXCEL.CheckFileUsing(strExcelName) Then
                strErrorMsg = "出力EXCELファイルが使用中です。"
                Throw New Exception(strErrorMsg)
            End If

        Catch ex As Exception
            ' Every failed check is shown with the 該当データなし message ID, together with the check's
            ' text and ProgramName.
            SysMsg.MessageID = SysMsg.ID.該当データなし
            SysMsg.MessageItem1 = strErrorMsg
            SysMsg.MessageItem2 = ProgramName
            SysMsg.MessageDsp()

            OutAppLog(ex)  '例外エラー出力

            Return Returns.cFAIL
        End Try
        Return Returns.cSUCCESS
    End Function


    ''' <summary>
    ''' Excelヘッダー出力
    ''' </summary>
    ''' <param name="objSheet"></param>
    Private Sub Sub_Set_ヘッダー(ByVal objSheet As Object, ByVal objヘッダー As clsヘッダー)

        Dim objCell As Object = Nothing

        '和暦情報の取得
        Dim strGengou As String = String.Empty
        Dim strGengouA As String = String.Empty
        Dim intYear As Integer = 0
        Dim str干支 As String = String.Empty
        ' The era name and era year filled in through the ByRef arguments are what gets written to
        ' D2 and E2; strGengouA and str干支 are not used.
        ItsCustom.Calendar.Get和暦情報(objヘッダー.摘要年月, strGengou, strGengouA, intYear, str干支)

        Try
            ' Fixed header cells: era in D2, era year in E2, month in G2, center name in O2.
            objCell = objSheet.Range("D2")
            objCell.Value = strGengou

            objCell = objSheet.Range("E2")
            objCell.Value = intYear

            objCell = objSheet.Range("G2")
            objCell.Value = objヘッダー.摘要年月.Month

            objCell = objSheet.Range("O2")
            objCell.Value = objヘッダー.センター名
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objCell)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Excel明細データ出力
    ''' </summary>
    ''' <param name="objSheet"></param>
    ''' <param name="dttData"></param>
    Private Sub Sub_Set_明細(ByVal objSheet As Object, ByVal dttData As DataTable)
        '***************************************************************************************************************
        '　機能：　帳票の一次配列にデータを作成
        '　引数：
        '　備考：
        '***************************************************************************************************************
        Dim objWorkRows As Object = Nothing
        ' Flushes one buffered dish each time the dish key changes and closes a block each time
        ' the menu key changes. Every List明細 entry is matched by a template row inserted at
        ' intCurRow.
        Dim dtm日付 As DateTime
        Try
            Dim List明細 As New List(Of Object())

            ' Always equals List明細.Count, because each increment is paired with either a
            ' Sub_Set_配列データ call or an added empty row.
            Dim lngOutputRowCnt As Integer = 0
            ' Starts at the template row, so the first insert goes to row 7 and List明細(k) sits in
            ' row 7 + k until row 6 is deleted.
            Dim intCurRow As Integer = Cint原本行

            Dim objMeisaiRow As DataRow = Nothing


            Dim int料理明細SEQ As Integer = -1

            Dim dec栄養素_ｴﾈﾙｷﾞｰ As Decimal = 0
            Dim dec栄養素_蛋白質 As Decimal = 0

            ' Previous-row keys for change detection. The intCnt <> 0 guards below keep the first
            ' row from flushing an empty dish.
            Dim dtm前日付 As DateTime = Nothing
            Dim int前献立試案コード As Integer = -1
            Dim int前食事区分 As Integer = -1
            Dim int前献立区分 As Integer = -1
            Dim int前献立連番 As Integer = -1
            Dim int前料理明細SEQ As Integer = -1

            Dim str料理名 As String = String.Empty
            Dim List材料1 As New List(Of String)
            Dim List材料2 As New List(Of String)
            Dim List材料3 As New List(Of String)
            Dim List材料4 As New List(Of String)

            ' Set through ByRef by Sub_Set_配列データ and applied to the row inserted right after it.
            Dim dec行高さ As Decimal = 0

            ' First sheet row of the current block, 7 for the first block; reset to the row after
            ' each closed block.
            Dim intブロック開始行 As Integer = intCurRow + 1

            ' Counts the dishes in the current block and is used to pad single-dish blocks to two
            ' rows.
            Dim intブロック出力行Cnt As Integer = 0

            ' Change detection compares only against the previous row, so rows must arrive sorted
            ' by menu key and then by 料理明細SEQ. A dish whose rows are not next to each other would
            ' be split into two output rows.
            For intCnt As Integer = 0 To dttData.Rows.Count - 1

                objMeisaiRow = dttData.Rows(intCnt)

                If ObjTryToDate(objMeisaiRow("予定日"), dtm日付) Then
                    dtm日付 = Cdtm日付初期値
                End If
                Dim int献立試案コード As Integer = ObjToInt(objMeisaiRow("献立試案コード"))
                Dim int食事区分 As Integer = ObjToInt(objMeisaiRow("食事区分"))
                Dim int献立区分 As Integer = ObjToInt(objMeisaiRow("献立区分"))
                Dim int献立連番 As Integer = ObjToInt(objMeisaiRow("献立連番"))
                int料理明細SEQ = ObjToInt(objMeisaiRow("料理明細SEQ"))

                '献立別なら改行
                If dtm日付 <> dtm前日付 OrElse
                    int献立試案コード <> int前献立試案コード OrElse
                    int食事区分 <> int前食事区分 OrElse
                    int献立区分 <> int前献立区分 _
                    OrElse int献立連番 <> int前献立連番 _
                    OrElse int料理明細SEQ <> int前料理明細SEQ Then

                    ' The same test without 料理明細SEQ: true means the menu block itself changed, not
                    ' just the dish.
                    If dtm日付 <> dtm前日付 OrElse
                        int献立試案コード <> int前献立試案コード OrElse
                        int食事区分 <> int前食事区分 OrElse
                        int献立区分 <> int前献立区分 _
                        OrElse int献立連番 <> int前献立連番 Then
                        If intCnt <> 0 Then

                            lngOutputRowCnt += 1
                            intCurRow += 1

                            '栄養テーブル反映、改行処理
                            Sub_Set_配列データ(List明細, dec行高さ, dtm前日付, str料理名, List材料1, List材料2, List材料3, List材料4)
                            ' The flushed dish row is inserted at intCurRow, which already
                            ' includes the new row.
                            Sub_ACT_行コピー挿入(objSheet, Cint原本行, intCurRow)
                            Sub_ACT_行高さ変更(objSheet, intCurRow, dec行高さ)

                            ' A block needs two rows for day and weekday in column A and energy
                            ' and protein in column S. Example: a block with one dish starting at
                            ' row 7 gets an empty row 8, and the border goes under row 8.
                            If intブロック出力行Cnt <= 1 Then
                                lngOutputRowCnt += 1
                                intCurRow += 1
                                intブロック出力行Cnt += 1
                                Sub_ACT_行コピー挿入(objSheet, Cint原本行, intCurRow)
                                Dim objEmptyRow(15) As Object
                                List明細.Add(objEmptyRow)

                            End If
                            ' intCurRow is now the last row of the ending block, where the bottom
                            ' border goes. Energy and protein are those of the last source row
                            ' read, not sums.
                            Sub_Set_ブロック毎(objSheet, intCurRow, intブロック開始行, dec栄養素_ｴﾈﾙｷﾞｰ, dec栄養素_蛋白質, dtm前日付)
                            intブロック出力行Cnt = 0
                            intブロック開始行 = intCurRow + 1
                        End If

                    Else
                        ' Only the dish changed within the same menu, so the dish row is flushed
                        ' without closing the block.
                        If intCnt <> 0 Then

                            lngOutputRowCnt += 1
                            intCurRow += 1

                            '栄養テーブル反映、改行処理
                            Sub_Set_配列データ(List明細, dec行高さ, dtm前日付, str料理名, List材料1, List材料2, List材料3, List材料4)
                            Sub_ACT_行コピー挿入(objSheet, Cint原本行, intCurRow)
                            Sub_ACT_行高さ変更(objSheet, intCurRow, dec行高さ)
                        End If

                    End If

                    ' Cleared only after the flush, so the names collected for the finished dish
                    ' are already written into List明細.
                    List材料1.Clear()
                    List材料2.Clear()
                    List材料3.Clear()
                    List材料4.Clear()

                    intブロック出力行Cnt += 1
                End If

                '栄養素区分毎に分ける
                Dim str食品名 As String = ObjToStr(objMeisaiRow("食品名"))
                If str食品名.Trim = String.Empty Then
                    str食品名 = ObjToStr(objMeisaiRow("食品名"))
                End If
                ' Contains removes duplicate food names within one dish, comparing the untrimmed
                ' text; Fnc_Get_献立材料文字列 trims later.
                Select Case ObjToInt(objMeisaiRow("栄養素区分"))
                    Case 栄養素区分.赤の食品1, 栄養素区分.赤の食品2
                        If Not List材料1.Contains(str食品名) Then
                            List材料1.Add(str食品名)
                        End If


                    Case 栄養素区分.緑の食品1, 栄養素区分.緑の食品2
                        If Not List材料2.Contains(str食品名) Then
                            List材料2.Add(str食品名)
                        End If

                    Case 栄養素区分.黄の食品1, 栄養素区分.黄の食品2
                        If Not List材料3.Contains(str食品名) Then
                            List材料3.Add(str食品名)
                        End If

                    Case 栄養素区分.調味料
                        If Not List材料4.Contains(str食品名) Then
                            List材料4.Add(str食品名)
                        End If
                End Select

                ' Updated after classifying, so the next row compares against this one.
                dtm前日付 = dtm日付 : int前献立試案コード = int献立試案コード : int前食事区分 = int食事区分 : int前献立区分 = int献立区分 : int前献立連番 = int献立連番 : int前料理明細SEQ = int料理明細SEQ
                ' Overwritten on every row, so a block shows the energy, protein and dish name of
                ' its last source row.
                dec栄養素_ｴﾈﾙｷﾞｰ = ObjToDec(objMeisaiRow("エネルギー"))
                dec栄養素_蛋白質 = ObjToDec(objMeisaiRow("たんぱく質"))
                str料理名 = ObjToStr(objMeisaiRow("料理名"))


            Next


            ' The loop flushes only on a key change, so the last dish and block are closed here,
            ' with the same padding and border rules.
            If dttData.Rows.Count > 0 Then

                lngOutputRowCnt += 1
                intCurRow += 1

                Sub_Set_配列データ(List明細, dec行高さ, dtm前日付, str料理名, List材料1, List材料2, List材料3, List材料4)

                Sub_ACT_行コピー挿入(objSheet, Cint原本行, intCurRow)

                Sub_ACT_行高さ変更(objSheet, intCurRow, dec行高さ)
                If intブロック出力行Cnt <= 1 Then
                    lngOutputRowCnt += 1
                    intCurRow += 1
                    intブロック出力行Cnt += 1
                    Sub_ACT_行コピー挿入(objSheet, Cint原本行, intCurRow)
                    Dim objEmptyRow(15) As Object
                    List明細.Add(objEmptyRow)

                End If
                Sub_Set_ブロック毎(objSheet, intCurRow, intブロック開始行, dec栄養素_ｴﾈﾙｷﾞｰ, dec栄養素_蛋白質, dtm前日付)
            End If



            ' Deleting template row 6 moves every inserted row, with its values, height and
            ' border, up by one, so List明細(0) lands in row 6, where Sub_Set_明細データ starts writing.
            objWorkRows = objSheet.Rows(CintMeisaiTopRow.ToString() & ":" & CintMeisaiTopRow.ToString())
            objWorkRows.delete()


            ' The rows are copied into a 2-D array so that the whole detail area is written in one
            ' COM call instead of cell by cell.
            Dim objNewArray(lngOutputRowCnt - 1, CintSplitColNum - 1) As Object

            For lngRow As Integer = 0 To lngOutputRowCnt - 1
                For intCol As Integer = 0 To CintSplitColNum - 1
                    objNewArray(lngRow, intCol) = List明細(lngRow).GetValue(intCol)
                Next intCol
            Next

            Sub_Set_明細データ(objSheet, lngOutputRowCnt, objNewArray)
            Return

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkRows)
            Catch ex As Exception
            End Try
        End Try
    End Sub
    Private Const Cdtm日付初期値 As Date = #1/1/1900#
    ''' <summary>
    ''' Height of one text line; a dish whose longest material column wraps into 3 lines gets 3 ×
    ''' 14.25 = 42.75.
    ''' </summary>
    Private Const Cdec行高さ As Decimal = 14.25D
    Private Const Cdec行高さ最大 As Decimal = 409D

    ''' <summary>
    ''' Writes the day and weekday into column A and energy and protein into column S on the block's
    ''' first two rows, then draws a thin bottom border across A:S of intRow, the block's last row.
    ''' Example: a block in rows 7 to 9 gets A7 = day, A8 = "(月)" on a Monday, S7, S8, and a border
    ''' under A9:S9.
    ''' </summary>
    Private Sub Sub_Set_ブロック毎(objSheet As Object, intRow As Object, intブロック開始行 As Integer, decエネルギー As Decimal, decたんぱく質 As Decimal, dtm予定日 As Date)

        Dim objWork As Object = Nothing
        Dim objBorders As Object = Nothing
        Try

            Dim str曜日 As String
            Select Case dtm予定日.DayOfWeek

                Case DayOfWeek.Sunday
                    str曜日 = "(日)"
                Case DayOfWeek.Monday
                    str曜日 = "(月)"
                Case DayOfWeek.Tuesday
                    str曜日 = "(火)"
                Case DayOfWeek.Wednesday
                    str曜日 = "(水)"
                Case DayOfWeek.Thursday
                    str曜日 = "(木)"
                Case DayOfWeek.Friday
                    str曜日 = "(金)"
                Case DayOfWeek.Saturday
                    str曜日 = "(土)"
                Case Else
                    str曜日 = String.Empty
            End Select


            objWork = objSheet.Range("A" & CStr(intブロック開始行))
            objWork.Value = dtm予定日.Day
            objWork = objSheet.Range("A" & CStr(intブロック開始行 + 1))
            objWork.Value = str曜日
            objWork = objSheet.Range("S" & CStr(intブロック開始行))
            objWork.Value = decエネルギー
            objWork = objSheet.Range("S" & CStr(intブロック開始行 + 1))
            objWork.Value = decたんぱく質
            ' intRow is typed Object and concatenated into the address text, as in "A9:S9".
            objWork = objSheet.Range("A" & intRow & ":S" & intRow)
            objBorders = objWork.Borders(XlBordersIndex.xlEdgeBottom)

            objBorders.LineStyle = XlLineStyle.xlContinuous
            objBorders.Weight = XlBorderWeight.xlThin

            Return

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWork)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objBorders)
            Catch ex As Exception
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Builds one 16-element row for a dish and appends it to List明細, then sets dec行高さ from the
    ''' longest wrapped material text among materials 1 to 3.
    ''' </summary>
    Private Sub Sub_Set_配列データ(ByRef List明細 As List(Of Object()), ByRef dec行高さ As Decimal, dtm予定日 As Date, str料理名 As String, List材料1 As List(Of String), List材料2 As List(Of String), List材料3 As List(Of String), List材料4 As List(Of String))
        Dim str材料1 As String
        Dim str材料2 As String
        Dim str材料3 As String
        Dim str材料4 As String

        Dim objRow(15) As Object
        Dim int材料1 As Integer = 1
        Dim int材料2 As Integer = 1
        Dim int材料3 As Integer = 1
        Dim int材料4 As Integer = 1
        ' Each counter starts at 1 and is incremented per added line break, so it ends as the line
        ' count of its text, staying 1 for an empty list.
        str材料1 = Fnc_Get_献立材料文字列(List材料1, Cint食品名出力最大Byte数_材料1, int材料1)
        str材料2 = Fnc_Get_献立材料文字列(List材料2, Cint食品名出力最大Byte数_材料2, int材料2)
        str材料3 = Fnc_Get_献立材料文字列(List材料3, Cint食品名出力最大Byte数_材料3, int材料3)
        ' With a limit of 0 every name is joined onto one line, so int材料4 stays 1 and materials 4
        ' never raises the row height.
        str材料4 = Fnc_Get_献立材料文字列(List材料4, 0, int材料4)

        objRow(配列INDEX.料理名) = str料理名
        objRow(配列INDEX.材料1) = str材料1
        objRow(配列INDEX.材料2) = str材料2
        objRow(配列INDEX.材料3) = str材料3
        objRow(配列INDEX.材料4) = str材料4
        List明細.Add(objRow)

        ' Starts at 0, and only materials 1 to 3 take part, so the result is at least 1.
        Dim int最大行数 As Integer
        If int最大行数 < int材料1 Then
            int最大行数 = int材料1
        End If
        If int最大行数 < int材料2 Then
            int最大行数 = int材料2
        End If
        If int最大行数 < int材料3 Then
            int最大行数 = int材料3
        End If

        dec行高さ = Cdec行高さ * int最大行数


    End Sub


    ''' <summary>
    ''' 引数にから栄養素文字列を作成する
    ''' </summary>
    ''' <param name="List材料"></param>
    ''' <param name="intMaxByte"></param>
    ''' <param name="int行数"></param>
    ''' <returns></returns>
    Private Function Fnc_Get_献立材料文字列(List材料 As List(Of String), intMaxByte As Integer, ByRef int行数 As Integer) As String
        Dim str材料文字列 As String = String.Empty
        Dim str行文字列 As String = String.Empty
        For Each str材料名 As String In List材料
            Dim str材料 As String = str材料名.Trim

            ' The joiner is counted even when the line is still empty, so a first name must fit in
            ' intMaxByte minus the joiner's width. A name that is too long by itself is not cut;
            ' it gets a line of its own.
            If StrLenB(str行文字列 & Cstr結合文字 & str材料) <= intMaxByte _
                Or intMaxByte = 0 Then
                If str行文字列 <> String.Empty Then
                    str行文字列 += Cstr結合文字
                End If
                str行文字列 += str材料
            Else
                ' A CrLf and line count are added only between lines, never before the first one.
                If str材料文字列 <> String.Empty Then
                    str材料文字列 += Chars.CrLf
                    int行数 += 1
                End If
                str材料文字列 += str行文字列
                str行文字列 = str材料
            End If
        Next

        ' Flushes the last pending line, which the loop never appends itself.
        If str行文字列 <> String.Empty Then
            If str材料文字列 <> String.Empty Then
                str材料文字列 += Chars.CrLf
                int行数 += 1
            End If
            str材料文字列 += str行文字列
        End If

        Return str材料文字列
    End Function


    ''' <summary>
    ''' Excel明細データ出力(配列データ)
    ''' </summary>
    ''' <param name="objSheet"></param>
    Private Sub Sub_Set_明細データ(ByVal objSheet As Object, intRowCnt As Integer, objSet明細DT As Object(,))
        ' Writes the 2-D array into the range starting at row CintMeisaiTopRow, column
        ' CintMeisaiLeftCol, sized from intRowCnt and the array's column count.
        Dim objWorkCells As Object = Nothing
        Dim objWorkBegin As Object = Nothing
        Dim objWorkFinal As Object = Nothing
        Dim objWorkRange As Object = Nothing
        Try

            Dim intBeginColIndex As Integer = CintMeisaiLeftCol
            Dim intBeginRowIndex As Integer = CintMeisaiTopRow

            objWorkCells = objSheet.Cells

            objWorkBegin = objWorkCells(intBeginRowIndex, intBeginColIndex)

            ' Example: 10 rows of 15 columns give D6:R15. intBeginColIndex and intBeginRowIndex
            ' are CintMeisaiLeftCol and CintMeisaiTopRow.
            objWorkFinal = objWorkCells(intBeginRowIndex + intRowCnt - 1, intBeginColIndex + objSet明細DT.GetLength(1) - 1)
            objWorkRange = objSheet.Range(objWorkBegin, objWorkFinal)
            ' Assigning the array to Value writes every cell of the range in one call; the range
            ' shape must match the array dimensions.
            objWorkRange.Value = objSet明細DT


            ' Column R holds materials 4, which is built on one unwrapped line, so wrapping is
            ' turned off to keep those rows at their set height.
            objWorkRange = objSheet.Range("R" & CStr(intBeginRowIndex) & ":R" & CStr(intBeginRowIndex + intRowCnt - 1))
            objWorkRange.WrapText = False

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkRange)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkBegin)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkFinal)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkCells)
            Catch ex As Exception
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' インデックス地点にコピー元の行を挿入
    ''' </summary>
    ''' <param name="objSheet">シートオブジェクト</param>
    ''' <param name="intCopyRow">コピー元行番号</param>
    ''' <param name="intRow">挿入位置行番号</param>
    ''' <remarks>挿入位置行番号に空き行を生成し、その行にコピー元行をコピー</remarks>
    Private Sub Sub_ACT_行コピー挿入(objSheet As Object, intCopyRow As Integer, intRow As Integer)

        ' With the template row on the clipboard after Copy, Insert on the target row places a
        ' copy of the template there and pushes existing rows down, keeping the template's
        ' formats.
        Dim objWorkCopyRow As Object = Nothing
        Dim objWorkInsertPos As Object = Nothing
        Try

            objWorkCopyRow = objSheet.Rows(intCopyRow.ToString() & ":" & intCopyRow.ToString())
            objWorkCopyRow.Copy()

            objWorkInsertPos = objSheet.Rows(intRow.ToString() & ":" & intRow.ToString())
            objWorkInsertPos.Select()
            objWorkInsertPos.Insert()

            Return

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkCopyRow)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkInsertPos)
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' インデックス地点に存在する行を削除
    ''' </summary>
    ''' <param name="objSheet">シートオブジェクト</param>
    ''' <param name="intRow">削除開始行番号</param>
    ''' <param name="intDelCnt">削除行数</param>
    Private Sub Sub_ACT_行削除(objSheet As Object, intRow As Integer, intDelCnt As Integer)

        ' Deletes intDelCnt whole rows starting at intRow; for example, intRow 10 and a count of 3
        ' give the address "10:12".
        Dim objWorkDelRow As Object = Nothing
        Try

            objWorkDelRow = objSheet.Rows(intRow.ToString() & ":" & (intRow + intDelCnt - 1).ToString())
            objWorkDelRow.Delete()

            Return

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkDelRow)
            Catch ex As Exception
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' 対象行に対し高さを設定
    ''' </summary>
    ''' <param name="objSheet">シートオブジェクト</param>
    ''' <param name="intRow">変更行番号</param>
    ''' <param name="decHeight">行高さ</param>
    Private Sub Sub_ACT_行高さ変更(objSheet As Object, intRow As Integer, decHeight As Decimal)

        ' Sets the height in points; Sub_Set_明細 passes a multiple of 14.25.
        Dim objWorkRow As Object = Nothing

        Try

            objWorkRow = objSheet.Rows(intRow.ToString() & ":" & intRow.ToString())
            objWorkRow.RowHeight = decHeight

            Return

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(Of Object)(objWorkRow)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' 固定部列名
    ''' </summary>
    ''' <remarks></remarks>
    Private Class DT列名
        ''' <summary>
        ''' Names of the DataTable columns; Sub_Set_明細 reads several of these columns using literal
        ''' strings with the same text.
        ''' </summary>
        Public Const 学校コード = "学校コード"
        Public Const 献立試案コード = "献立試案コード"
        Public Const 予定日 = "予定日"
        Public Const 食事区分 = "食事区分"
        Public Const 対象区分 = "対象区分"
        Public Const 献立区分 = "献立区分"
        Public Const 献立連番 = "献立連番"
        Public Const 献立明細SEQ = "献立明細SEQ"
        Public Const 配合内訳SEQ = "配合内訳SEQ"
        Public Const 料理明細SEQ = "料理明細SEQ"
        Public Const 料理コード = "料理コード"
        Public Const 料理名 = "料理名"
        Public Const 食品コード = "食品コード"
        Public Const 食品名 = "食品名"
        Public Const 栄養素区分 = "栄養素区分"
        Public Const エネルギー = "エネルギー"
        Public Const たんぱく質 = "たんぱく質"
        Public Const 料理フラグ = "料理フラグ"
    End Class

    ''' <summary>
    ''' Local copies of Excel's constant values, passed to members of late-bound Object references.
    ''' </summary>
    Private Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignCenterAcrossSelection = 7
        xlHAlignDistributed = -4117
        xlHAlignFill = 5
        xlHAlignGeneral = 1
        xlHAlignJustify = -4130
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum

    'XlBorderWeight列挙体
    Private Enum XlBorderWeight
        ''' <summary>
        ''' Only xlThin is passed, for the block bottom border.
        ''' </summary>
        xlMedium = -4138      '罫線　太さ　中
        xlHairline = 1        '罫線　太さ　細線
        xlThin = 2            '罫線　太さ　細
        xlThick = 4           '罫線　太さ　太い
    End Enum

    'XlLineStyle列挙体
    Private Enum XlLineStyle
        ''' <summary>
        ''' Only xlContinuous is passed, for the block bottom border.
        ''' </summary>
        xlContinuous = 1      '罫線　種類　連続した実線
        xlDashDot = 4         '罫線　種類　一点鎖線
        xlDashDotDot = 5      '罫線　種類　二点鎖線
        xlSlantDashDot = 13   '罫線　種類　斜め線　二点鎖線
        xlDash = -4115        '罫線　種類　粗い破線
        xlDot = -4118         '罫線　種類　点線
        xlDouble = -4119      '罫線　種類　二重線
        xlLineStyleNone = -4142 '罫線　種類　罫線を表示しない
    End Enum

    'XlBordersIndex列挙体
    Private Enum XlBordersIndex
        ''' <summary>
        ''' Only xlEdgeBottom is used, as the Borders index in Sub_Set_ブロック毎.
        ''' </summary>
        None = -1             '罫線位置　未指定
        xlDiagonalDown = 5    '罫線位置　セルの左上隅から右下隅に向かう　斜線　<罫線位置　斜線>
        xlDiagonalUp = 6      '罫線位置　セルの左下隅から右上隅に向かう　斜線　<罫線位置　斜線>
        xlEdgeLeft = 7        '罫線位置　セルの左　<罫線位置>
        xlEdgeTop = 8         '罫線位置　セルの上　<罫線位置>
        xlEdgeBottom = 9      '罫線位置　セルの下　<罫線位置>
        xlEdgeRight = 10      '罫線位置　セルの右　<罫線位置>
        xlInsideVertical = 11 '罫線位置　すべてのセルの左右に引かれる罫線　<罫線位置　内側>
        xlInsideHorizontal = 12 '罫線位置　すべてのセルの上下に引かれる罫線　<罫線位置　内側>
    End Enum

    ''' <summary>
    ''' Vertical alignment values kept with the other Excel constants for late-bound calls.
    ''' </summary>
    Private Enum XlVAlign
        xlVAlignBottom = -4107      '文字列位置　下詰め　（上下方向）文字列の最下セルを基準にして、セル内で文字列を上下に揃えた状態に書式設定します。 <文字列位置>
        xlVAlignCenter = -4108      '文字列位置　中央　（上下方向）文字列をセルの中央に揃えた状態に書式設定します。 <文字列位置>
        xlVAlignDistributed = -4117 '文字列位置　均等割り付け（上下方向）文字列を均等に分配します。すべての行にまたはすべての行に 均等に割り付けます。 <文字列位置>
        xlVAlignJustify = -4130     '文字列位置　文字列を行にまたは複数行均等に割り付ける（上下方向）<文字列位置>
        xlVAlignTop = -4160         '文字列位置　上詰め　（上下方向）文字列の最上セルを基準にして、セル内で文字列を上下に揃えた状態に書式設定します。 <文字列位置>
    End Enum


End Class
