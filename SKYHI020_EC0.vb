''' <summary>
''' SKYHI020 週間献立予定表 EXCEL編集クラス
''' </summary>
''' <remarks>
''' 原本のシートは 1 行目が表題、2～3 行目が週の見出し（週、列名）、4 行目が明細行の書式。
''' 週ごとに見出しと明細行を原本の下へ写して書き、最後に原本の 2～4 行目を消す。
''' </remarks>
Public Class SKYHI020_EC0
    Implements IDisposable

#Region " 定数の宣言 "

    ''' <summary>作成年月の列（1 行目）</summary>
    Private Const CstrCell作成年月 As String = "E1"
    ''' <summary>試案コード・対象区分の列（1 行目、作成年月の左）</summary>
    Private Const CstrCell試案対象 As String = "D1"
    ''' <summary>原本の週見出しの行（週・列名の 2 行）</summary>
    Private Const CstrRows週見出し As String = "2:3"
    ''' <summary>原本の明細行</summary>
    Private Const CintMeisaiRow As Integer = 4
    ''' <summary>出力の開始行（原本の行の下）</summary>
    Private Const CintOutTopRow As Integer = 5
    ''' <summary>明細の列数（日付・曜日・料理名・食品名・購入先）</summary>
    Private Const CintMeisaiColNum As Integer = 5

    ''' <summary>
    ''' Sunday comes first because DayOfWeek numbers Sunday as 0, so Substring(DayOfWeek, 1) picks
    ''' the weekday character; for example, Wednesday (3) gives the fourth character.
    ''' </summary>
    Private Const CstrYobi As String = "日月火水木金土"

#End Region

#Region " 変数の宣言 "

    ''' <summary>EXCELファイル編集クラス</summary>
    Private PobjEXCEL As New ItsEditFile.Excel

    ''' <summary>
    ''' Set on the first Dispose call so that later calls do not release PobjEXCEL a second time.
    ''' </summary>
    Private disposedValue As Boolean = False

#End Region

#Region " コンストラクタ "

    Public Sub New()
        Call Initialize()
    End Sub

    Private Sub Initialize()
    End Sub

#End Region

#Region "SysでGC処理をするためのルーチン"
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' PobjEXCEL is released only on the explicit Dispose path (disposing = True).
                PobjEXCEL.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Cleanup has already run, so the runtime is told to skip finalization of this object.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region " メソッド "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     原本をコピーし、その月の献立を週ごとに書いて保存し、開く。</summary>
    ''' <param name="objヘッダー">   (INP)  作成条件</param>
    ''' <param name="dttData">       (INP)  献立のある日（献立日の順）</param>
    ''' <param name="dttData_詳細">  (INP)  日ごとの料理と食品（献立日・料理順・食品順の順）</param>
    ''' <returns>
    '''     <para>R_OK:作成した</para>
    '''     <para>R_CANCEL:原本・出力ファイルのエラー（メッセージ表示済、作成なし）</para>
    '''     <para>R_FAIL:例外エラー発生</para>
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Public Function Export(ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable, ByVal dttData_詳細 As DataTable) As ItsAppBase.SysConst.Returns
        Dim strFile_Moto As String                                      '原本EXCELファイル
        Dim strFile As String                                           '出力EXCELファイル
        Dim typClassType As System.Type
        Dim objAPP As Object = Nothing
        Dim objWORKBOOKS As Object = Nothing
        Dim objFileEXCEL As Object = Nothing
        Dim objSheets As Object = Nothing
        Dim objシート As Object = Nothing
        Dim objRANGE As Object = Nothing

        Try
            strFile_Moto = System.IO.Path.Combine(ItsAppBase.Common.FilePath, ItsAppBase.Common.v8ExcelOrgName)
            strFile = System.IO.Path.Combine(ItsAppBase.Common.KONPath, ItsAppBase.Common.v8ExcelName)
            typClassType = CreateObject("Excel.Application").GetType()

            ''' 初期処理
            If PobjEXCEL.StartUp <> ItsAppBase.SysConst.Returns.R_OK Then
                ' Nothing has been copied or opened yet, so returning here leaves no file behind.
                Return ItsAppBase.SysConst.Returns.R_FAIL
            End If

            ''' 拡張子のチェック
            Dim strExcelFileExtension As String = PobjEXCEL.ExcelFileExtension
            ' Path.GetExtension includes the leading dot and only the file side is lower-cased, so
            ' the match works only when ExcelFileExtension has that same form. For example, with
            ' ".xlsx" a name ending in ".xls" is rebuilt as the same base name plus ".xlsx".
            If System.IO.Path.GetExtension(strFile_Moto).ToLower <> strExcelFileExtension Then
                strFile_Moto = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(strFile_Moto), System.IO.Path.GetFileNameWithoutExtension(strFile_Moto) & strExcelFileExtension)
            End If
            If System.IO.Path.GetExtension(strFile).ToLower <> strExcelFileExtension Then
                strFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(strFile), System.IO.Path.GetFileNameWithoutExtension(strFile) & strExcelFileExtension)
            End If

            ' 原本・出力ファイルのチェック（メッセージはチェック側で表示）
            If Fnc_CHK_ExcelFile(typClassType, strFile_Moto, strFile) <> ItsAppBase.SysConst.Returns.R_OK Then
                ' Fnc_CHK_ExcelFile has already shown its own message, so R_CANCEL tells the
                ' caller not to report the failure again.
                Return ItsAppBase.SysConst.Returns.R_CANCEL
            End If

            ' 出力先フォルダ
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strFile)) Then
                ' The folder has to exist before File.Delete runs, because File.Delete throws when
                ' the folder is missing but does nothing when only the file is missing.
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strFile))
            End If
            System.IO.File.Delete(strFile)                              ' 出力先のファイル削除
            ' The output always starts as a fresh copy of the template, so any rows left from an
            ' earlier run are gone.
            System.IO.File.Copy(strFile_Moto, strFile, True)            ' 原本をコピー

            Try
                objAPP = System.Activator.CreateInstance(typClassType)
                objWORKBOOKS = objAPP.Workbooks
                objFileEXCEL = objWORKBOOKS.Open(strFile)
                objSheets = objFileEXCEL.Worksheets
                ' Screen updating is turned off while rows are copied one at a time. The inner
                ' Finally turns it back on even if writing fails.
                objAPP.ScreenUpdating = False
                Try
                    objシート = objSheets.Item(ItsAppBase.Common.v8ExcelSheetName)
                    objシート.Select()

                    ' The title row is written first. The week blocks start at row 5, below the
                    ' template rows that later steps copy from.
                    Call Sub_Set_ヘッダー(objシート, objヘッダー)
                    Call Sub_Set_週(objシート, objヘッダー, dttData, dttData_詳細)

                    ' 原本の見出し・明細行を消す（出力は 2 行目からになる）
                    objRANGE = objシート.Rows("2:" & CintMeisaiRow.ToString)
                    objRANGE.Delete()
                    PobjEXCEL.Fnc_Release_Object(objRANGE)

                    ' Selecting A1 makes the saved workbook open at the top of the sheet.
                    objRANGE = objシート.Range("A1")
                    objRANGE.Select()
                Finally
                    objAPP.ScreenUpdating = True
                End Try

                ' 上書き保存
                If PobjEXCEL.ExcelSaveAs(objAPP, objFileEXCEL, strFile) <> ItsAppBase.SysConst.Returns.R_OK Then
                    ' Returning here still runs the outer Finally, so Excel is closed before
                    ' R_FAIL reaches the caller.
                    Return ItsAppBase.SysConst.Returns.R_FAIL
                End If
            Finally
                '参照解放（エラーが起きても無視して終了）
                Try
                    ' Objects are released from innermost to outermost. Each release has its own
                    ' Try, so one failure does not stop the later steps from quitting Excel.
                    PobjEXCEL.Fnc_Release_Object(objRANGE)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objシート)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objSheets)
                Catch ex As Exception
                End Try
                Try
                    objFileEXCEL.Close(False)
                    PobjEXCEL.Fnc_Release_Object(objFileEXCEL)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objWORKBOOKS)
                Catch ex As Exception
                End Try
                Try
                    ' If objAPP was never created, this throws and the error is swallowed, so
                    ' cleanup still finishes.
                    objAPP.Quit()
                    PobjEXCEL.Fnc_Release_Object(objAPP)
                Catch ex As Exception
                End Try
            End Try
        Catch ex As Exception
            ' This catches failures from writing the rows as well, and runs only after the inner
            ' Finally has released Excel. The user sees the target method, source and message, and
            ' the error is also logged.
            ItsAppBase.SysMsg.MessageID = ItsAppBase.SysMsg.ID.EXCEPTION_ERR
            ItsAppBase.SysMsg.MessageItem1 = ex.TargetSite.ToString() & ItsAppBase.SysConst.Chars.CrLf & ex.Source & ItsAppBase.SysConst.Chars.CrLf & ex.Message
            ItsAppBase.SysMsg.MessageItem2 = "例外発生"
            ItsAppBase.SysMsg.MessageDsp()
            ItsAppBase.Common.OutAppLog(ex)
            Return ItsAppBase.SysConst.Returns.R_FAIL
        End Try
        ' 作成したファイルを開く
        PobjEXCEL.FileStart(strFile)
        Return ItsAppBase.SysConst.Returns.R_OK
    End Function

    ''' <summary>
    '''     EXCEL出力前チェック（原本の有無、原本・出力ファイルの使用中）</summary>
    Private Function Fnc_CHK_ExcelFile(ByVal typClassType As System.Type, ByVal strOrgExcelName As String, ByVal strExcelName As String) As ItsAppBase.SysConst.Returns
        Dim strErr As String = String.Empty
        Try
            ' Each check throws with its own text, so only the first failing condition is reported
            ' and the later checks are skipped.
            If typClassType Is Nothing Then
                strErr = "Excelアプリケーションが認識できません。"
                Throw New Exception(strErr)
            End If
            If System.IO.File.Exists(strOrgExcelName) = False Then
                strErr = "原本EXCELファイルが存在しません。"
                Throw New Exception(strErr)
            End If
            If PobjEXCEL.CheckFileUsing(strOrgExcelName) = True Then
                strErr = "原本EXCELファイルが使用中です。"
                Throw New Exception(strErr)
            End If
            If PobjEXCEL.CheckFileUsing(strExcelName) = True Then
                strErr = "出力EXCELファイルが使用中です。"
                Throw New Exception(strErr)
            End If
        Catch ex As Exception
            ' The same message ID is used for all four conditions; only MessageItem1 tells them
            ' apart. If CheckFileUsing itself throws, strErr is still empty.
            ItsAppBase.SysMsg.MessageID = ItsAppBase.SysMsg.ID.FILE_NOT_FOUND
            ItsAppBase.SysMsg.MessageItem1 = strErr
            ItsAppBase.SysMsg.MessageItem2 = ItsAppBase.Common.ProgramName
            ItsAppBase.SysMsg.MessageDsp()
            ItsAppBase.Common.OutAppLog(ex)
            ' Export turns this R_FAIL into R_CANCEL, because the message has already been shown
            ' here.
            Return ItsAppBase.SysConst.Returns.R_FAIL
        End Try
        Return ItsAppBase.SysConst.Returns.R_OK
    End Function

    ''' <summary>
    '''     表題行に試案コード・対象区分と作成年月をセット</summary>
    Private Sub Sub_Set_ヘッダー(ByVal objSheet As Object, ByVal objヘッダー As clsヘッダー)
        Dim objRange As Object = Nothing
        Try
            objRange = objSheet.Range(CstrCell作成年月)
            ' The leading apostrophe makes Excel store the text as typed instead of converting it
            ' to a date. For example, month 4 ends the text with "年4月".
            objRange.Value = "'" & objヘッダー.作成年.ToString & "年" & objヘッダー.作成月.ToString & "月"
            PobjEXCEL.Fnc_Release_Object(objRange)
            objRange = objSheet.Range(CstrCell試案対象)
            ' A full-width space separates the two parts. Both values are written with plain
            ' ToString, without padding.
            objRange.Value = "試案 " & objヘッダー.試案コード.ToString & "　対象 " & objヘッダー.対象区分.ToString
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    '''     献立のある日を週（月曜から）ごとにまとめ、週の見出しとその日々の明細を書く。
    '''     週は暦で数える（その月の 1 日を含む週が第1週）。書いた週と週の間は 1 行あける。</summary>
    Private Sub Sub_Set_週(ByVal objSheet As Object, ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable, ByVal dttData_詳細 As DataTable)
        ' Writing starts below the template rows 2 to 4, so copying never overwrites its own
        ' source.
        Dim intRow As Integer = CintOutTopRow
        Dim int書いた週 As Integer = 0
        Dim intIndex As Integer = 0
        ' Week numbers are counted from the Monday on or before day 1 of the target month. A date
        ' outside 1 to 12 for the month makes New Date throw, and Export catches it.
        Dim dtm第1週月曜 As Date = Fnc_Get_月曜(New Date(objヘッダー.作成年, objヘッダー.作成月, 1))

        ' dttData must be in date order: days are grouped only while consecutive rows share a
        ' Monday. An empty table writes no weeks at all.
        Do While intIndex < dttData.Rows.Count
            ' この週（月曜～日曜）の日を集める
            Dim dtm月曜 As Date = Fnc_Get_月曜(CDate(dttData.Rows(intIndex)("献立日")))
            Dim lst日 As New List(Of Date)
            Do While intIndex < dttData.Rows.Count AndAlso Fnc_Get_月曜(CDate(dttData.Rows(intIndex)("献立日"))) = dtm月曜
                lst日.Add(CDate(dttData.Rows(intIndex)("献立日")))
                intIndex += 1
            Loop

            int書いた週 += 1
            ' A blank row is left between weeks, but not before the first week.
            If int書いた週 > 1 Then intRow += 1
            ' For example, a week whose Monday is 15 days after the first Monday gives 15 \ 7 + 1
            ' = 3, which is week 3. Weeks with no menu days are skipped, but the numbers stay
            ' calendar-based.
            Dim int週 As Integer = (dtm月曜 - dtm第1週月曜).Days \ 7 + 1
            ' The range shows the first and last menu days found in that week, not its Monday and
            ' Sunday.
            Call Sub_Set_週見出し(objSheet, intRow, "第" & int週.ToString & "週（" & Fnc_Get_日付(lst日(0)) & "～" & Fnc_Get_日付(lst日(lst日.Count - 1)) & "）")
            ' The heading takes two rows: the week line and the column-name line.
            intRow += 2

            For Each dtm日 As Date In lst日
                Dim blnFirst As Boolean = True
                Dim int前料理順 As Integer = -1
                ' The whole detail table is scanned for each day, so details need not be grouped
                ' by date. Within a day, though, they must be in dish order for the dish-name
                ' suppression to work.
                For Each dtr As DataRow In dttData_詳細.Rows
                    If CDate(dtr("献立日")) <> dtm日 Then Continue For
                    ' A new array is made for each row, so cells not set here stay Nothing and are
                    ' written blank. The 1×5 shape lets one Value assignment fill columns A to E.
                    Dim obj明細(0, CintMeisaiColNum - 1) As Object
                    If blnFirst Then
                        ' The date and weekday appear only on the day's first row. The apostrophe
                        ' stops Excel from turning a value like "4/8" into a date.
                        obj明細(0, 0) = "'" & Fnc_Get_日付(dtm日)
                        obj明細(0, 1) = CstrYobi.Substring(dtm日.DayOfWeek, 1)
                    End If
                    ' 料理名は料理の最初の食品の行だけ
                    If ItsAppBase.SysValope.ObjToInt(dtr("料理順")) <> int前料理順 Then
                        obj明細(0, 2) = Fnc_Get_名前(dtr, "料理名", objヘッダー.漢字表示)
                    End If
                    obj明細(0, 3) = Fnc_Get_名前(dtr, Fnc_Get_食品名列(objヘッダー.食品名表示区分), objヘッダー.漢字表示)
                    If objヘッダー.購入先印字 Then
                        ' When 購入先印字 is False, column E stays blank.
                        obj明細(0, 4) = ItsAppBase.SysValope.ObjToStr(dtr("購入先")).TrimEnd()
                    End If
                    Call Sub_Set_明細行(objSheet, intRow, obj明細)
                    intRow += 1
                    blnFirst = False
                    int前料理順 = ItsAppBase.SysValope.ObjToInt(dtr("料理順"))
                Next
                ' 明細の無い日も日付の行は出す
                If blnFirst Then
                    Dim obj明細(0, CintMeisaiColNum - 1) As Object
                    obj明細(0, 0) = "'" & Fnc_Get_日付(dtm日)
                    obj明細(0, 1) = CstrYobi.Substring(dtm日.DayOfWeek, 1)
                    Call Sub_Set_明細行(objSheet, intRow, obj明細)
                    intRow += 1
                End If
            Next
        Loop
    End Sub

    ''' <summary>
    '''     原本の週見出し（2 行）を intRow へ写し、週の表示をセット</summary>
    Private Sub Sub_Set_週見出し(ByVal objSheet As Object, ByVal intRow As Integer, ByVal str週 As String)
        Dim objRange As Object = Nothing
        Dim objDest As Object = Nothing
        Try
            ' Both template heading rows are copied with their formatting, and the caller advances
            ' intRow by 2 afterwards.
            objRange = objSheet.Rows(CstrRows週見出し)
            objDest = objSheet.Rows(intRow.ToString & ":" & intRow.ToString)
            objRange.Copy(objDest)
            PobjEXCEL.Fnc_Release_Object(objRange)
            objRange = objSheet.Cells(intRow, 1)
            ' The week label goes in column A of the first copied row, replacing whatever text the
            ' template had there.
            objRange.Value = str週
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objDest)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    '''     原本の明細行を intRow へ写し、1 行分の値をセット</summary>
    Private Sub Sub_Set_明細行(ByVal objSheet As Object, ByVal intRow As Integer, ByVal obj明細 As Object(,))
        Dim objRange As Object = Nothing
        Dim objDest As Object = Nothing
        Dim objStartCell As Object = Nothing
        Dim objEndCell As Object = Nothing
        Try
            objRange = objSheet.Rows(CintMeisaiRow.ToString & ":" & CintMeisaiRow.ToString)
            objDest = objSheet.Rows(intRow.ToString & ":" & intRow.ToString)
            ' Copying the whole template row brings over borders and formats before the values are
            ' written.
            objRange.Copy(objDest)
            PobjEXCEL.Fnc_Release_Object(objRange)
            objStartCell = objSheet.Cells(intRow, 1)
            objEndCell = objSheet.Cells(intRow, CintMeisaiColNum)
            ' The range is exactly columns 1 to CintMeisaiColNum, so it matches the second
            ' dimension of obj明細.
            objRange = objSheet.Range(objStartCell, objEndCell)
            objRange.Value = obj明細
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objDest)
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
        End Try
    End Sub

    ''' <summary>
    '''     食品名表示区分（0:略名 1:食品名 2:発注用食品名）の列名</summary>
    Private Function Fnc_Get_食品名列(ByVal int食品名表示区分 As Integer) As String
        ' Any value other than 1 or 2, including 0, falls back to the 略名 column.
        Select Case int食品名表示区分
            Case 1
                Return "食品名"
            Case 2
                Return "発注用食品名"
            Case Else
                Return "略名"
        End Select
    End Function

    ''' <summary>
    '''     漢字表示なら列そのもの、ひらがななら「列名かな」の値</summary>
    Private Function Fnc_Get_名前(ByVal dtr As DataRow, ByVal str列名 As String, ByVal bln漢字表示 As Boolean) As String
        ' For example, "料理名" becomes "料理名かな". That column must exist in the row, or DataRow
        ' indexing throws.
        If Not bln漢字表示 Then str列名 &= "かな"
        ' TrimEnd removes trailing padding from the stored text, leaving leading spaces as they
        ' are.
        Return ItsAppBase.SysValope.ObjToStr(dtr(str列名)).TrimEnd()
    End Function

    Private Function Fnc_Get_月曜(ByVal dtm日 As Date) As Date
        ' This maps Sunday (0) to 6 days back, Monday (1) to 0 and Saturday (6) to 5, so the
        ' result is always the Monday of the same week. Dropping the time with .Date lets Monday
        ' values from different rows compare equal.
        Return dtm日.Date.AddDays(-((dtm日.DayOfWeek + 6) Mod 7))
    End Function

    Private Function Fnc_Get_日付(ByVal dtm日 As Date) As String
        ' There is no zero padding, so month 4, day 8 gives "4/8".
        Return dtm日.Month.ToString & "/" & dtm日.Day.ToString
    End Function

#End Region

    ''' <summary>
    ''' 作成条件（画面の入力）
    ''' </summary>
    Public Class clsヘッダー
        Public Property 作成年 As Integer
        Public Property 作成月 As Integer
        Public Property 試案コード As Integer
        Public Property 対象区分 As Integer
        ''' <summary>True:購入先を印字する</summary>
        Public Property 購入先印字 As Boolean
        ''' <summary>True:漢字 False:ひらがな（料理名・食品名）</summary>
        Public Property 漢字表示 As Boolean
        ''' <summary>0:略名 1:食品名 2:発注用食品名</summary>
        Public Property 食品名表示区分 As Integer
    End Class

End Class
