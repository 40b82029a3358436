' Builds an Excel report from two DataTables. Export copies a template workbook to an output path,
' opens the copy through late-bound COM, fills up to two sheets, saves the copy, releases every
' COM reference and then opens the finished file. Each sheet is laid out as 25-row pages.
' Sub_Set_ヘッダー stamps today's era date on the first page. A detail routine then buffers up to 18
' rows in an object array; at each page break it calls Sub_Set_ページ to clone rows 1 to 25 and
' refill the heading cells, then Sub_Set_明細データ writes the buffer in one range assignment. Later
' pages are copies of the first, so the header must be written before any details. Failures are
' shown through SysMsg, logged, and returned as Returns codes rather than thrown.
Imports System.Runtime.InteropServices
Imports ItsAppBase
Imports ItsAppBase.SysConst
Imports ItsEditFile
Imports ItsEntity
Imports ItsCustom
Imports System.IO

''' <summary>
''' NGSNA010 給食費会計理入力 EXCEL編集クラス
''' </summary>
Public Class NGSNA010_EC0 : Implements IDisposable

#Region " 定数の宣言 "

    ''' <summary>ページ最大行数</summary>
    Private Const CintPageRowNum As Integer = 25
    ''' <summary>開始行（明細開始行）</summary>
    Private Const CintMeisaiTopRow As Integer = 8
    ''' <summary>明細行数（１ページの明細行数（分割メニュー１頁の明細行数と連動する）</summary>
    Private Const CintMeisaiRowNum As Integer = 18
    ''' <summary>明細分割数（分割数、最大数）</summary>
    Private Const CintMeisaiSplitNum As Integer = 1
    ''' <summary>分割ページの３列目（印影がある行を取得：使用していない場合は無効）</summary>
    Private Const CintSplitColNum As Integer = 14
    ''' <summary>明細の開始列（明細データ転送の開始列）</summary>
    Private Const CintMeisaiLeftCol As Integer = 2

#End Region

#Region " デリゲードとイベントの定義 "

#End Region

#Region " 変数の宣言 "

    ''' <summary>EXCELファイル編集クラス</summary>
    Private PobjEXCEL As New ItsEditFile.Excel

    ''' <summary>
    ''' 内部変数 
    ''' </summary>
    Private disposedValue As Boolean = False

#End Region

#Region " コンストラクタ "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     コンストラクタ </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        Call Initialize()
    End Sub

#End Region

#Region " デコンストラクタ "

#End Region

#Region " ファイナライザ "

#End Region

#Region " イベントハンドラー "
#End Region

#Region " プロパティ "
#End Region

#Region " メソッド "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     初期化処理 </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Initialize()
    End Sub

#Region "SysでGC処理をするためのルーチン"
    ''' <summary>
    ''' Guarded by disposedValue so a second call does nothing. The Excel wrapper is disposed only
    ''' on the explicit path (disposing True), but the flag is set on either path.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                PobjEXCEL.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Public entry point: disposes the Excel wrapper and suppresses finalization for this object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     帳票フォームへのデータを設定（EXCELテンプレートファイルにセット） </summary>
    ''' <returns>
    '''     <para>0:正常（出力）</para>
    '''     <para>3:ファイル存在エラー（出力無し）</para>
    '''     <para>-1:例外エラー発生</para>
    ''' </returns>
    Public Function Export(ByVal objヘッダー As clsヘッダー, _
                           ByVal dttData1 As DataTable, ByVal dttData2 As DataTable) As Returns
        Dim strOrgExcelName As String     '取り込み原本ファイル名
        Dim strExcelName As String        '出力用ファイル名
        Dim objAppType As Type          'Excelアプリケーション
        Dim objBooksCom As Object       'ワークブックコレクション
        Dim objBookCom As Object        'ワークブック
        Dim objSheetsCom As Object      'シートコレクション
        Dim objSheetCom1 As Object       'シート
        Dim objSheetCom2 As Object       'シート
        Dim objSheetCom3 As Object       'シート
        Dim objRangeA1 As Object 'セルレンジ

        ' Any exception from path setup, file copy, COM work or saving ends in the Catch below,
        ' which shows and logs it and returns RetBatError. FileStart at the end runs only when
        ' this block finishes without an early Return.
        Try
            '戻り値の初期化
            Export = Returns.RetBatError
            '出力先ファイル名(EXCELテンプレートファイル格納場所)
            strOrgExcelName = Path.Combine(Common.FilePath, Common.v8ExcelOrgName)
            '出力用EXCELファイル
            strExcelName = Path.Combine(Common.KONPath, Common.v8ExcelName)
            'EXCELアプリケーション変数
            objAppType = CreateObject("Excel.Application").GetType()
            'Excel開始処理
            If PobjEXCEL.StartUp() <> Returns.RetNormal Then
                ' CreateObject above throws when Excel is not registered; the outer Catch handles it.
                Return Returns.RetBatError
            End If
            'EXCELファイル拡張子
            Dim strExtension As String = PobjEXCEL.ExcelFileExtension
            'ファイル拡張子チェック
            If Path.GetExtension(strOrgExcelName).ToLower <> strExtension Then
                '取り込み原本ファイル名のEXCELファイル拡張子が間違っていれば昇格させる
                strOrgExcelName = Path.GetDirectoryName(strOrgExcelName) & "\" & _
                                  Path.GetFileNameWithoutExtension(strOrgExcelName) & strExtension
            End If
            ' Like the template name just above, the output name is forced to the extension the
            ' Excel wrapper reports, compared in lower case. For example, if the wrapper reports
            ' ".xlsx", a configured "report.xls" becomes "report.xlsx" in the same folder.
            If Path.GetExtension(strExcelName).ToLower <> strExtension Then
                '出力用ファイル名のEXCELファイル拡張子が間違っていれば昇格させる
                strExcelName = Path.GetDirectoryName(strExcelName) & "\" & _
                               Path.GetFileNameWithoutExtension(strExcelName) & strExtension
            End If
            'ファイル存在チェック
            If Fnc_CHK_ExcelFile(objAppType, strOrgExcelName, strExcelName) <> Returns.RetNormal Then
                ' Fnc_CHK_ExcelFile has already shown and logged the specific reason (no Excel
                ' type, template missing, or a file in use), so only the warning code is returned
                ' and no file is touched.
                Return Returns.RetFileNotFoundWarning
            End If
            '出力ファイル存在チェック
            If Not Directory.Exists(Path.GetDirectoryName(strExcelName)) Then
                ' Creates the output folder when it is missing, so the delete and copy below find
                ' their directory.
                Directory.CreateDirectory(Path.GetDirectoryName(strExcelName))  'ファイルオープン（作成）
            End If

            'EXCEL出力ファイル削除
            Call File.Delete(strExcelName)
            'EXCELテンプレートファイルをコピー
            Call File.Copy(strOrgExcelName, strExcelName, True)

            'EXCELの起動
            Dim objApps As Object = New Object
            ' The output is rebuilt from a fresh copy of the template on every run: the old file
            ' is deleted, then the template is copied with overwrite. This inner Try makes sure
            ' the book is closed and Excel quits even when filling or saving fails.
            Try
                ' A new Excel instance is created from the type obtained earlier. It opens the
                ' copied output file, not the template, so the template is never modified.
                objApps = Activator.CreateInstance(objAppType)
                'EXCELの表示
                objBooksCom = objApps.Workbooks
                objBookCom = objBooksCom.Open(strExcelName)
                '一覧データを設定するシートの取得
                objSheetsCom = objBookCom.Worksheets


                '一覧データの出力
                '起動EXCELの画面描画停止
                objApps.ScreenUpdating = False
                ' Screen updating is off only for the bulk writes and is restored in Finally even
                ' if a writer throws. A sheet is filled only when its table has rows, so an empty
                ' table leaves that template sheet as it was.
                Try
                    '１枚目の１列目を順にチェックし最初に副件数と同数になる列が見つかればその行が更新・未更新データ開始行
                    If dttData1.Rows.Count > 0 Then
                        ' The first table goes to the sheet named by v8ExcelSheetName(1), and the
                        ' second table goes to the sheet named by index 2.
                        objSheetCom1 = objSheetsCom.Item(Common.v8ExcelSheetName(1))
                        objSheetCom1.Select()
                        'ヘッダーを設定
                        Call Sub_Set_ヘッダー(objSheetCom1, objヘッダー)
                        ' The header is set before the details because Sub_Set_ページ copies rows 1
                        ' to 25 for every later page, which carries the J1 date onto each page.
                        Call Sub_Set_明細1(objSheetCom1, dttData1, objヘッダー)
                    End If

                    If dttData2.Rows.Count > 0 Then
                        objSheetCom2 = objSheetsCom.Item(Common.v8ExcelSheetName(2))
                        objSheetCom2.Select()
                        'ヘッダーを設定
                        Call Sub_Set_ヘッダー(objSheetCom2, objヘッダー)
                        ' Same order on the second sheet; Sub_Set_明細2 also starts a new page
                        ' whenever the item code changes.
                        Call Sub_Set_明細2(objSheetCom2, dttData2, objヘッダー)
                    End If

                Finally
                    objApps.ScreenUpdating = True
                End Try

                '最後に一覧に印刷範囲が広がる可能性があるので印刷範囲を設定
                Try
                    ' The first worksheet and its cell A1 are selected before saving, so the saved
                    ' workbook opens on that sheet with the cursor at the top.
                    objSheetCom3 = objSheetsCom.Item(1)
                    objSheetCom3.Select()
                    objRangeA1 = objSheetCom3.Range("A1")
                    objRangeA1.Select()
                Finally
                    '参照解放（エラーが起きても無視して終了）
                    Try
                        PobjEXCEL.Fnc_Release_Object(objRangeA1)
                    Catch ex As Exception
                    End Try
                    Try
                        PobjEXCEL.Fnc_Release_Object(objSheetCom3)
                    Catch ex As Exception
                    End Try
                End Try

                '保存処理
                If PobjEXCEL.ExcelSaveAs(objApps, objBookCom, strExcelName) <> Returns.RetNormal Then
                    ' A failed save returns RetBatError; the Finally below still closes the book
                    ' and quits Excel.
                    Return Returns.RetBatError
                End If

            Finally
                'オブジェクトの解放
                '参照解放（エラーが起きても無視して終了）
                Try
                    ' Each release sits in its own Try, so one failure, or a reference left unset
                    ' because its table was empty, does not stop the remaining releases.
                    PobjEXCEL.Fnc_Release_Object(objSheetCom1)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objSheetCom2)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objSheetsCom)
                Catch ex As Exception
                End Try
                Try
                    ' The book is closed without saving because ExcelSaveAs has already written
                    ' it. If an earlier step failed, the file on disk stays as last saved.
                    objBookCom.Close(False)
                    PobjEXCEL.Fnc_Release_Object(objBookCom)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objBooksCom)
                Catch ex As Exception
                End Try
                Try
                    ' Quit runs last, after the sheets and books have been released, and the
                    ' application reference is released after it.
                    objApps.Quit()
                    PobjEXCEL.Fnc_Release_Object(objApps)
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception

            '例外エラーメッセージ
            SysMsg.MessageID = SysMsg.ID.EXCEPTION_ERR
            ' The message puts the failing method, the source and the exception text on separate
            ' lines.
            SysMsg.MessageItem1 = ex.TargetSite.ToString & Chars.CrLf & ex.Source & Chars.CrLf & ex.Message
            SysMsg.MessageItem2 = "例外発生"
            SysMsg.MessageDsp()
            '例外が発生したことをログファイルにするためオプションのフラグをTrueに変更
            Common.OutAppLog(ex)
            Return Returns.RetBatError
        End Try
        'EXCELを最後に表示する
        Call PobjEXCEL.FileStart(strExcelName)
        'コードの正常終了を返す
        Export = Returns.RetNormal
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     帳票出力ファイル（テンプレートファイル）と原本ファイルの存在チェック </summary>
    ''' <param name="typClassType">    (INP)  EXCELアプリケーション</param>
    ''' <param name="strOrgExcelName"> (INP)  テンプレートＥＸＣＥＬファイル</param>
    ''' <param name="strExcelName">    (INP)  作成ＥＸＣＥＬファイル</param>
    ''' <returns>
    '''     <para>0:正常終了</para>
    '''     <para>-1:エラー発生</para>
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function Fnc_CHK_ExcelFile(ByVal typClassType As Type, _
                                       ByVal strOrgExcelName As String, _
                                       ByVal strExcelName As String) As Returns
        ' Holds the reason shown to the user. If CheckFileUsing itself throws, it is still empty
        ' when the Catch reads it.
        Dim strMsg As String = String.Empty

        ' Each failed check throws with its own message, so every failure shares one Catch. That
        ' Catch shows FILE_NOT_FOUND with the reason and program name, logs the exception and
        ' returns RetBatError. The checks run in order, so only the first failing condition is
        ' reported.
        Try
            'EXCELアプリケーション存在チェック

            If typClassType Is Nothing Then
                strMsg = "Excelアプリケーションが認識できません。"
                Throw New Exception(strMsg)
            End If

            'ファイル存在チェック

            '原本EXCELファイル（テンプレートファイル）存在チェック
            If File.Exists(strOrgExcelName) = False Then
                '原本EXCELファイル（テンプレートファイル）が存在しない場合は例外エラー
                strMsg = "原本EXCELファイルが存在しません。"
                Throw New Exception(strMsg)
            End If

            '原本EXCELファイル（テンプレートファイル）使用中チェック
            If PobjEXCEL.CheckFileUsing(strOrgExcelName) Then
                strMsg = "原本EXCELファイルが使用中です。"
                Throw New Exception(strMsg)
            End If
            '作成EXCELファイル使用中チェック
            If PobjEXCEL.CheckFileUsing(strExcelName) Then
                strMsg = "出力EXCELファイルが使用中です。"
                Throw New Exception(strMsg)
            End If

        Catch ex As Exception
            SysMsg.MessageID = SysMsg.ID.FILE_NOT_FOUND
            SysMsg.MessageItem1 = strMsg
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            '例外が発生したことをログファイルにするためオプションのフラグをTrueに変更
            Common.OutAppLog(ex)
            Return Returns.RetBatError
        End Try
        Return Returns.RetNormal
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     EXCELシートに事務ヘッダー部をセット</summary>
    ''' <param name="objSheet">       (INP)  セット先EXCELシート</param>
    ''' <param name="objヘッダー">     (INP)  ヘッダー情報</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Sub_Set_ヘッダー(ByVal objSheet As Object, _
                                  ByVal objヘッダー As clsヘッダー)

        Dim objRange As Object           'セルレンジ
        Dim strGengo As String = String.Empty
        Dim str元号頭文字 As String = String.Empty
        Dim int年 As Integer = 0
        Dim str干支 As String = String.Empty

        '各事務ページでの項目の設定
        '作成日の和暦情報の取得
        Call Calendar.Get和暦情報(Date.Today, strGengo, str元号頭文字, int年, str干支)
        Try
            '作成日
            objRange = objSheet.Range("J1")
            ' The leading apostrophe makes Excel keep the text as typed instead of parsing it as a
            ' date. The text is era name, era year, 年, month, 月, day, 日, with numbers formatted
            ' "0" so there is no zero padding. J1 is written only on the first page.
            objRange.Value = "'" & strGengo & int年.ToString("0") & "年" & Date.Today.Month.ToString("0") & "月" & Date.Today.Day.ToString("0") & "日"
        Finally
            '参照解放
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     EXCELシートに学校別　未配達状況表@のタイトル・集計日・明細表をセット</summary>
    ''' <param name="objSheet">       (INP)  セット先EXCELシート</param>
    ''' <param name="dttData">        (INP)  データテーブルクラス</param>
    ''' <param name="objヘッダー">     (INP)  ヘッダー情報</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Sub_Set_明細1(ByVal objSheet As Object, _
                             ByVal dttData As DataTable, _
                             ByVal objヘッダー As clsヘッダー)

        ' The 12 entries map in order onto sheet columns B to M, since details start at column 2;
        ' for example, index 1 使用日 lands in C and index 6 数量_整数部 in H. An empty name, or a name
        ' the table lacks, leaves its column blank.
        Dim arr列名() As String = {"", "使用日", "物資コード", "品名", "", "規格名", "数量_整数部", "数量_小数部", "単位" _
                                   , "", "", ""}
        '項目列数分のオブジェクト配列を作成
        Dim arrData(CintMeisaiRowNum - 1, arr列名.Length - 1) As Object
        'ページ数
        Dim int出力ページ As Integer = 0
        '明細表示行
        Dim int現行数 As Integer = 0
        '前データの分類コード項目内容保存
        Dim str前分類コード As String = "ERROR"
        '学校名共同調理場名
        Dim str分類名 As String = String.Empty

        ' Each row goes into arrData. Before a row is added, the buffered page is flushed when 18
        ' rows are already held, or when the row's trimmed classification code differs from the
        ' previous row's; the "ERROR" start value stops the first row from causing a break.
        ' Example: codes A, A, B give page 0 with two rows and start page 1 at B. Twenty rows all
        ' coded A give 18 rows on page 0 and 2 on page 1.
        For Each dtrDR As DataRow In dttData.Rows

            '明細の最大行数を超えていた場合
            '前データの分類コード項目内容が"ERROR"または、現データの分類コード項目内容が前データの分類コード項目内容と一致しない場合に改ページ
            If int現行数 = CintMeisaiRowNum Or (SysValope.ObjToStr(dtrDR("分類コード")).TrimEnd() <> str前分類コード And str前分類コード <> "ERROR") Then
                'ページの頭項目をセット
                Call Sub_Set_ページ(objSheet, int出力ページ, str分類名, dttData.Rows(0))
                'データ行をセット
                Call Sub_Set_明細データ(objSheet, int出力ページ, arrData)
                '明細データ配列をクリア
                ReDim arrData(CintMeisaiRowNum - 1, arr列名.Length - 1)
                ' The ReDim just above replaced the buffer with an all-Nothing array. Unused rows
                ' of the next page are therefore written as blank cells instead of repeating the
                ' previous page. The page counter sets the 25-row offset used by both page
                ' routines.
                int出力ページ += 1
                int現行数 = 0
            End If
            '該当行のデータをセット
            For intカラムCnt As Integer = 0 To arr列名.Length - 1
                Dim str列名 As String = arr列名(intカラムCnt)
                If str列名 <> String.Empty Then
                    If dttData.Columns.Contains(str列名) Then
                        '列名が見つかった場合
                        arrData(int現行数, intカラムCnt) = dtrDR(str列名).ToString
                    End If
                End If
            Next
            ' Saved after the break check, trimmed like the value it is compared with.
            str前分類コード = SysValope.ObjToStr(dtrDR("分類コード")).TrimEnd()
            ' Updated only after the break check, so at a flush this still holds the name from the
            ' last row of the page being written, not from the row that starts the next one.
            str分類名 = SysValope.ObjToStr(dtrDR("分類名"))
            ' When this reaches 18, the next row's check flushes the page. The last page is
            ' written after the loop, and only if buffer row 0 has its 使用日 column set; DBNull
            ' becomes an empty string there, not Nothing.
            int現行数 += 1
        Next
        '表示されていない行があればここで表示する
        '一行目が初期値でないとき表示する
        If arrData(0, 1) IsNot Nothing Then
            'ページの頭項目をセット
            Call Sub_Set_ページ(objSheet, int出力ページ, str分類名, dttData.Rows(0))
            'データ行をセット
            Call Sub_Set_明細データ(objSheet, int出力ページ, arrData)
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     EXCELシートに学校別　未配達状況表@のタイトル・集計日・明細表をセット</summary>
    ''' <param name="objSheet">       (INP)  セット先EXCELシート</param>
    ''' <param name="dttData">        (INP)  データテーブルクラス</param>
    ''' <param name="objヘッダー">     (INP)  ヘッダー情報</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Sub_Set_明細2(ByVal objSheet As Object, _
                             ByVal dttData As DataTable, _
                             ByVal objヘッダー As clsヘッダー)

        ' Same column layout and buffering as Sub_Set_明細1.
        Dim arr列名() As String = {"", "使用日", "物資コード", "品名", "", "規格名", "数量_整数部", "数量_小数部", "単位" _
                                   , "", "", ""}
        '項目列数分のオブジェクト配列を作成
        Dim arrData(CintMeisaiRowNum - 1, arr列名.Length - 1) As Object
        'ページ数
        Dim int出力ページ As Integer = 0
        '明細表示行
        Dim int現行数 As Integer = 0
        '前データの分類コード項目内容保存
        Dim str前分類コード As String = "ERROR"
        '前データの物資コード項目内容保存
        Dim str前物資コード As String = "ERROR"
        '学校名共同調理場名
        Dim str分類名 As String = String.Empty

        ' Breaks as in Sub_Set_明細1, and also whenever the item code changes, so a page holds rows
        ' of a single classification and item code. Here both codes are compared as returned by
        ' ObjToStr, without TrimEnd. Example: item codes X, X, Y put Y on a new page even when the
        ' classification is unchanged.
        For Each dtrDR As DataRow In dttData.Rows

            '明細の最大行数を超えていた場合
            '前データの分類コード項目内容が"ERROR"または、現データの分類コード項目内容が前データの分類コード項目内容と一致しない場合に改ページ
            If int現行数 = CintMeisaiRowNum _
                Or (SysValope.ObjToStr(dtrDR("分類コード")) <> str前分類コード And str前分類コード <> "ERROR") _
                Or (SysValope.ObjToStr(dtrDR("物資コード")) <> str前物資コード And str前物資コード <> "ERROR") Then

                'ページの頭項目をセット
                Call Sub_Set_ページ(objSheet, int出力ページ, str分類名, dttData.Rows(0))
                'データ行をセット
                Call Sub_Set_明細データ(objSheet, int出力ページ, arrData)
                '明細データ配列をクリア
                ReDim arrData(CintMeisaiRowNum - 1, arr列名.Length - 1)
                int出力ページ += 1
                int現行数 = 0
            End If
            '該当行のデータをセット
            For intカラムCnt As Integer = 0 To arr列名.Length - 1
                Dim str列名 As String = arr列名(intカラムCnt)
                If str列名 <> String.Empty Then
                    If dttData.Columns.Contains(str列名) Then
                        '列名が見つかった場合
                        arrData(int現行数, intカラムCnt) = dtrDR(str列名).ToString
                    End If
                End If
            Next
            str前分類コード = SysValope.ObjToStr(dtrDR("分類コード"))
            str分類名 = SysValope.ObjToStr(dtrDR("分類名"))
            ' Both previous codes are saved after the break check, ready for the next row's
            ' comparison.
            str前物資コード = SysValope.ObjToStr(dtrDR("物資コード"))
            int現行数 += 1
        Next
        '表示されていない行があればここで表示する
        '一行目が初期値でないとき表示する
        If arrData(0, 1) IsNot Nothing Then
            'ページの頭項目をセット
            Call Sub_Set_ページ(objSheet, int出力ページ, str分類名, dttData.Rows(0))
            'データ行をセット
            Call Sub_Set_明細データ(objSheet, int出力ページ, arrData)
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     EXCELシートにページ単位の項目を出力する</summary>
    ''' <param name="objSheet">       (INP)  セット先EXCELシート</param>
    ''' <param name="intPage">        (INP)  ページ数</param>
    ''' <param name="str分類名">     (INP)  分類名</param>
    ''' <param name="dtrDR">          (INP)  ＤＢレコードクラス</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Sub_Set_ページ(ByVal objSheet As Object, _
                              ByVal intPage As Integer, _
                              ByVal str分類名 As String, _
                              ByVal dtrDR As DataRow)

        Dim objRange As Object
        Dim objRange2 As Object 'レンジの取得とデータ設定の為
        Dim intLine As Integer           'ライン数
        Dim intLineE As Integer          '終了ライン数
        Dim strGengo As String = String.Empty
        Dim str元号頭文字 As String = String.Empty
        Dim int年 As Integer = 0
        Dim str干支 As String = String.Empty

        Dim dt対象年月度 As Date
        ' If 対象年月度 cannot be converted to a date, the constant CdtmErr_日付 is used, so the era
        ' lookup below always receives a value.
        If SysValope.ObjTryToDate(dtrDR("対象年月度"), dt対象年月度) <> Returns.RetNormal Then
            dt対象年月度 = CdtmErr_日付
        End If
        Call Calendar.Get和暦情報(dt対象年月度, strGengo, str元号頭文字, int年, str干支)

        '複写元行番号が計算された場合は最初に行をコピー
        If intPage > 0 Then
            ' Page n spans rows 25n+1 to 25n+25. For page 1, rows 1:25 are copied to start at row
            ' 26, bringing the template heading, its formats and the J1 date. Page 0 is never
            ' copied because it is the source area itself.
            intLine = CintPageRowNum * intPage + 1
            Try
                objRange = objSheet.Rows("1:" & CintPageRowNum.ToString)
                objRange2 = objSheet.Rows(intLine.ToString & ":" & intLine.ToString)
                objRange.Copy(objRange2)
            Finally
                '参照解放
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange2)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objRange)
                Catch ex As Exception
                End Try
            End Try
        End If
        '１ページ目以降は集計月と最初のヘッダーをコピーする そのうえでクリアされてしまった項目をセットする
        'ヘッダーをクリア
        intLine = CintPageRowNum * intPage + CintMeisaiTopRow
        ' The copy also brings over page 0's detail values, so rows 25n+8 to 25n+25 are cleared;
        ' for page 1 that is rows 33 to 50. ClearContents removes values but keeps formatting.
        intLineE = CintPageRowNum * intPage + CintPageRowNum
        Try
            objRange = objSheet.Rows(intLine.ToString & ":" & intLineE.ToString)
            objRange.ClearContents()
        Finally
            '参照解放
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try

        '集計月クリア後再表示
        intLine = CintPageRowNum * intPage + 2
        Try
            objRange = objSheet.Range("B" & intLine.ToString)
            ' Cell B at row 25n+2 gets the era year and month of 対象年月度 followed by 月分, stored as
            ' text by the leading apostrophe.
            objRange.Value = "'" & strGengo & int年.ToString("0") & "年" & dt対象年月度.Month.ToString("0") & "月分"
        Finally
            '参照解放
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try

        '各事務ページでの項目の設定
        intLine = CintPageRowNum * intPage + 2
        Try
            objRange = objSheet.Range("E" & intLine.ToString)
            ' The classification name goes to column E on the same row. The school name goes to H
            ' at row 25n+3 and the school code to K at row 25n+5, for example H28 and K30 on page
            ' 1.
            objRange.Value = str分類名.TrimEnd()
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try

        intLine = CintPageRowNum * intPage + 3
        Try
            objRange = objSheet.Range("H" & intLine.ToString)
            ' dtrDR is the first row of the table in every call from both detail routines, so the
            ' school name and code, like the target month, are the same on every page.
            objRange.Value = SysValope.ObjToStr(dtrDR("学校名共同調理場名")).TrimEnd()
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try
        intLine = CintPageRowNum * intPage + 5
        Try
            objRange = objSheet.Range("K" & intLine.ToString)
            objRange.Value = SysValope.ObjToStr(dtrDR("学校コード")).TrimEnd()
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     EXCELシートに配送表データを出力する</summary>
    ''' <param name="objSheet">       (INP)  セット先EXCELシート</param>
    ''' <param name="intPage">        (INP)  ページ数</param>
    ''' <param name="objSet明細DT">    (INP)  明細のデータ</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Sub_Set_明細データ(ByVal objSheet As Object, _
                                  ByVal intPage As Integer, _
                                  ByVal objSet明細DT As Object(,))

        Dim objRangeCells As Object
        Dim objRangePut As Object 'レンジの取得とデータ設定の為
        Dim objStartCell As Object   'レンジの始点
        Dim objEndCell As Object     'レンジの終点
        Dim intCell As Integer       '列数
        Dim intLine As Integer       '行数
        Try
            'データの配列をそのままセルにコピーするとき　開始位置のセルと終了位置のセルを指定して範囲を作る必要がある
            intCell = CintMeisaiLeftCol
            ' For page n the block starts at column B, row 25n+8, and spans 18 rows and as many
            ' columns as the array has. With 12 columns it covers B to M, so page 1 fills B33:M50.
            ' The array shape must match this range for the single Value assignment.
            intLine = intPage * CintPageRowNum + CintMeisaiTopRow
            objRangeCells = objSheet.Cells()
            '開始位置の設定
            objStartCell = objRangeCells(intLine, intCell)
            objEndCell = objRangeCells((intLine + CintMeisaiRowNum) - 1, (intCell + objSet明細DT.GetLength(1)) - 1)
            objRangePut = objSheet.Range(objStartCell, objEndCell)
            '範囲にコピー
            objRangePut.Value = objSet明細DT
            'コピーが完了すれば後処理
        Finally
            '参照解放（エラーが起きても無視して終了）
            Try
                ' Released roughly in reverse order of acquisition, each in its own Try, so one
                ' failing release does not skip the rest.
                PobjEXCEL.Fnc_Release_Object(objRangePut)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objStartCell)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objEndCell)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objRangeCells)
            Catch ex As Exception
            End Try
        End Try
    End Sub

#Region "エラー量チェック"

    ''' <summary>
    ''' Fallback used by Sub_Set_ページ when 対象年月度 is not a valid date; the era, year and month printed
    ''' on that page then come from this constant.
    ''' </summary>
    Private Const CdtmErr_日付 As Date = #1/1/1900#
#End Region

#End Region

#Region "内部処理定数"

#Region "データテーブル列名"
    ''' <summary>
    ''' データテーブルの列名
    ''' </summary>
    ''' <remarks></remarks>
    Private Class DT列名
        Public Const 対象年月度 As String = "対象年月度"
        Public Const 学校名共同調理場名 As String = "学校名共同調理場名"
        Public Const 学校コード As String = "学校コード"
    End Class
#End Region

#End Region

    ''' <summary>
    ''' 追加ヘッダーデータクラス（ヘッダーで必要な項目を渡す）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clsヘッダー

    End Class

End Class
