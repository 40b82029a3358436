' Builds an Excel workbook that lists, for each row of the summary table, the foods of that day
' with per-group quantities, unit prices and amounts, laid out as 50-row page blocks copied from a
' template at rows 1 to 50 of the first sheet. Export drives the run. For each day it reloads head
' counts with Sub_Set_数量, then Sub_Set_明細 and the two 食品情報 writers fill a column-major detail
' array and a one-row totals array. Sub_SetExcel_明細 then cuts the detail array into 39-row pages
' with header and footer. The writers share per-food state in private fields, so the order of
' calls set by Sub_Set_明細 matters.
Option Explicit On

''' <summary>
''' Owns one ItsEditFile.Excel helper, created with the instance and released by Dispose. Export,
''' the file checks, page copying and every COM release all go through that same helper.
''' </summary>
Public Class SKYM170_EC0
    Implements System.IDisposable                           'Dispose Pattern

    '' Parameter
    ''----------------------------------------------------------------------------------------
    ''----------------------------------------------------------------------------------------
    ''  定数
    ''----------------------------------------------------------------------------------------
    Private Const CintPageRowNum As Integer = 50            ' 帳票 1ページの行数
    ''' <summary>
    ''' Detail data starts two rows below this (row 11). With CintMeisaiRowNum at 39 it ends at row 49,
    ''' just above the footer row.
    ''' </summary>
    Private Const CintMeisaiTopRow As Integer = 9           ' 帳票 明細開始行　←　行数が異なる場合は、注意が必要
    Private Const CintKONMeisaiRowSu As Integer = 7         ' 帳票 コード、名称の行数
    ''' <summary>
    ''' Footer totals go on the last row of each block, so the footer of page 2 is row 150.
    ''' </summary>
    Private Const CintMeisaiFootRow As Integer = 50         ' 帳票 明細フッター行
    ''' <summary>
    ''' Detail arrays are cut into chunks of this size. Raising it without moving the start row or
    ''' the footer row would let the last detail row land on the footer row and be overwritten by
    ''' the totals.
    ''' </summary>
    Private Const CintMeisaiRowNum As Integer = 39          ' 帳票 1ページあたりの明細行数

    '' 保存用
    Public Const PstrShok90 As String = "90"

    ''----------------------------------------------------------------------------------------
    ''----------------------------------------------------------------------------------------
    ''  Local変数
    ''----------------------------------------------------------------------------------------
    ''--------------------------------------------------------------------------------------------
    ''  帳票レイアウト変数
    ''--------------------------------------------------------------------------------------------
    Private Pdec税率 As Decimal = 0
    ''' <summary>
    ''' Helper for start-up, extension lookup, in-use checks, COM release, saving and opening the
    ''' result; disposed once in Dispose(Boolean). The tax-rate field above is copied from the
    ''' header at the start of Export and read by the grade-band unit-price calculation.
    ''' </summary>
    Private PobjEXCEL As New ItsEditFile.Excel

    ''----------------------------------------------------------------------------------------
    ''----------------------------------------------------------------------------------------
    ''  Local変数
    Private PblnKYOKYU As Boolean = False
    ''' <summary>
    ''' Row-sharing memory for foods with non-zero SIMGNBKB in pattern 0. _1, _3 and _4 keep the
    ''' detail row and SIYORYO2 of target groups 1, 3 and 4; the _2 arrays keep one row and quantity
    ''' per grade band. A group-1 call clears and seeds them, then groups 3 and 4 and the band
    ''' writer compare against them to put equal quantities on one row. They are not cleared between
    ''' foods except by that group-1 call.
    ''' </summary>
    Private Pint明細_1 As Integer
    Private Pdec使用量_1 As Decimal
    Private Pint明細_2(5) As Object
    Private Pdec使用量_2(5) As Object
    ''' <summary>
    ''' Band count (6, 3 or 2) left by the last grade-band call; it bounds how many _2 entries
    ''' groups 3 and 4 compare against.
    ''' </summary>
    Private Pint学級数_2 As Integer
    Private Pint明細_3 As Integer
    Private Pdec使用量_3 As Decimal
    Private Pint明細_4 As Integer
    Private Pdec使用量_4 As Decimal

    ''----------------------------------------------------------------------------------------
    ''----------------------------------------------------------------------------------------
    ''  Local変数
    Private Pbln行追加 As Boolean = False
    ''' <summary>
    ''' Per-food slot table: up to four distinct non-zero SIYORYO1 values and the detail row each
    ''' received. Sub_Set_明細 zeroes it before every food. A later target group with the same
    ''' SIYORYO1 writes onto that slot's row instead of the current one. Indexes 0 to 3 are all that
    ''' exist.
    ''' </summary>
    Private Pobj使用料(3) As Object
    Private Pobj明細位置(3) As Object
    ''' <summary>
    ''' Last row used by the slot rows of the current food. Sub_Set_明細 moves its cursor here after
    ''' the food, so the next food starts below every slot row; zero means no slots were made.
    ''' </summary>
    Private Pint明細位置_最大 As Integer
    ''' <summary>
    ''' Set when the grade-band path ran for the current dish food; Sub_Set_明細 then keeps the cursor
    ''' where that path left it instead of jumping to the slot maximum.
    ''' </summary>
    Private flg学校供給あり As Boolean
    ''----------------------------------------------------------------------------------------
    ''----------------------------------------------------------------------------------------
    ''  Enum定義
    ''----------------------------------------------------------------------------------------
#Region "Enum定義"
    ''' <summary>
    ''' Numeric values of Excel's border, line-style and alignment constants, in a form usable with
    ''' the late-bound Object calls made in this class.
    ''' </summary>
    Private Enum XlBorderWeight '枠線種類
        xlMedium = -4138
        xlHairline = 1
        xlThin = 2
        xlThick = 4
    End Enum
    Private Enum XlBordersIndex '設定位置
        None = -1
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum
    Private Enum XlLineStyle '線種類
        xlContinuous = 1
        xlDashDot = 4
        xlDashDotDot = 5
        xlSlantDashDot = 13
        xlDash = -4115
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum
    Private Enum XlHAlign '水平位置
        xlHAlignCenter = -4108
        xlHAlignCenterAcrossSelection = 7
        xlHAlignDistributed = -4117
        xlHAlignFill = 5
        xlHAlignGeneral = 1
        xlHAlignJustify = -4130
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum
    Private Enum XlVAlign '垂直位置
        xlVAlignBottom = -4107
        xlVAlignCenter = -4108
        xlVAlignDistributed = -4117
        xlVAlignJustify = -4130
        xlVAlignTop = -4160
    End Enum
    ''' <summary>
    ''' Report settings from the caller, plus head counts that Sub_Set_数量 overwrites for each day.
    ''' Target groups 1 to 4 line up with SIMTAIKB 1 to 4 and with the four six-column blocks of the
    ''' detail array. The _牛乳除去 counts replace the plain ones for milk-removal foods, and 学年人数1 to 6
    ''' with 教員数 feed the grade-band lines of group 2.
    ''' </summary>
    Public Class clsヘッダー
        Public Property 対象名1 As String
        Public Property 対象名2 As String
        Public Property 対象名3 As String
        Public Property 対象名4 As String
        Public Property 対象人数1 As Integer
        Public Property 対象人数2 As Integer
        Public Property 対象人数3 As Integer
        Public Property 対象人数4 As Integer
        Public Property 対象人数1_牛乳除去 As Integer
        Public Property 対象人数2_牛乳除去 As Integer
        Public Property 対象人数3_牛乳除去 As Integer
        Public Property 対象人数4_牛乳除去 As Integer
        ''' <summary>
        ''' Sum of the four group counts, printed with thousands separators and the 人分 suffix in the
        ''' page header.
        ''' </summary>
        Public Property 人数合計 As Decimal
        Public Property 印刷学校名 As String
        Public Property 印刷ｾﾝﾀｰ名 As String

        ''' <summary>
        ''' Zero and non-zero take different branches in Sub_Set_明細 and in both food writers, and
        ''' 学校区分 is read with a different meaning in each branch.
        ''' </summary>
        Public Property パターン区分 As Integer
        Public Property 税率 As Decimal

        Public Property 学校コード As Integer
        Public Property 学校区分 As Integer
        Public Property 学年人数1 As Integer
        Public Property 学年人数2 As Integer
        Public Property 学年人数3 As Integer
        Public Property 学年人数4 As Integer
        Public Property 学年人数5 As Integer
        Public Property 学年人数6 As Integer
        Public Property 教員数 As Integer
        ''' <summary>
        ''' With 0, 教員数 is added to the last grade band. With 1, Sub_Set_数量 moves the teacher counts
        ''' of every group into group 4 instead.
        ''' </summary>
        Public Property 職員区分 As Integer
    End Class
#End Region

    ''' <summary>
    ''' Number formats for detail cells. Each has a positive section followed by sections holding
    ''' only a space, so a zero value prints as blank rather than 0.00. The writers below use the
    ''' same patterns as inline string literals.
    ''' </summary>
    Public Class clsフォーマット
        Public Const 正味重量 As String = "##0.00; ; ; "
        Public Const 使用量 As String = "##0.00; ; ; "
        Public Const 使用量_カッコ As String = "(@@@@@@)"
        Public Const 単価 As String = "#,0.00; ; ; "
        Public Const 総使用量 As String = "##0.00; ; ; "
        Public Const 総金額 As String = "#,##0; ; ; "
    End Class

    ''' <summary>
    ''' Fallback when SIMYMD cannot be read as a date. It is then used both for the header date text
    ''' and as the date passed to the head-count query.
    ''' </summary>
    Private Const CdtmErr_日付 As Date = #1/1/1900#

    Private disposedValue As Boolean = False

    Public Const PintKenky999 As Integer = 999         '県 999
    Public Const PintHoknjo999 As Integer = 999        '保管所 999

    Public Sub New()
        Initialize()
    End Sub

    Private Sub Initialize()
    End Sub

    ''' <summary>
    ''' The helper is released only on the first call and only when called from Dispose(); a call
    ''' with False just marks the object as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then

                PobjEXCEL.Dispose()
                ''  オブジェクト解放
                ''--------------------------
            End If
        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


    ''' <summary>
    ''' Returns ParamErr when the file checks fail and ExcelErr when the helper cannot start or the
    ''' save fails. Any exception also returns ExcelErr, after a message and a log entry. Otherwise
    ''' it returns Success. The output is rebuilt from the template on every call, so earlier edits
    ''' to the output file are lost. An empty dttDT throws at Rows(0) and ends in ExcelErr.
    ''' </summary>
    Public Function Export(ByVal objヘッダー As clsヘッダー, ByVal dttDT As DataTable _
                           , ByVal dttDT_詳細 As DataTable _
                           ) As ItsAppBase.SysConst.Returns
        Dim strFile As String                                           '出力EXCELファイル
        Dim strFile_Moto As String                                      '原本EXCELファイル

        Dim typClassType As System.Type
        Dim objFileEXCEL As Object = Nothing                            '操作するWORKBOOK

        Dim objシート As Object                                        'EXCELシート
        Dim objシート2 As Object                                       'EXCELシート
        Dim objWORKBOOKS As Object

        Dim objRANGE As Object
        Dim objRANGE2 As Object
        Dim objSheet As Object

        Try
            strFile_Moto = System.IO.Path.Combine(ItsAppBase.Common.FilePath, ItsAppBase.Common.v8ExcelOrgName)
            strFile = System.IO.Path.Combine(ItsAppBase.Common.KONPath, ItsAppBase.Common.v8ExcelName)
            ' CreateObject throws when Excel is not registered; the outer Catch handles it.
            typClassType = CreateObject("Excel.Application").GetType()                              'OFFICE EXCELがインストール済かを調べる

            ''' 初期処理
            If PobjEXCEL.StartUp <> ItsAppBase.SysConst.Returns.Success Then
                Return ItsAppBase.SysConst.Returns.ExcelErr
            End If

            ''' 拡張子のチェック
            Dim strExcelFileExtension As String
            strExcelFileExtension = PobjEXCEL.ExcelFileExtension
            ' Both paths are forced to the extension the helper reports, keeping folder and base
            ' name; for example a name ending in .xls becomes .xlsx when the helper reports .xlsx.
            ' Only the file's own extension is lower-cased before the comparison, so the reported
            ' value is compared as given.
            If System.IO.Path.GetExtension(strFile_Moto).ToLower <> strExcelFileExtension Then
                strFile_Moto = System.IO.Path.GetDirectoryName(strFile_Moto) & "\" & System.IO.Path.GetFileNameWithoutExtension(strFile_Moto) & strExcelFileExtension
            End If
            If System.IO.Path.GetExtension(strFile).ToLower <> strExcelFileExtension Then
                strFile = System.IO.Path.GetDirectoryName(strFile) & "\" & System.IO.Path.GetFileNameWithoutExtension(strFile) & strExcelFileExtension
            End If


            ' パラメータチェック
            ' OFFICE EXCELがインストール済かを調べる
            ' 原本のExcelファイルの存在チェック
            If Fnc_CHK_ExcelFile(typClassType, strFile_Moto, strFile) <> ItsAppBase.SysConst.Returns.Success Then
                ' The failing check has already been shown and logged inside Fnc_CHK_ExcelFile;
                ' here it only becomes ParamErr, before anything on disk is changed.
                Return ItsAppBase.SysConst.Returns.ParamErr
            End If

            ' 出力先フォルダの存在チェック
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strFile)) Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strFile))
            End If

            '' 前処理
            ''--------------------------------------------------------------------------------
            ''--------------------------------------------------------------------------------
            System.IO.File.Delete(strFile)                          ' 出力先のファイル削除
            ' The previous output is deleted and the template copied in its place, so every run
            ' starts from an untouched template. The in-use check on the output runs first because
            ' deleting a locked file throws.
            System.IO.File.Copy(strFile_Moto, strFile, True)            ' 原本をコピー

            ' 原本ExcelファイルのWorkBook変数を返す
            Dim objAPP As Object = New Object
            Try
                ' A fresh Excel instance is created from the type found earlier; this is the
                ' instance quit in the outer Finally.
                objAPP = System.Activator.CreateInstance(typClassType)

                objWORKBOOKS = objAPP.Workbooks
                objFileEXCEL = objWORKBOOKS.Open(strFile)             ' 変数に設定
                objSheet = objFileEXCEL.Worksheets
                ' Screen updating is off for the bulk writes and is turned back on in the inner
                ' Finally even when filling throws.
                objAPP.ScreenUpdating = False

                Try
                    ' Sheet 1 holds the template at rows 1 to 50 and receives every output page
                    ' below it.
                    objシート = objSheet.Item(1)
                    objシート.Select()
                    Dim intPage As Integer = 0
                    ' One view over all detail rows is re-filtered per day. The filter matches
                    ' detail rows whose SIMYMD equals this day's value written as text.
                    Dim dvView_明細 = New DataView(dttDT_詳細)
                    Dim dtrRow_ヘッダー As DataRow = dttDT.Rows(0)

                    ' The tax rate must be in place before any grade-band unit price is computed
                    ' inside the loop.
                    Pdec税率 = objヘッダー.税率
                    intPage += 1
                    ' Block 0 stays as the template while block 1 is prepared here. Each written
                    ' page then prepares the next one, so intPage always points at an empty copied
                    ' block when a day starts.
                    Sub_Copy_ページ(objシート, intPage)

                    For Each drDR As DataRow In dttDT.Rows
                        ' Refills the header counts for this day. Every count-based column below
                        ' reads them, so this call must come before Sub_Set_明細.
                        Sub_Set_数量(objヘッダー, drDR)
                        ' Detail array is columns by rows (31 by n) because ReDim Preserve can
                        ' only grow the last dimension, and the writers add rows one at a time.
                        ' Row 0 starts empty and is the first write position.
                        Dim obj明細(30, 0) As Object
                        ' One row of 24 total cells, four blocks of six that line up with footer
                        ' columns G to AD. It is created fresh per day, so totals never carry over
                        ' between days.
                        Dim obj明細計(0, 23) As Object
                        Dim dt献立別 As DataTable
                        dvView_明細.RowFilter = "SIMYMD = '" & drDR("SIMYMD").ToString & "'"
                        dt献立別 = dvView_明細.ToTable
                        Sub_Set_明細(objヘッダー, dt献立別, obj明細, obj明細計)

                        ' Writes this day as one or more pages and advances intPage past them,
                        ' leaving a spare copied block after the last one.
                        Sub_SetExcel_明細(objシート, drDR, objヘッダー, obj明細, intPage, obj明細計)
                    Next
                    ' The spare block after the last page is deleted first. Deleting template
                    ' block 0 afterwards shifts every page up by 50 rows, so swapping the two
                    ' calls would delete a real page instead of the spare.
                    Sub_Delete_ページ(objシート, intPage)
                    Sub_Delete_ページ(objシート, 0)

                    objシート = objSheet.Item(1)
                    objシート.Select()
                    objRANGE = objシート.Range("A1")
                    objRANGE.Select()
                    PobjEXCEL.Fnc_Release_Object(objRANGE, ItsEditFile.Excel.ReleaseCOM.Release)

                Finally
                    objAPP.ScreenUpdating = True
                End Try


                ' 先頭に戻る
                Try
                    objシート2 = objSheet.Item(1)
                    objシート2.Select()
                    objRANGE2 = objシート2.Range("A1")
                    objRANGE2.Select()
                Finally
                    Try
                        PobjEXCEL.Fnc_Release_Object(objRANGE2, ItsEditFile.Excel.ReleaseCOM.Release)
                    Catch ex As Exception
                    End Try
                    Try
                        PobjEXCEL.Fnc_Release_Object(objシート2, ItsEditFile.Excel.ReleaseCOM.Release)
                    Catch ex As Exception
                    End Try
                End Try
                ' 上書き保存
                If PobjEXCEL.ExcelSaveAs(objAPP, objFileEXCEL, strFile) <> ItsAppBase.SysConst.Returns.Success Then Return ItsAppBase.SysConst.Returns.ExcelErr
            Finally
                ' Each release has its own Try, so one failure does not stop the workbook from
                ' closing or Excel from quitting. Close(False) closes without prompting; the
                ' ExcelSaveAs call above is the only write to the file.
                Try
                    PobjEXCEL.Fnc_Release_Object(objシート, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objSheet, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
                Try
                    objFileEXCEL.Close(False)
                    PobjEXCEL.Fnc_Release_Object(objFileEXCEL, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objWORKBOOKS, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
                Try
                    objAPP.Quit()
                    PobjEXCEL.Fnc_Release_Object(objAPP, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objRANGE, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
                Try
                    PobjEXCEL.Fnc_Release_Object(objRANGE2, ItsEditFile.Excel.ReleaseCOM.Release)
                Catch ex As Exception
                End Try
            End Try
        Catch ex As Exception
            ' Any exception from setup, filling or saving ends here: a message with the failing
            ' method, source and text, then a log entry, then ExcelErr.
            ItsAppBase.SysMsg.MessageID = ItsAppBase.SysMsg.ID.CommSysError
            ItsAppBase.SysMsg.MessageItem1 = ex.TargetSite.ToString() & ItsAppBase.SysConst.Chars.CrLf & ex.Source & ItsAppBase.SysConst.Chars.CrLf & ex.Message
            ItsAppBase.SysMsg.MessageItem2 = "例外発生"
            ItsAppBase.SysMsg.MessageDsp()
            ItsAppBase.Common.OutAppLog(ex)
            Return ItsAppBase.SysConst.Returns.ExcelErr
        End Try
        ' Reached only on success, because every failure path returns earlier after the Finally
        ' cleanup has run.
        PobjEXCEL.FileStart(strFile)

        Return ItsAppBase.SysConst.Returns.Success
    End Function


    ''************************************************************************************************
    '' 機能     ：EXCEL出力前チェック
    '' 返り値   ：Success:正常　ExcelErr:異常
    '' 機能説明 ：
    '' 備考     ：
    ''************************************************************************************************
    Private Function Fnc_CHK_ExcelFile(ByVal typClassType As System.Type, ByVal strOrgExcelName As String, ByVal strExcelName As String) As ItsAppBase.SysConst.Returns
        ' Each failed check stores its message in strErr and throws, so the Catch shows one
        ' message for the first failure and returns ExcelErr. Checks run in this order: Excel type
        ' present, template exists, template not in use, output not in use.
        Dim strErr As String = String.Empty
        Try
            'OFFICE EXCELがインストール済かを調べる
            If typClassType Is Nothing Then
                strErr = "Excelアプリケーションが認識できません。"
                Throw New Exception(strErr)
            End If

            '原本のExcelファイルの存在チェック
            If System.IO.File.Exists(strOrgExcelName) = False Then
                strErr = "原本EXCELファイルが存在しません。"
                Throw New Exception(strErr)
            End If
            If PobjEXCEL.CheckFileUsing(strOrgExcelName) = True Then
                strErr = "原本EXCELファイルが使用中です。"
                Throw New Exception(strErr)
            End If

            ' 同じExcelファイルを編集中でないことのチェック
            If PobjEXCEL.CheckFileUsing(strExcelName) = True Then
                strErr = "出力EXCELファイルが使用中です。"
                Throw New Exception(strErr)
            End If

        Catch ex As Exception
            ' メッセージ表示処理
            ItsAppBase.SysMsg.MessageID = ItsAppBase.SysMsg.ID.ParamError
            ItsAppBase.SysMsg.MessageItem1 = strErr
            ItsAppBase.SysMsg.MessageItem2 = ItsAppBase.Common.ProgramName
            ItsAppBase.SysMsg.MessageDsp()
            ItsAppBase.Common.OutAppLog(ex)
            Return ItsAppBase.SysConst.Returns.ExcelErr
        End Try
        Return ItsAppBase.SysConst.Returns.Success
    End Function

    ''' <summary>
    ''' Copies template rows 1 to 50 to the block of page intPage, starting at row 50*intPage+1; the
    ''' one-row destination receives the whole 50-row copy. For intPage 3 the copy lands on rows 151
    ''' to 200. Called with 0 it would copy the template onto itself.
    ''' </summary>
    Private Sub Sub_Copy_ページ(ByVal objSheet As Object, ByVal intPage As Integer)
        Dim objFrom As Object = Nothing
        Dim objTo As Object = Nothing

        Dim intRowTo As Integer

        intRowTo = CintPageRowNum * intPage + 1
        Try
            objFrom = objSheet.Rows("1:" & CintPageRowNum.ToString)
            objTo = objSheet.Rows(intRowTo.ToString & ":" & intRowTo.ToString)
            objFrom.Copy(objTo)
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objTo, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try
            Try
                PobjEXCEL.Fnc_Release_Object(objFrom, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the 50 rows of one page block, and all later blocks move up by 50 rows. Page 0 is
    ''' the template block, rows 1 to 50.
    ''' </summary>
    Private Sub Sub_Delete_ページ(ByVal objSheet As Object, ByVal intPage As Integer)
        Dim objROW As Object = Nothing

        Dim intRowFrom As Integer
        Dim intRowTo As Integer

        intRowFrom = CintPageRowNum * intPage + 1
        intRowTo = intRowFrom + CintPageRowNum - 1

        Try
            objROW = objSheet.Rows(intRowFrom.ToString & ":" & intRowTo.ToString)

            objROW.delete()
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objROW, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills header rows 4, 5 and 7 of a page block from the day row and the header object; the
    ''' issue date is always today. If the era conversion fails, the date cell keeps whatever the
    ''' template holds. Counts use the #### format, which prints nothing for zero.
    ''' </summary>
    Private Sub Sub_SetExcel_ヘッダー(ByVal objSheet As Object, ByVal intページ数 As Integer, ByVal drRow As DataRow, ByVal objヘッダー As clsヘッダー)

        Dim objRANGE As Object
        Dim dtmSIMYMD As Date
        Try


            ''' 献立表名
            objRANGE = objSheet.Range("A" & CStr(intページ数 * CintPageRowNum + 4))
            objRANGE.Value = drRow("KONNM1")

            objRANGE = objSheet.Range("A" & CStr(intページ数 * CintPageRowNum + 5))
            objRANGE.Value = drRow("KONNM2")

            ' An unreadable SIMYMD falls back to CdtmErr_日付 and still goes through the era
            ' conversion.
            If ItsAppBase.SysValope.ObjTryToDate(drRow("SIMYMD"), dtmSIMYMD) <> ItsAppBase.SysConst.Returns.Success Then
                dtmSIMYMD = CdtmErr_日付
            End If

            Dim strGengou As String = String.Empty
            Dim strY As String = String.Empty
            Dim lngY As Integer = 0
            Dim strL As String = String.Empty

            If ItsCustom.Calendar.Get和暦情報(dtmSIMYMD, strGengou, strY, lngY, strL) = ItsAppBase.SysConst.Returns.Success Then
                objRANGE = objSheet.Range("F" & CStr(intページ数 * CintPageRowNum + 5))
                objRANGE.Value = strGengou & lngY & "　年　" & dtmSIMYMD.Month & "　月　" & dtmSIMYMD.Day & "　日"
            End If

            objRANGE = objSheet.Range("J" & CStr(intページ数 * CintPageRowNum + 5))
            objRANGE.Value = drRow("曜日")


            ''発行日
            objRANGE = objSheet.Range("Q" & CStr(intページ数 * CintPageRowNum + 5))
            objRANGE.Value = Date.Today.ToString("yyyy.MM.dd")

            ' 学校名
            objRANGE = objSheet.Range("S" & CStr(intページ数 * CintPageRowNum + 4))
            objRANGE.Value = objヘッダー.印刷学校名
            objRANGE = objSheet.Range("S" & CStr(intページ数 * CintPageRowNum + 5))
            objRANGE.Value = objヘッダー.印刷ｾﾝﾀｰ名

            ' 献立区分
            objRANGE = objSheet.Range("K" & CStr(intページ数 * CintPageRowNum + 5))
            objRANGE.Value = drRow("KONKBNM")

            ' 対象名 人数
            objRANGE = objSheet.Range("G" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象名1
            objRANGE = objSheet.Range("K" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象人数1.ToString("####")
            objRANGE = objSheet.Range("M" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象名2
            objRANGE = objSheet.Range("Q" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象人数2.ToString("####")
            objRANGE = objSheet.Range("S" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象名3
            objRANGE = objSheet.Range("W" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象人数3.ToString("####")
            objRANGE = objSheet.Range("Y" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象名4
            objRANGE = objSheet.Range("AC" & CStr(intページ数 * CintPageRowNum + 7))
            objRANGE.Value = objヘッダー.対象人数4.ToString("####")
            objRANGE = objSheet.Range("AF" & CStr(intページ数 * CintPageRowNum + 7))
            ' The total uses thousands separators and prints 0 as 0, unlike the group counts above
            ' it.
            objRANGE.Value = objヘッダー.人数合計.ToString("#,##0") & "人分"

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRANGE, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Writes the day's totals on the last row of the current page block, columns G to AD. In each
    ''' of the four six-cell blocks it first formats offset 2 (per-serving sum, as text), offset 3
    ''' (unit price sum) and offset 5 (amount sum). Offsets 0, 1 and 4 are written as they stand.
    ''' The numbers in obj明細計 are replaced by strings in place.
    ''' </summary>
    Private Sub Sub_SetExcel_フッター(ByVal objSheet As Object, ByVal obj明細計(,) As Object, ByVal intPage As Integer)

        Dim objRANGE As Object

        Try
            Dim intRow As Integer = 0
            ' Example: intPage 2 writes the footer to row 150.
            intRow = CintPageRowNum * intPage + CintMeisaiFootRow

            For I As Integer = 0 To 3
                ' The leading apostrophe makes Excel keep the text as typed instead of parsing it
                ' as a number.
                obj明細計(0, (I * 6) + 2) = "' " + ItsAppBase.SysValope.ObjToDec(obj明細計(0, (I * 6) + 2)).ToString("##0.00; ; ; ")
                obj明細計(0, (I * 6) + 3) = ItsAppBase.SysValope.ObjToDec(obj明細計(0, (I * 6) + 3)).ToString("#,0.00; ; ; ")
                obj明細計(0, (I * 6) + 5) = ItsAppBase.SysValope.ObjToDec(obj明細計(0, (I * 6) + 5)).ToString("#,##0; ; ; ")
            Next

            objRANGE = objSheet.Range("G" & CStr(intRow) & ":AD" & CStr(intRow))
            objRANGE.Value = obj明細計

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRANGE, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Lays out one day's dishes and foods in obj明細 with a moving row cursor. Top-level items are
    ''' group-1 rows that are either dish headers (SIMSCODE 0000000) or foods outside any dish
    ''' (SIMRCODE 0). A dish gives a name line, then lines for each of its foods through
    ''' Sub_Set_食品情報. A standalone food goes through Sub_Set_食品情報_料理. A blank line separates items,
    ''' and each item ends by allocating one more row.
    ''' </summary>
    Private Sub Sub_Set_明細(ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable, ByRef obj明細(,) As Object, ByRef obj明細計(,) As Object)
        Dim int明細位置 As Integer = 0
        Dim dvView = New DataView(dttData)
        Dim dtSIM = New DataTable
        dvView.RowFilter = "(SIMSCODE = '0000000' OR SIMRCODE = 0) AND SIMTAIKB = 1"
        dtSIM = dvView.ToTable
        Dim int項目番号 As Integer = 0

        For Each drRow As DataRow In dtSIM.Rows
            Dim intSIMRCODE As Integer = 0
            Dim strSIMSCODE As String = String.Empty
            Dim dtFOD As DataTable
            intSIMRCODE = ItsAppBase.SysValope.ObjToInt(drRow("SIMRCODE"))
            strSIMSCODE = ItsAppBase.SysValope.ObjToStr(drRow("SIMSCODE"))

            ' A non-zero SIMRCODE here means SIMSCODE is 0000000, because the filter above admits
            ' only dish headers or rows with SIMRCODE 0.
            If intSIMRCODE <> 0 Then    '' 料理
                obj明細(0, int明細位置) = drRow("SIMRYORIMEI")
                int明細位置 += 1
                ' ReDim after each advance makes the cursor row the array's last row, empty and
                ' ready for the next write.
                ReDim Preserve obj明細(30, int明細位置)     '3330Add

                dvView = New DataView(dttData)

                dtFOD = New DataTable

                If strSIMSCODE = "0000000" Then
                    ' A dish's foods are taken from group 1 only; their rows for the other groups
                    ' are looked up inside Sub_Set_食品情報.
                    dvView.RowFilter = "SIMRCODE = " & intSIMRCODE & " AND SIMSCODE <> '0000000'  AND SIMTAIKB = 1"
                Else
                    dvView.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE <> 0 AND SIMTAIKB = 1"
                End If
                dtFOD = dvView.ToTable

                For Each drFOD As DataRow In dtFOD.Rows
                    ' Slot table, slot maximum and both flags are reset per food, so one food's
                    ' slot rows never steer the next.
                    For i As Integer = 0 To 3
                        Pobj使用料(i) = 0
                        Pobj明細位置(i) = 0
                    Next
                    Pint明細位置_最大 = 0
                    flg学校供給あり = False
                    PblnKYOKYU = False
                    ' Trim then Substring(0, 2) needs at least two characters in FODKEY. Foods
                    ' whose code starts with 90 get no food lines.
                    If ItsAppBase.SysValope.ObjToStr(drFOD("FODKEY")).Trim.Substring(0, 2) <> PstrShok90 Then       '正常献立
                        '' 食品情報
                        Pbln行追加 = True
                        ' Pattern 0 writes only the group matching 学校区分 (1 to group 2, 2 to 3, 3
                        ' or 6 to 4, 5 to 1) and all four groups for any other value. Other
                        ' patterns write groups 1 to 3 for 学校区分 1, group 4 for 2, and all four
                        ' otherwise. Only the first call per food has flgFirst True, so only that
                        ' call names the food and builds the slots.
                        If objヘッダー.パターン区分 = 0 Then
                            Select Case objヘッダー.学校区分
                                Case 1              ''小学校
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 2, obj明細, int明細位置, obj明細計, True)

                                Case 2              ''中学校
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 3, obj明細, int明細位置, obj明細計, True)

                                Case 3, 6              ''職員市職員県
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 4, obj明細, int明細位置, obj明細計, True)

                                Case 5              ''給食センター
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 1, obj明細, int明細位置, obj明細計, True)

                                Case Else
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 1, obj明細, int明細位置, obj明細計, True)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 2, obj明細, int明細位置, obj明細計, False)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 3, obj明細, int明細位置, obj明細計, False)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 4, obj明細, int明細位置, obj明細計, False)

                            End Select
                        Else
                            Select Case objヘッダー.学校区分
                                Case 1              ''教職員
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 1, obj明細, int明細位置, obj明細計, True)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 2, obj明細, int明細位置, obj明細計, False)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 3, obj明細, int明細位置, obj明細計, False)

                                Case 2              ''市職員
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 4, obj明細, int明細位置, obj明細計, True)

                                Case Else
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 1, obj明細, int明細位置, obj明細計, True)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 2, obj明細, int明細位置, obj明細計, False)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 3, obj明細, int明細位置, obj明細計, False)
                                    Sub_Set_食品情報(objヘッダー, dttData, drFOD, 4, obj明細, int明細位置, obj明細計, False)

                            End Select
                        End If
                        ' After slot rows were made, the cursor jumps to the last of them so the
                        ' next food starts below. When the grade-band path ran it has already
                        ' moved the cursor, so the jump is skipped.
                        If Pint明細位置_最大 <> 0 And flg学校供給あり = False Then
                            int明細位置 = Pint明細位置_最大
                        End If
                    End If
                    ' Pbln行追加 decides whether the food ends with a new row. The all-schools
                    ' grade-band path sets it False when SIMGSUU is zero, and the next food then
                    ' writes on the same row.
                    If Pbln行追加 = True Then
                        int明細位置 += 1
                        ReDim Preserve obj明細(30, int明細位置)     '3330Add
                    End If
                Next

            Else    '' 料理以外
                For i As Integer = 0 To 3
                    Pobj使用料(i) = 0
                    Pobj明細位置(i) = 0
                Next
                Pint明細位置_最大 = 0
                flg学校供給あり = False
                PblnKYOKYU = False

                Dim dv = New DataView(dttData)
                dtFOD = Nothing

                ' All target-group rows of this standalone food, not limited by SIMTAIKB; the
                ' single-school branches below choose among them by position.
                dv.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE = 0 "
                dtFOD = dv.ToTable

                If ItsAppBase.SysValope.ObjToStr(drRow("FODKEY")).Trim.Substring(0, 2) <> PstrShok90 Then
                    '' 食品情報
                    If objヘッダー.パターン区分 = 0 Then
                        Dim drFOD As DataRow
                        ' All schools: every group row is written, and only the group-1 row writes
                        ' the food name.
                        If objヘッダー.学校区分 = 0 Then    '' 全学校

                            For Each dr In dtFOD.Rows
                                Dim r As DataRow = CType(dr, DataRow)
                                If ItsAppBase.SysValope.ObjToInt(r("SIMTAIKB")) = 1 Then
                                    Sub_Set_食品情報_料理(objヘッダー, dttData, r, ItsAppBase.SysValope.ObjToInt(r("SIMTAIKB")), obj明細, int明細位置, obj明細計, True)
                                Else
                                    Sub_Set_食品情報_料理(objヘッダー, dttData, r, ItsAppBase.SysValope.ObjToInt(r("SIMTAIKB")), obj明細, int明細位置, obj明細計, False)
                                End If
                            Next


                        Else    '' 1校のみ

                            ' Single school: the row index stands for the target group. dtFOD must
                            ' therefore list one row per group in order 1 to 4, at indexes 0 to 3,
                            ' in the order of dttData.
                            Select Case objヘッダー.学校区分
                                Case 1              ''小学校
                                    drFOD = dtFOD.Rows(1)

                                Case 2              ''中学校
                                    drFOD = dtFOD.Rows(2)

                                Case 3, 6              ''職員担当職員
                                    drFOD = dtFOD.Rows(3)

                                Case 5              ''給食センター
                                    drFOD = dtFOD.Rows(0)

                            End Select
                            ''単独で出力されるためダミーを排除する
                            Sub_Set_食品情報_料理(objヘッダー, dttData, drFOD, ItsAppBase.SysValope.ObjToInt(drFOD("SIMTAIKB")), obj明細, int明細位置, obj明細計, True)

                        End If
                    Else    '' パターン２
                        Dim drFOD As DataRow
                        If objヘッダー.学校区分 = 0 Then    '' 全学校

                            For Each dr In dtFOD.Rows
                                Dim r As DataRow = CType(dr, DataRow)
                                If ItsAppBase.SysValope.ObjToInt(r("SIMTAIKB")) = 1 Then
                                    Sub_Set_食品情報_料理(objヘッダー, dttData, r, ItsAppBase.SysValope.ObjToInt(r("SIMTAIKB")), obj明細, int明細位置, obj明細計, True)
                                Else
                                    Sub_Set_食品情報_料理(objヘッダー, dttData, r, ItsAppBase.SysValope.ObjToInt(r("SIMTAIKB")), obj明細, int明細位置, obj明細計, False)
                                End If
                            Next

                        Else    '' 1校のみ

                            Select Case objヘッダー.学校区分
                                Case 1              ''教職員
                                    ' 教職員 writes the rows at indexes 0 to 2 and names the food
                                    ' only on the first.
                                    For I As Integer = 0 To 2
                                        drFOD = dtFOD.Rows(I)
                                        If I = 0 Then
                                            Sub_Set_食品情報_料理(objヘッダー, dttData, drFOD, ItsAppBase.SysValope.ObjToInt(drFOD("SIMTAIKB")), obj明細, int明細位置, obj明細計, True)

                                        Else
                                            Sub_Set_食品情報_料理(objヘッダー, dttData, drFOD, ItsAppBase.SysValope.ObjToInt(drFOD("SIMTAIKB")), obj明細, int明細位置, obj明細計, False)
                                        End If
                                    Next

                                Case 2              ''市職員
                                    drFOD = dtFOD.Rows(3)
                                    ''単独で出力されるためダミーを排除する
                                    Sub_Set_食品情報_料理(objヘッダー, dttData, drFOD, ItsAppBase.SysValope.ObjToInt(drFOD("SIMTAIKB")), obj明細, int明細位置, obj明細計, True)

                            End Select

                        End If
                    End If
                End If
                ' Same jump to the last slot row as for dish foods, then one row to close the
                ' item.
                If Pint明細位置_最大 <> 0 Then
                    int明細位置 = Pint明細位置_最大
                End If
                int明細位置 += 1
                ReDim Preserve obj明細(30, int明細位置)     '3330Add
            End If
            ' Blank separator row between items, with none after the last item. int項目番号 counts the
            ' items processed so far.
            If int項目番号 <> dtSIM.Rows.Count - 1 Then
                int明細位置 += 1
                ReDim Preserve obj明細(30, int明細位置)     '3330Add
                int項目番号 += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one target group (intTAIKB) of one food inside a dish. It finds that group's row for
    ''' the food and picks the head count, using milk-removal counts for codes starting with 210.
    ''' Then it fills the group's six columns. Counted foods (SIMKIKAK non-zero) use row slots, so
    ''' groups with different per-serving values get separate lines. Group 2 foods with per-grade
    ''' supply go through Sub_Set_食品詳細_学年別供給. Cursor moves come back through ByRef.
    ''' </summary>
    Private Sub Sub_Set_食品情報(ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable, ByVal drFOD As DataRow, ByVal intTAIKB As Integer, ByRef obj明細(,) As Object, ByRef int明細位置 As Integer, ByRef obj明細計(,) As Object, ByVal flgFirst As Boolean)
        Dim drTmp As DataRow
        Dim intSIMRCODE As Integer = 0
        Dim strSIMSCODE As String = String.Empty
        Dim flg_牛乳除去 As Boolean = False
        intSIMRCODE = ItsAppBase.SysValope.ObjToInt(drFOD("SIMRCODE"))
        strSIMSCODE = ItsAppBase.SysValope.ObjToStr(drFOD("SIMSCODE"))
        Dim dv = New DataView(dttData)
        Dim dt料理 As DataTable = Nothing

        Dim dr料理 As DataRow = Nothing
        Dim intFODJUN As Integer = ItsAppBase.SysValope.ObjToInt(drFOD("食品順"))

        If strSIMSCODE = "0000000" Then
            ' For a dish header the group's row is the first food row of that dish. Otherwise the
            ' row must match the food code, the dish code and the food order 食品順. If nothing
            ' matches, dr料理 stays Nothing and reading FODNAME below throws.
            dv.RowFilter = "SIMRCODE = " & intSIMRCODE & " AND SIMSCODE <> '0000000'  AND SIMTAIKB = " & intTAIKB
        Else
            dv.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE <> 0 AND SIMTAIKB = " & intTAIKB
        End If
        dt料理 = dv.ToTable

        If strSIMSCODE = "0000000" Then
            dr料理 = dt料理.Rows(0)
        Else
            dv.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE <> 0 AND SIMTAIKB = " & intTAIKB & " And SIMRCODE = " & intSIMRCODE
            dt料理 = dv.ToTable()
            For Each drTmp In dt料理.Rows
                If ItsAppBase.SysValope.ObjToInt(drTmp("食品順")) = intFODJUN Then
                    dr料理 = drTmp
                    Exit For
                End If
            Next
        End If

        Dim strHinnm As String = ItsAppBase.SysValope.ObjToStr(dr料理("FODNAME"))
        Dim strFOD略称 As String = ItsAppBase.SysValope.ObjToStr(dr料理("SIRRYAKUNM"))
        Dim decG数 As Decimal = ItsAppBase.SysValope.ObjToDec(dr料理("SIMGSUU"))
        Dim decK数 As Decimal = ItsAppBase.SysValope.ObjToDec(dr料理("SIMKOSU"))
        Dim dec予定 As Decimal = ItsAppBase.SysValope.ObjToDec(dr料理("SIMYOTEI"))
        Dim intSIMKIKAK As Integer = ItsAppBase.SysValope.ObjToInt(dr料理("SIMKIKAK"))
        Dim intKYOKEITAI As Integer = ItsAppBase.SysValope.ObjToInt(dr料理("KYOKEITAI"))
        Dim intSIMGNBKB As Integer = ItsAppBase.SysValope.ObjToInt(dr料理("SIMGNBKB"))

        Dim strSIMCYORI As String = ItsAppBase.SysValope.ObjToStr(dr料理("SIMCYORI"))
        ''出力  string
        Dim str単位1 As String = String.Empty
        Dim decSIYORYO1 As Decimal = 0
        Dim dec総使用量 As Decimal = 0
        Dim dec使用量計 As Decimal = 0
        Dim dec予定計 As Decimal = 0
        Dim dec総金額計 As Decimal = 0
        Dim dec総金額 As Decimal = 0
        Select Case intKYOKEITAI
            Case 1                  ''小刻印 三食単位

            Case 2                  ''小刻印 給食単位

            Case 3                  ''点検刻印

        End Select

        ''計算  dec
        Dim int対象人数_Add As Integer = 0
        ' VB Or evaluates both sides, so SIMRCODE needs at least three digits for Substring(0, 3).
        ' Example: SIMRCODE 210015, or SIMCYORI 210, selects the _牛乳除去 count of the group.
        If intSIMRCODE.ToString.Substring(0, 3) = "210" Or strSIMCYORI = "210" Then
            flg_牛乳除去 = True
            Select Case intTAIKB
                Case 1
                    int対象人数_Add = objヘッダー.対象人数1_牛乳除去

                Case 2
                    int対象人数_Add = objヘッダー.対象人数2_牛乳除去

                Case 3
                    int対象人数_Add = objヘッダー.対象人数3_牛乳除去

                Case 4
                    int対象人数_Add = objヘッダー.対象人数4_牛乳除去

            End Select
        Else
            Select Case intTAIKB
                Case 1
                    int対象人数_Add = objヘッダー.対象人数1

                Case 2
                    int対象人数_Add = objヘッダー.対象人数2

                Case 3
                    int対象人数_Add = objヘッダー.対象人数3

                Case 4
                    int対象人数_Add = objヘッダー.対象人数4

            End Select
        End If

        ''******************************************************************************************************************
        ''******************************************************************************************************************
        ''
        ''      食品情報  想定食数（計画）データの有無をチェックする　　　
        ''
        ''******************************************************************************************************************
        ''******************************************************************************************************************
        Dim flg_行共有 As Boolean = False
        Dim int使用量の明細位置 As Integer = int明細位置
        ' Only pattern-0 foods with non-zero SIMGNBKB share rows across groups. When all four
        ' groups are written they arrive in order 1, 2, 3, 4, so the group-1 call clears and seeds
        ' the memory before the others compare against it.
        If intSIMGNBKB <> 0 And objヘッダー.パターン区分 = 0 Then
            Select Case intTAIKB
                Case 1
                    ' Once set, PblnKYOKYU stays True until the next food, and this method adds
                    ' nothing of this food to the footer totals.
                    PblnKYOKYU = True   ''― 汎用　調理工程表用の給食区分確認フラグ TAIKBが１
                    Pint明細_1 = 0                  '' クリア
                    Pdec使用量_1 = 0.0             '' クリア
                    Pint明細_3 = 0                  '' クリア
                    Pdec使用量_3 = 0.0             '' クリア
                    Pint明細_4 = 0                  '' クリア
                    Pdec使用量_4 = 0.0             '' クリア
                    For i2 As Integer = 0 To 5
                        Pint明細_2(i2) = 0
                        Pdec使用量_2(i2) = 0
                    Next
                    Pint明細_1 = int明細位置
                    Pdec使用量_1 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2"))
                Case 3              ''中学校
                    ' Group 3 reuses group 1's row when SIYORYO2 is equal, and a later equal grade
                    ' band overrides that choice; the group then records its own row for group 4.
                    If Pdec使用量_1 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2")) Then     '' 小学校があるかを確認して
                        flg_行共有 = True
                        int使用量の明細位置 = Pint明細_1
                    End If

                    ' Pint学級数_2 is the band count left by the last per-grade call: 6, 3 or 2.
                    For i2 As Integer = 0 To Pint学級数_2 - 1
                        If ItsAppBase.SysValope.ObjToDec(Pdec使用量_2(i2)) = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2")) Then
                            flg_行共有 = True
                            int使用量の明細位置 = ItsAppBase.SysValope.ObjToInt(Pint明細_2(i2))
                        End If
                    Next

                    Pint明細_3 = int使用量の明細位置
                    Pdec使用量_3 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2"))


                Case 4              ''市職員
                    ' Group 4 checks group 1, then every grade band, then group 3, and the last
                    ' equal one wins. Example: group 1 at 40 on row 5, so group 3 at 40 also takes
                    ' row 5, and group 4 at 40 lands on row 5 too.
                    If Pdec使用量_1 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2")) Then     '' 小学校があるかを確認して
                        flg_行共有 = True
                        int使用量の明細位置 = Pint明細_1
                    End If

                    For i2 As Integer = 0 To Pint学級数_2 - 1
                        If ItsAppBase.SysValope.ObjToDec(Pdec使用量_2(i2)) = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2")) Then
                            flg_行共有 = True
                            int使用量の明細位置 = ItsAppBase.SysValope.ObjToInt(Pint明細_2(i2))
                        End If
                    Next

                    If Pdec使用量_3 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2")) Then     '' 中校があるかを確認して
                        flg_行共有 = True
                        int使用量の明細位置 = Pint明細_3
                    End If

                    Pint明細_4 = int使用量の明細位置
                    Pdec使用量_4 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2"))

            End Select


        End If


        ''******************************************************************************************************************
        ''******************************************************************************************************************
        ''
        ''      料理名を出力
        ''
        ''******************************************************************************************************************
        ''******************************************************************************************************************
        If flgFirst = True Then
            ' Only the first group names the food. Names inside a dish are indented by two
            ' full-width spaces, and column 5 gets SIRRYAKUNM.
            If intSIMRCODE <> 0 Then    '' 料理にがない場合stringEmpty
                obj明細(0, int明細位置) = "　　" & strHinnm
            Else
                obj明細(0, int明細位置) = strHinnm
            End If
            obj明細(5, int明細位置) = strFOD略称
        End If

        ''******************************************************************************************************************
        ''******************************************************************************************************************
        ''
        ''      食品情報詳細
        ''
        ''******************************************************************************************************************
        ''******************************************************************************************************************
        Dim int開始列 As Integer = 6 + (intTAIKB - 1) * 6
        ' Each group owns six array columns starting at 6, 12, 18 or 24 for groups 1 to 4: count,
        ' unit, per-serving, unit price, total usage, amount. The totals row uses the same offsets
        ' without the leading 6.
        Dim int開始列計 As Integer = (intTAIKB - 1) * 6

        ' Counted foods use the slot table. Other foods print SIYORYO2 in parentheses, with
        ' HOUNAME as unit.
        If intSIMKIKAK <> 0 Then
            If flgFirst = True Then
                ''対象人数に対する食数依頼がある場合
                Dim dtResult As DataTable
                dv = New DataView(dttData)

                Dim str対象区分条件 As String = ""

                ' Slot values come only from the groups this report prints. The 学校区分 condition
                ' mirrors the group choice in Sub_Set_明細, and an unlisted value adds no condition
                ' at all.
                If objヘッダー.パターン区分 = 0 Then
                    Select Case objヘッダー.学校区分
                        Case 1              ''小学校
                            str対象区分条件 = " AND SIMTAIKB = 2 "
                        Case 2              ''中学校
                            str対象区分条件 = " AND SIMTAIKB = 3 "
                        Case 3, 6               ''市職員・県職員
                            str対象区分条件 = " AND SIMTAIKB = 4 "
                        Case 5              ''給食センター
                            str対象区分条件 = " AND SIMTAIKB = 1 "
                    End Select
                Else
                    Select Case objヘッダー.学校区分
                        Case 1              ''教職員
                            str対象区分条件 = " AND SIMTAIKB <> 2 "
                        Case 2              ''県職員
                            str対象区分条件 = " AND SIMTAIKB = 4 "
                    End Select
                End If

                If strSIMSCODE = "0000000" Then
                    dv.RowFilter = "SIMRCODE = " & intSIMRCODE & " AND SIMSCODE <> '0000000' And 食品順 = " & intFODJUN & " AND SIYORYO1 <> 0 " & str対象区分条件
                Else
                    dv.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE = " & intSIMRCODE & " And 食品順 = " & intFODJUN & " AND SIYORYO1 <> 0 " & str対象区分条件
                End If
                dv.Sort = "SIMTAIKB ASC"
                ' Distinct non-zero SIYORYO1 values, ordered by group, each get a row: the first
                ' value takes the current row and each further value a new row. Example: groups 1,
                ' 2, 3 with 50, 60, 50 give slot 50 on row r and slot 60 on row r+1, and the
                ' maximum becomes r+1.
                dtResult = dv.ToTable(True, "SIYORYO1")
                For iRow As Integer = 0 To dtResult.Rows.Count - 1
                    Pobj使用料(iRow) = ItsAppBase.SysValope.ObjToDec(dtResult.Rows(iRow).Item("SIYORYO1"))
                    If iRow <> 0 Then
                        int明細位置 += 1
                        ReDim Preserve obj明細(30, int明細位置)     '3330Add
                    End If
                    Pobj明細位置(iRow) = int明細位置
                Next
                Pint明細位置_最大 = int明細位置
            End If
            ''1食数(予定)
            ''同じ列にないか調べる
            For i As Integer = 0 To 3  'Pobj使用料
                ' Every group, first or not, moves to the row of the slot holding its own
                ' SIYORYO1. A zero never matches, so such a group stays on the current row.
                ' int明細位置 is ByRef, so the caller's cursor moves too.
                If ItsAppBase.SysValope.ObjToDec(Pobj使用料(i)) = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO1")) And ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO1")) <> 0 Then
                    int明細位置 = ItsAppBase.SysValope.ObjToInt(Pobj明細位置(i))
                    int使用量の明細位置 = ItsAppBase.SysValope.ObjToInt(Pobj明細位置(i))
                    Exit For
                End If
            Next

            ' Group 2 with SIMGNBKB in pattern 0 is printed per grade band only when SIMKOSU
            ' equals KYOKOSUU3 and SIMGSUU equals KYOKOSUU3 times KYOKIKSU3. When that test fails,
            ' nothing is written for group 2 here.
            If intTAIKB = 2 Then            ''学校とは給食単位(学校だけ)
                ''麦飯/

                If intSIMGNBKB <> 0 And objヘッダー.パターン区分 = 0 Then
                    ''****************************************************
                    ''パターン2（献立はデータ上は全学校同じであるから、学校を消去しながら出力する（数の配分する））
                    ''****************************************************
                    If decK数 = ItsAppBase.SysValope.ObjToDec(dr料理("KYOKOSUU3")) And decG数 = (ItsAppBase.SysValope.ObjToDec(dr料理("KYOKOSUU3"))) * ItsAppBase.SysValope.ObjToDec(dr料理("KYOKIKSU3")) Then
                        ' The food name goes on the current row before the bands; the band writer
                        ' then fills group 2's columns and may move the cursor down.
                        obj明細(0, int明細位置) = "　　" & strHinnm  ''ForDummy
                        obj明細(5, int明細位置) = strFOD略称

                        Call Sub_Set_食品詳細_学年別供給(objヘッダー, int対象人数_Add, int明細位置, dr料理, obj明細, intKYOKEITAI, obj明細計)

                        flg学校供給あり = True

                        ' In all-schools mode a new row follows the bands, unless the last band
                        ' shared group 1's row or milk removal applies. A zero SIMGSUU clears
                        ' Pbln行追加, so no row is added after this food.
                        If objヘッダー.学校区分 = 0 Then            '' 全学校
                            If decG数 <> 0 Then
                                If flg_行共有 = False And flg_牛乳除去 = False Then
                                    int明細位置 += 1
                                    ReDim Preserve obj明細(30, int明細位置)
                                End If

                                Pbln行追加 = True
                            Else
                                Pbln行追加 = False
                            End If

                        End If


                    End If
                Else
                    '' 一般の献立（２行）
                    str単位1 = ItsAppBase.SysValope.ObjToStr(dr料理("TANI1"))
                    decSIYORYO1 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO1"))
                    ' Total usage rounds up unless the fraction is below 0.01: 0.5 per person for
                    ' 31 people gives 15.5 + 0.99 = 16.49, truncated to 16, while for 30 people 15
                    ' + 0.99 gives 15. Amount rounds half away from zero: 12.5 for 3 people gives
                    ' 37.5, printed as 38.
                    dec総使用量 = ItsAppBase.SysValope.ObjToDec(System.Math.Truncate((decK数 * int対象人数_Add) + 0.99))    '総消化吸収
                    dec総金額 = System.Math.Round(dec予定 * int対象人数_Add, MidpointRounding.AwayFromZero)

                    ' Count and unit are written only when SIMGSUU is non-zero; the value cells
                    ' below are written regardless.
                    If decG数 <> 0 Then
                        obj明細(0, int明細位置) = "　　" & strHinnm

                        obj明細(5, int明細位置) = strFOD略称
                        obj明細(int開始列, int明細位置) = "'" & decK数.ToString("##0.00; ; ; ")
                        obj明細(int開始列 + 1, int明細位置) = str単位1
                    End If

                    If objヘッダー.パターン区分 = 0 Then
                        obj明細(int開始列 + 2, int明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                    Else
                        obj明細(int開始列 + 2, int明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                    End If
                    obj明細(int開始列 + 3, int明細位置) = "'" & dec予定.ToString("#,0.00; ; ; ")
                    obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")
                    obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")
                End If
            Else                            ''学校とは給食単位(学校だけ)以外(全校と(市職員県職員同じ）)

                ' Groups 1, 3 and 4 write on the row chosen by the row-sharing step, and SIYORYO1
                ' is shown as zero when SIMKOSU is zero.
                If decK数 <> 0 Then
                    decSIYORYO1 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO1"))
                Else
                    decSIYORYO1 = 0.0
                End If

                str単位1 = ItsAppBase.SysValope.ObjToStr(dr料理("TANI1"))
                dec総使用量 = ItsAppBase.SysValope.ObjToDec(System.Math.Truncate((decK数 * int対象人数_Add) + 0.99))    '総消化吸収
                dec総金額 = System.Math.Round(dec予定 * int対象人数_Add, MidpointRounding.AwayFromZero)

                If decG数 <> 0 Then                 '2015Add
                    obj明細(0, int使用量の明細位置) = "　　" & strHinnm

                    obj明細(5, int使用量の明細位置) = strFOD略称
                    obj明細(int開始列, int使用量の明細位置) = "'" & decK数.ToString("##0.00; ; ; ")
                    obj明細(int開始列 + 1, int使用量の明細位置) = str単位1
                End If

                ' In pattern 0 with a non-zero head count, the per-serving value goes to the slot
                ' row instead. That row differs from the shared row only when the two steps picked
                ' different rows.
                If objヘッダー.パターン区分 = 0 Then
                    If int対象人数_Add = 0 Then
                        obj明細(int開始列 + 2, int使用量の明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                    Else
                        obj明細(int開始列 + 2, int明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                    End If

                Else
                    obj明細(int開始列 + 2, int使用量の明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")

                End If
                obj明細(int開始列 + 3, int使用量の明細位置) = "'" & dec予定.ToString("#,0.00; ; ; ")
                obj明細(int開始列 + 4, int使用量の明細位置) = dec総使用量.ToString("##0.00; ; ; ")
                obj明細(int開始列 + 5, int使用量の明細位置) = dec総金額.ToString("#,##0; ; ; ")

            End If
        Else
            ' Uncounted foods: SIYORYO2 times the head count, scaled by 0.001, is the total usage.
            ' Example: 80 for 250 people gives 20.00.
            str単位1 = ItsAppBase.SysValope.ObjToStr(dr料理("HOUNAME"))
            decSIYORYO1 = ItsAppBase.SysValope.ObjToDec(dr料理("SIYORYO2"))                                                    '2014066追加
            dec総使用量 = ItsAppBase.SysValope.ObjToDec((decSIYORYO1 * int対象人数_Add) * 0.001)                  '総消化吸収                         '2014066追加
            dec総金額 = System.Math.Round(dec予定 * int対象人数_Add, MidpointRounding.AwayFromZero)

            If decG数 <> 0 Then                 '2015Add
                obj明細(int開始列, int使用量の明細位置) = "'" & decG数.ToString("##0.00; ; ; ")
                obj明細(int開始列 + 1, int使用量の明細位置) = str単位1
            End If

            If decG数 <> 0 Then                 '2015Add
                ' The per-serving value is wrapped in parentheses and left-padded by size: below
                ' 10 with two spaces, below 100 with one, below 1000 with none. A value of 1000 or
                ' more writes nothing, and with a head count of zero the value is written plain.
                If int対象人数_Add = 0 Then
                    obj明細(int開始列 + 2, int使用量の明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                ElseIf ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; ")) < 10 Then
                    obj明細(int開始列 + 2, int使用量の明細位置) = "'(  " & CStr(ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; "))) & " )"
                ElseIf ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; ")) < 100 Then
                    obj明細(int開始列 + 2, int使用量の明細位置) = "'( " & CStr(ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; "))) & " )"
                ElseIf ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; ")) < 1000 Then

                    obj明細(int開始列 + 2, int使用量の明細位置) = "'(" & CStr(ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; "))) & " )"
                End If
            End If
            obj明細(int開始列 + 3, int使用量の明細位置) = "'" & dec予定.ToString("#,0.00; ; ; ")
            obj明細(int開始列 + 4, int使用量の明細位置) = dec総使用量.ToString("##0.00; ; ; ")
            obj明細(int開始列 + 5, int使用量の明細位置) = dec総金額.ToString("#,##0; ; ; ")
        End If

        ''******************************************************************************************************************
        ''******************************************************************************************************************
        ''
        ''      食品情報上記内訳出力後　総使用量を加算しておく
        ''
        ''******************************************************************************************************************
        ''******************************************************************************************************************
        If PblnKYOKYU = False Then
            ' Footer totals for this group add per-serving, unit price and amount; total usage is
            ' not summed.
            dec使用量計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int開始列計 + 2)) : obj明細計(0, int開始列計 + 2) = dec使用量計 + decSIYORYO1
            dec予定計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int開始列計 + 3)) : obj明細計(0, int開始列計 + 3) = dec予定計 + dec予定

            dec総金額計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int開始列計 + 5)) : obj明細計(0, int開始列計 + 5) = dec総金額計 + dec総金額
        End If
    End Sub

    ''' <summary>
    ''' Writes one target group of a food that is not inside a dish, using the given row directly
    ''' instead of looking it up. It follows Sub_Set_食品情報 with these differences: no milk-removal
    ''' counts, no cross-group sharing through SIYORYO2, extra slot rows repeat the food name, and
    ''' uncounted foods use TANI2 as unit. Any group that matches a slot writes on that slot's row.
    ''' </summary>
    Private Sub Sub_Set_食品情報_料理(ByVal objヘッダー As clsヘッダー, ByVal dttData As DataTable, ByVal drRow As DataRow,
                                    ByVal intTAIKB As Integer, ByRef obj明細(,) As Object, ByRef int明細位置 As Integer, ByRef obj明細計(,) As Object, ByVal flgFirst As Boolean)

        Dim intSIMRCODE As Integer = 0
        Dim strSIMSCODE As String = String.Empty
        intSIMRCODE = ItsAppBase.SysValope.ObjToInt(drRow("SIMRCODE"))
        strSIMSCODE = ItsAppBase.SysValope.ObjToStr(drRow("SIMSCODE"))
        '読込データから必要データ取得
        Dim strHinnm As String = ItsAppBase.SysValope.ObjToStr(drRow("FODNAME"))
        Dim strFOD略称 As String = ItsAppBase.SysValope.ObjToStr(drRow("SIRRYAKUNM"))
        Dim decG数 As Decimal = ItsAppBase.SysValope.ObjToDec(drRow("SIMGSUU"))
        Dim decK数 As Decimal = ItsAppBase.SysValope.ObjToDec(drRow("SIMKOSU"))
        Dim dec予定 As Decimal = ItsAppBase.SysValope.ObjToDec(drRow("SIMYOTEI"))
        Dim intSIMKIKAK As Integer = ItsAppBase.SysValope.ObjToInt(drRow("SIMKIKAK"))
        Dim intKYOKEITAI As Integer = ItsAppBase.SysValope.ObjToInt(drRow("KYOKEITAI"))
        Dim intSIMGNBKB As Integer = ItsAppBase.SysValope.ObjToInt(drRow("SIMGNBKB"))

        ''出力  string
        Dim str単位1 As String = String.Empty
        Dim decSIYORYO1 As Decimal = 0
        Dim dec総使用量 As Decimal = 0
        Dim dec使用量計 As Decimal = 0
        Dim dec予定計 As Decimal = 0
        Dim dec総金額計 As Decimal = 0
        Dim dec総金額 As Decimal = 0

        Select Case intKYOKEITAI
            Case 1                  ''小刻印 三食単位

            Case 2                  ''小刻印 給食単位

            Case 3                  ''点検刻印

        End Select

        ' Same six-column layout per group as in Sub_Set_食品情報.
        Dim int開始列 As Integer = 6 + (intTAIKB - 1) * 6
        Dim int開始列計 As Integer = (intTAIKB - 1) * 6

        ''計算  dec
        Dim int対象人数_Add As Integer = 0

        Select Case intTAIKB
            Case 1
                int対象人数_Add = objヘッダー.対象人数1
            Case 2
                int対象人数_Add = objヘッダー.対象人数2
            Case 3
                int対象人数_Add = objヘッダー.対象人数3
            Case 4
                int対象人数_Add = objヘッダー.対象人数4
        End Select

        If flgFirst = True Then
            ''料理名を出力

            If intSIMRCODE <> 0 Then    '' 料理にがない場合stringEmpty
                obj明細(0, int明細位置) = "　　" & strHinnm
            Else
                obj明細(0, int明細位置) = strHinnm
            End If
            obj明細(5, int明細位置) = strFOD略称
        End If

        If intSIMKIKAK <> 0 Then
            If flgFirst = True Then   '' 料理名の後しか処理しない
                ''対象人数に対する食数依頼がある場合
                Dim dtResult As DataTable
                Dim dvView = New DataView(dttData)

                Dim int食品順 As Integer = ItsAppBase.SysValope.ObjToInt(drRow("食品順"))
                Dim str対象区分条件 As String = ""

                If objヘッダー.パターン区分 = 0 Then
                    Select Case objヘッダー.学校区分
                        Case 1              ''小学校
                            str対象区分条件 = " AND SIMTAIKB = 2 "
                        Case 2              ''中学校
                            str対象区分条件 = " AND SIMTAIKB = 3 "
                        Case 3, 6               ''市職員・県職員
                            str対象区分条件 = " AND SIMTAIKB = 4 "
                        Case 5              ''給食センター
                            str対象区分条件 = " AND SIMTAIKB = 1 "
                    End Select
                Else
                    Select Case objヘッダー.学校区分
                        Case 1              ''教職員
                            str対象区分条件 = " AND SIMTAIKB <> 2 "
                        Case 2              ''県職員
                            str対象区分条件 = " AND SIMTAIKB = 4 "
                    End Select
                End If

                ' Slot values are read from rows with the same food code, SIMRCODE 0 and the same
                ' 食品順, limited to the groups the report prints.
                If strSIMSCODE = "0000000" Then
                    dvView.RowFilter = "SIMRCODE = " & intSIMRCODE & " AND SIMSCODE = '0000000' And 食品順 = " & int食品順 & " AND SIYORYO1 <> 0 " & str対象区分条件
                Else
                    dvView.RowFilter = "SIMSCODE = '" & strSIMSCODE & "' AND SIMRCODE = 0 And 食品順 = " & int食品順 & " AND SIYORYO1 <> 0 " & str対象区分条件
                End If
                dvView.Sort = "SIMTAIKB ASC"
                dtResult = dvView.ToTable(True, "SIYORYO1")

                ' Each extra slot row also repeats the food name, so every printed line of this
                ' food is labelled.
                For iRow As Integer = 0 To dtResult.Rows.Count - 1
                    Pobj使用料(iRow) = ItsAppBase.SysValope.ObjToDec(dtResult.Rows(iRow).Item("SIYORYO1"))
                    If iRow <> 0 Then
                        int明細位置 += 1
                        ReDim Preserve obj明細(30, int明細位置)     '3330Add
                        If intSIMRCODE <> 0 Then
                            obj明細(0, int明細位置) = "　　" & strHinnm
                        Else
                            obj明細(0, int明細位置) = strHinnm
                        End If
                        obj明細(5, int明細位置) = strFOD略称
                    End If
                    Pobj明細位置(iRow) = int明細位置
                Next
                Pint明細位置_最大 = int明細位置
            End If
            ''1食数(予定)
            ''同じ列にないか調べる
            For i As Integer = 0 To 3  'Pobj使用料
                ' Unlike the dish writer, a match only moves the cursor; there is no separate
                ' shared-row position here.
                If ItsAppBase.SysValope.ObjToDec(Pobj使用料(i)) = ItsAppBase.SysValope.ObjToDec(drRow("SIYORYO1")) And ItsAppBase.SysValope.ObjToDec(drRow("SIYORYO1")) <> 0 Then
                    int明細位置 = ItsAppBase.SysValope.ObjToInt(Pobj明細位置(i))
                    Exit For
                End If
            Next

            ' Grade bands apply under the same SIMKOSU and SIMGSUU test as for dish foods; this
            ' path sets no flags and adds no row afterwards.
            If intTAIKB = 2 Then            ''学校とは給食単位(学校だけ)
                ''麦飯/
                If intSIMGNBKB <> 0 And objヘッダー.パターン区分 = 0 Then
                    ''****************************************************
                    ''パターン2（献立はデータ上は全学校同じであるから、学校を消去しながら出力する（数の配分する））
                    ''****************************************************
                    If decK数 = ItsAppBase.SysValope.ObjToDec(drRow("KYOKOSUU3")) And decG数 = (ItsAppBase.SysValope.ObjToDec(drRow("KYOKOSUU3"))) * ItsAppBase.SysValope.ObjToDec(drRow("KYOKIKSU3")) Then
                        Sub_Set_食品詳細_学年別供給(objヘッダー, int対象人数_Add, int明細位置, drRow, obj明細, intKYOKEITAI, obj明細計)
                    End If
                Else
                    '' 一般の献立（２行）
                    str単位1 = ItsAppBase.SysValope.ObjToStr(drRow("TANI1"))
                    decSIYORYO1 = ItsAppBase.SysValope.ObjToDec(drRow("SIYORYO1"))
                    dec総使用量 = ItsAppBase.SysValope.ObjToDec(System.Math.Truncate((decK数 * int対象人数_Add) + 0.99))    '総消化吸収
                    dec総金額 = System.Math.Round(dec予定 * int対象人数_Add, MidpointRounding.AwayFromZero)

                    If decG数 <> 0 Then                 '2015Add
                        obj明細(int開始列, int明細位置) = "'" & decK数.ToString("##0.00; ; ; ")
                        obj明細(int開始列 + 1, int明細位置) = str単位1
                    End If

                    obj明細(int開始列 + 2, int明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                    obj明細(int開始列 + 3, int明細位置) = "'" & dec予定.ToString("#,0.00; ; ; ")
                    obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")
                    obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")
                End If
            Else                            ''学校とは給食単位(学校だけ)以外(全校と(市職員県職員同じ）)

                If decK数 <> 0 Then

                    decSIYORYO1 = ItsAppBase.SysValope.ObjToDec(drRow("SIYORYO1"))

                Else
                    decSIYORYO1 = 0.0
                End If

                str単位1 = ItsAppBase.SysValope.ObjToStr(drRow("TANI1"))
                dec総使用量 = ItsAppBase.SysValope.ObjToDec(System.Math.Truncate((decK数 * int対象人数_Add) + 0.99))    '総消化吸収
                dec総金額 = System.Math.Round(dec予定 * int対象人数_Add, MidpointRounding.AwayFromZero)


                If decG数 <> 0 Then                 '2015Add
                    obj明細(int開始列, int明細位置) = "'" & decK数.ToString("##0.00; ; ; ")
                    obj明細(int開始列 + 1, int明細位置) = str単位1
                End If

                obj明細(int開始列 + 2, int明細位置) = "'" & decSIYORYO1.ToString("##0.00; ; ; ")
                obj明細(int開始列 + 3, int明細位置) = "'" & dec予定.ToString("#,0.00; ; ; ")
                obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")
                obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")
            End If
        Else
            str単位1 = ItsAppBase.SysValope.ObjToStr(drRow("TANI2"))
            decSIYORYO1 = ItsAppBase.SysValope.ObjToDec(drRow("SIYORYO2"))                                                    '2014066追加
            dec総使用量 = ItsAppBase.SysValope.ObjToDec((decSIYORYO1 * int対象人数_Add) * 0.001)                  '総消化吸収             '2014066追加
            dec総金額 = System.Math.Round(dec予定 * int対象人数_Add, MidpointRounding.AwayFromZero)

            If decG数 <> 0 Then                 '2015Add
                obj明細(int開始列, int明細位置) = "'" & decG数.ToString("##0.00; ; ; ")
                obj明細(int開始列 + 1, int明細位置) = str単位1
            End If


            ' Same parenthesised layout as for dish foods, but without the plain form for a zero
            ' head count.
            If decG数 <> 0 Then                 '2015Add
                If ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; ")) < 10 Then
                    obj明細(int開始列 + 2, int明細位置) = "'(  " & CStr(ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; "))) & " )"
                ElseIf ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; ")) < 100 Then
                    obj明細(int開始列 + 2, int明細位置) = "'( " & CStr(ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; "))) & " )"
                ElseIf ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; ")) < 1000 Then
                    obj明細(int開始列 + 2, int明細位置) = "'(" & CStr(ItsAppBase.SysValope.ObjToDec(decSIYORYO1.ToString("##0.00; ; ; "))) & " )"
                End If
            End If
            obj明細(int開始列 + 3, int明細位置) = "'" & dec予定.ToString("#,0.00; ; ; ")
            obj明細(int開始列 + 4, int明細位置) = dec総使用量.ToString("##0.00; ; ; ")
            obj明細(int開始列 + 5, int明細位置) = dec総金額.ToString("#,##0; ; ; ")
        End If
        ''******************************************************************************************************************
        ''******************************************************************************************************************
        ''
        ''      食品情報上記内訳出力後　総使用量を加算しておく
        ''
        ''******************************************************************************************************************
        ''******************************************************************************************************************
        If PblnKYOKYU = True And intTAIKB = 2 Then
        Else
            ' Totals are skipped only for group 2 while PblnKYOKYU is set; the band writer adds
            ' group 2's amounts on its own.
            dec使用量計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int開始列計 + 2)) : obj明細計(0, int開始列計 + 2) = dec使用量計 + decSIYORYO1
            dec予定計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int開始列計 + 3)) : obj明細計(0, int開始列計 + 3) = dec予定計 + dec予定
            dec総金額計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int開始列計 + 5)) : obj明細計(0, int開始列計 + 5) = dec総金額計 + dec総金額
        End If
    End Sub

    ''' <summary>
    ''' Writes group 2 of one food as one line per grade band in array columns 12 to 17, using the
    ''' grade counts from the header. KYOKEITAI 1 gives six one-grade bands, 2 gives three two-grade
    ''' bands and 3 gives two three-grade bands; any other value writes nothing. Each band's amount
    ''' is added to totals cell 11, the amount total of group 2.
    ''' </summary>
    Private Sub Sub_Set_食品詳細_学年別供給(ByVal objヘッダー As clsヘッダー, ByVal intNINZU As Integer, ByRef int明細位置 As Integer, ByVal drFOD As DataRow, ByRef obj明細(,) As Object, ByVal intKEITAI As Integer, ByRef obj明細計(,) As Object)
        Dim intWK学級数 As Integer = 0                                  '同じ列に出力

        Dim int列_開始 As Integer = 12                                  '1食数(予定)
        Dim int列_総 As Integer = 11                                    '1食数(計)を累計する場所

        Dim dec総金額計 As Decimal = 0.0
        Dim objNinzu() As Object
        Select Case intKEITAI
            Case 1
                intWK学級数 = 6
                Pint学級数_2 = 6
                ReDim objNinzu(intWK学級数 - 1)
                objNinzu(0) = objヘッダー.学年人数1
                objNinzu(1) = objヘッダー.学年人数2
                objNinzu(2) = objヘッダー.学年人数3
                objNinzu(3) = objヘッダー.学年人数4
                objNinzu(4) = objヘッダー.学年人数5
                ' With 職員区分 0 the teachers join the last band. With 1, Sub_Set_数量 has moved them
                ' into group 4 instead.
                If objヘッダー.職員区分 = 0 Then
                    objNinzu(5) = objヘッダー.学年人数6 + objヘッダー.教員数
                Else
                    objNinzu(5) = objヘッダー.学年人数6
                End If


            Case 2
                intWK学級数 = 3
                Pint学級数_2 = 3
                ReDim objNinzu(intWK学級数 - 1)

                objNinzu(0) = objヘッダー.学年人数1 + objヘッダー.学年人数2
                objNinzu(1) = objヘッダー.学年人数3 + objヘッダー.学年人数4
                If objヘッダー.職員区分 = 0 Then
                    objNinzu(2) = objヘッダー.学年人数5 + objヘッダー.学年人数6 + objヘッダー.教員数
                Else
                    objNinzu(2) = objヘッダー.学年人数5 + objヘッダー.学年人数6
                End If
            Case 3
                intWK学級数 = 2
                Pint学級数_2 = 2
                ReDim objNinzu(intWK学級数 - 1)
                objNinzu(0) = objヘッダー.学年人数1 + objヘッダー.学年人数2 + objヘッダー.学年人数3
                If objヘッダー.職員区分 = 0 Then
                    objNinzu(1) = objヘッダー.学年人数4 + objヘッダー.学年人数5 + objヘッダー.学年人数6 + objヘッダー.教員数
                Else
                    objNinzu(1) = objヘッダー.学年人数4 + objヘッダー.学年人数5 + objヘッダー.学年人数6
                End If
        End Select

        For iR As Integer = 0 To intWK学級数 - 1
            Dim decG数 As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("SIMGSUU"))
            Dim decFODSEIBN23 As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("FODSEIBN23"))
            Dim intSIMKIKAK As Integer = ItsAppBase.SysValope.ObjToInt(drFOD("SIMKIKAK"))
            ' Band columns carry the suffix iR*KEITAI+1: KEITAI 2 reads suffixes 1, 3 and 5,
            ' KEITAI 3 reads 1 and 4, and KEITAI 1 reads 1 to 6.
            Dim decK数 As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KYOKOSUU" & CStr((iR + 1) * intKEITAI - (intKEITAI - 1))))
            Dim decKYOKIKSU As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KYOKIKSU" & CStr((iR + 1) * intKEITAI - (intKEITAI - 1))))

            Dim dec人数 As Decimal
            dec人数 = ItsAppBase.SysValope.ObjToDec(objNinzu(iR))

            Dim dec単価 As Decimal = Fnc_Get_単価_学年別供給内訳(intNINZU, intKEITAI, iR, drFOD, decG数)         '単価

            Dim str単位2 As String = ItsAppBase.SysValope.ObjToStr(drFOD("HOUNAME" & CStr((iR + 1) * intKEITAI - (intKEITAI - 1))))

            Dim dec使用量 As Decimal = 0.0
            Dim dec総金額 As Decimal = 0.0

            ' Uncounted foods: SIMGSUU times the band count is scaled by 100 / (100 − FODSEIBN23)
            ' when FODSEIBN23 is neither 0 nor 100. Example: 10 per person, 30 people and 20 give
            ' 300 × 100 / 80 = 375. Otherwise the usage is KYOKIKSU times the band's SDKNINZU1
            ' column. Counted foods round up as elsewhere, by adding 0.99 and truncating.
            If intSIMKIKAK = 0 Then
                If decFODSEIBN23 <> 0 And decFODSEIBN23 <> 100 Then
                    dec使用量 = ((decG数 * dec人数) * 100) / (100 - decFODSEIBN23)
                Else
                    dec使用量 = (decKYOKIKSU * ItsAppBase.SysValope.ObjToDec(drFOD("SDKNINZU1" & CStr((iR + 1) * intKEITAI - (intKEITAI - 1)))))
                End If
            Else
                dec使用量 = Math.Truncate(ItsAppBase.SysValope.ObjToDec((decK数 * dec人数) + 0.99))
            End If
            ' Band amount is the band unit price times the band's count, rounded half away from
            ' zero.
            dec総金額 = System.Math.Round(dec単価 * dec人数, MidpointRounding.AwayFromZero)

            '対象学級使用量は食数詳細（シート列「１食使用料(計)」)に入れる。
            '      対象人数1 = 0.5　　対象人数2 = 0.5　　対象人数3 = 1　と、対象人数1の始めのみに
            '      対象学級使用量が出力されていたのを対象人数2の位置に出力する。

            Dim int明細位置2 As Integer = int明細位置
            Dim flg_行共有 As Boolean = False
            ' A band whose KYOKIKSU equals group 1's SIYORYO2 prints on group 1's row and does not
            ' advance the cursor; otherwise bands fill consecutive rows. Each band records its row
            ' and quantity, for groups 3 and 4 to compare against.
            If Pdec使用量_1 = decKYOKIKSU Then
                flg_行共有 = True
                int明細位置2 = Pint明細_1
            End If

            Pint明細_2(iR) = int明細位置2
            Pdec使用量_2(iR) = decKYOKIKSU


            Dim intSIMRCODE As Integer = 0
            Dim strHinnm As String = ""
            Dim strFOD略称 As String = ""

            intSIMRCODE = ItsAppBase.SysValope.ObjToInt(drFOD("SIMRCODE"))
            strHinnm = ItsAppBase.SysValope.ObjToStr(drFOD("FODNAME"))
            strFOD略称 = ItsAppBase.SysValope.ObjToStr(drFOD("SIRRYAKUNM"))

            If intSIMRCODE <> 0 Then    '' 料理にがない場合stringEmpty
                obj明細(0, int明細位置2) = "　　" & strHinnm
            Else
                obj明細(0, int明細位置2) = strHinnm
            End If
            obj明細(5, int明細位置2) = strFOD略称

            If decG数 <> 0 Then
                obj明細(int列_開始, int明細位置2) = "'" & decK数.ToString("##0.00; ; ; ")
                obj明細(int列_開始 + 1, int明細位置2) = str単位2
            End If

            obj明細(int列_開始 + 2, int明細位置2) = "'" & decKYOKIKSU.ToString("##0.00; ; ; ")
            obj明細(int列_開始 + 3, int明細位置2) = "'" & dec単価.ToString("#,0.00; ; ; ")
            obj明細(int列_開始 + 4, int明細位置2) = dec使用量.ToString("##0.00; ; ; ")
            obj明細(int列_開始 + 5, int明細位置2) = dec総金額.ToString("#,##0; ; ; ")
            dec総金額計 = ItsAppBase.SysValope.ObjToDec(obj明細計(0, int列_総))
            obj明細計(0, int列_総) = dec総金額計 + dec総金額
            ' No row is added after the last band; the caller decides whether one follows.
            If Not (iR = intWK学級数 - 1) Then      ''最後の行では改行しない
                If flg_行共有 = False Then
                    int明細位置 += 1
                    ReDim Preserve obj明細(30, int明細位置)     '3330Add
                End If
            End If
        Next
    End Sub

    '******************************************************************************
    ''　　機能     単価を返す（学年別供給内訳行用）
    ''　　補足     飯・副食のいずれとも異なる単価計算方法
    ''　　返り値   単価
    ''　　機能説明
    ''******************************************************************************
    Public Function Fnc_Get_単価_学年別供給内訳(ByVal intNINZU As Integer, ByVal intKEITAI As Integer, ByVal intR As Integer, ByVal drFOD As DataRow, ByVal decGSUU As Decimal) As Decimal
        ' Unit price for one grade band, read from the band's suffixed columns. With a price
        ' category, tax category 0 adds Pdec税率 percent, so 100 at a rate of 10 gives 110; any
        ' other tax category multiplies KIKTANKA by KYOKOSUU. Without a category the price is
        ' KIKSURYO × SIMYOTEI / decGSUU × KYOKOSUU, or 0 when KIKSURYO is 0. In that branch
        ' decGSUU must be non-zero, because Decimal division by zero throws.
        Dim str価格区分 As String = ItsAppBase.SysValope.ObjToStr(drFOD("KIKKBN1" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim int消費税区分 As Integer = ItsAppBase.SysValope.ObjToInt(drFOD("KIKSZEIKBN" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim decKIKSURYO As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KIKSURYO" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim decKIKTANKA As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KIKTANKA" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim decKYOKOSUU As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("KYOKOSUU" & CStr((intR + 1) * intKEITAI - (intKEITAI - 1))))
        Dim dec予定 As Decimal = ItsAppBase.SysValope.ObjToDec(drFOD("SIMYOTEI"))

        Dim decRet As Decimal = 0

        If str価格区分 <> "" Then
            If int消費税区分 = 0 Then
                decRet = ItsAppBase.SysValope.ObjToDec(decKIKTANKA * (1 + Pdec税率 * 0.01))

            Else
                decRet = decKIKTANKA * decKYOKOSUU

            End If

        Else
            If decKIKSURYO <> 0 Then
                decRet = ((decKIKSURYO * dec予定) / decGSUU) * decKYOKOSUU
            Else
                decRet = 0
            End If
        End If
        Return decRet
    End Function


    ''' <summary>
    ''' Writes one day's detail array as pages of up to 39 rows, each with its own header, and only
    ''' the day's last page gets the footer. After each page it copies the template to the next
    ''' block and advances intPage, so the caller always ends up with one unused copied block.
    ''' </summary>
    Private Sub Sub_SetExcel_明細(ByVal objSheet As Object, ByVal objRow As DataRow, ByVal objヘッダー As clsヘッダー, ByVal obj明細(,) As Object, ByRef intPage As Integer, ByRef obj明細計(,) As Object)

        Dim intRWindex As Integer
        Dim intCLMNindex As Integer
        Dim objRange As Object
        Try

            ' Transposes columns by rows into rows by columns for Range.Value and drops the final
            ' row, which in the usual layout is the empty row allocated after the last item. With
            ' no items the result has no rows, so no page, header or footer is written.
            Dim obj明細3(obj明細.GetLength(1) - 1 - 1, obj明細.GetLength(0) - 1) As Object
            For intRWindex = 0 To obj明細3.GetLength(0) - 1     ''行
                For intCLMNindex = 0 To obj明細3.GetLength(1) - 1     ''列
                    obj明細3(intRWindex, intCLMNindex) = obj明細(intCLMNindex, intRWindex)

                Next
            Next

            'dtCols 行項目数
            Dim intTotalRows As Integer
            Dim intPages As Integer

            intPages = 0
            intTotalRows = obj明細3.GetLength(0)
            ' Rows per page are capped at CintMeisaiRowNum. Example: 85 detail rows give 3 pages of
            ' 39, 39 and 7 rows.
            intPages = CInt(Math.Ceiling(CDec(intTotalRows) / CintMeisaiRowNum))

            For rw1 As Integer = 0 To intPages - 1  '1-1=0で実行しないことに気をつけて！
                Dim intRW As Integer = 0
                Dim intColmn As Integer = obj明細3.GetLength(1) - 1
                ' intRW holds the row count of this page and becomes its last index after the
                ' decrement below.
                If intTotalRows <= CintMeisaiRowNum Then
                    intRW = intTotalRows
                Else
                    If (intTotalRows - (rw1 * CintMeisaiRowNum)) <= CintMeisaiRowNum Then
                        intRW = (intTotalRows - (rw1 * CintMeisaiRowNum))
                    Else
                        intRW = CintMeisaiRowNum
                    End If
                End If

                intRW -= 1
                Dim obj明細2(intRW, 0) As Object
                Dim obj明細4(intRW, intColmn) As Object


                For i As Integer = 0 To intRW
                    For j As Integer = 0 To obj明細3.GetLength(1) - 1
                        obj明細4(i, j) = obj明細3(i + rw1 * CintMeisaiRowNum, j)
                    Next

                    Dim str単位_1 As String
                    Dim str単位_2 As String
                    Dim str単位_3 As String
                    Dim str単位_4 As String
                    ' Column AF shows the first non-empty unit among the four groups' unit columns
                    ' 7, 13, 19 and 25.
                    str単位_1 = ItsAppBase.SysValope.ObjToStr(obj明細3(i + (rw1 * CintMeisaiRowNum), 7)).Trim
                    str単位_2 = ItsAppBase.SysValope.ObjToStr(obj明細3(i + (rw1 * CintMeisaiRowNum), 13)).Trim
                    str単位_3 = ItsAppBase.SysValope.ObjToStr(obj明細3(i + (rw1 * CintMeisaiRowNum), 19)).Trim
                    str単位_4 = ItsAppBase.SysValope.ObjToStr(obj明細3(i + (rw1 * CintMeisaiRowNum), 25)).Trim
                    If str単位_1 <> "" Then
                        obj明細2(i, 0) = str単位_1
                    ElseIf str単位_2 <> "" Then
                        obj明細2(i, 0) = str単位_2
                    ElseIf str単位_3 <> "" Then
                        obj明細2(i, 0) = str単位_3
                    ElseIf str単位_4 <> "" Then
                        obj明細2(i, 0) = str単位_4
                    End If

                Next
                ' Row heights are set before the header text is written into the same block.
                Sub_Set_ヘッダー高(objSheet, intPage)
                Sub_SetExcel_ヘッダー(objSheet, intPage, objRow, objヘッダー)
                Dim intR1 As Integer = 0
                Dim intR2 As Integer = 0

                ' Details start two rows below CintMeisaiTopRow, and intR2 is inclusive: 39 rows
                ' on page 1 fill rows 61 to 99.
                intR1 = CintPageRowNum * intPage + CintMeisaiTopRow + 2
                intR2 = intR1 + intRW

                objRange = objSheet.Range("A" & CStr(intR1) & ":" & "AD" & CStr(intR2))
                objRange.Value = obj明細4
                objRange = objSheet.Range("AF" & CStr(intR1) & ":" & "AF" & CStr(intR2))
                objRange.Value = obj明細2
                ' Footer totals cover the whole day, so they appear only on the day's last page.
                If rw1 = intPages - 1 Then
                    Sub_SetExcel_フッター(objSheet, obj明細計, intPage)
                End If
                intPage += 1
                Sub_Copy_ページ(objSheet, intPage)
            Next

        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRange, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''************************************************************************************************
    '' 機能     ：ヘッダー行の高さ設定
    '' 機能説明 ：
    '' 備考     ：
    ''************************************************************************************************
    Private Sub Sub_Set_ヘッダー高(ByVal objSheet As Object, ByVal intページ数 As Integer)
        ' Sets fixed heights for header rows 1 to 9 of a page block and 12 for rows 10 to 56 of
        ' it. That last range runs six rows into the next block; a following page resets those
        ' rows with its own call, and the spare trailing block is deleted by Export.
        Dim objRANGE As Object
        Try
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 1)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 1)))
            objRANGE.RowHeight = 8.25
            objRANGE = objSheet.Range("A" & CStr(intページ数 * CintPageRowNum + 2) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 2)))
            objRANGE.RowHeight = 24.75
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 3)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 3)))
            objRANGE.RowHeight = 8.25
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 4)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 5)))
            objRANGE.RowHeight = 13.5
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 6)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 6)))
            objRANGE.RowHeight = 9
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 7)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 8)))
            objRANGE.RowHeight = 14.25
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 9)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 9)))
            objRANGE.RowHeight = 12
            objRANGE = objSheet.Range("A" & CStr((intページ数 * CintPageRowNum + 10)) & ":" & "A" & CStr((intページ数 * CintPageRowNum + 56)))
            objRANGE.RowHeight = 12
        Finally
            Try
                PobjEXCEL.Fnc_Release_Object(objRANGE, ItsEditFile.Excel.ReleaseCOM.Release)
            Catch ex As Exception
            End Try

        End Try

    End Sub
    ''' <summary>
    ''' Reloads the day's head counts into the header through stored procedure SKYM170S800Get数量,
    ''' keyed by SDKCODE, date, SIMYOBIKBN1 and 2, school code, pattern and 職員区分. Each result row
    ''' carries an SDKTAIKB of 1 to 4, and only group 2's row supplies the six grade counts and the
    ''' teachers (NINZU1 to NINZU7). On an Err result it shows message 2013 and returns with every
    ''' count at zero.
    ''' </summary>
    Private Sub Sub_Set_数量(ByRef objヘッダー As clsヘッダー, ByVal objRow As DataRow)
        Dim dtmSIMYMD As Date
        If ItsAppBase.SysValope.ObjTryToDate(objRow("SIMYMD"), dtmSIMYMD) <> ItsAppBase.SysConst.Returns.Success Then
            dtmSIMYMD = CdtmErr_日付
        End If

        ' A new SQL Server access object is made for each day; the three nested Finally blocks
        ' dispose the result table, the parameters and the access object.
        Dim obj As New ItsAppBase.DataAccess(ItsAppBase.DataAccess.DBConnection.SQLServer)
        Try
            Dim obj検索 As New ItsAppBase.DataParam_SQLServer
            Try
                obj検索.Item.Clear()
                obj検索.Add_In("@i試案コード", ItsAppBase.SysValope.ObjToInt(objRow("SDKCODE")))
                obj検索.Add_In("@i摘要日", dtmSIMYMD)
                obj検索.Add_In("@i献立種類", ItsAppBase.SysValope.ObjToInt(objRow("SIMYOBIKBN1")))
                obj検索.Add_In("@i献立区分", ItsAppBase.SysValope.ObjToInt(objRow("SIMYOBIKBN2")))
                obj検索.Add_In("@i学校コード", objヘッダー.学校コード)
                obj検索.Add_In("@iパターン区分", objヘッダー.パターン区分)
                obj検索.Add_In("@i職員区分", objヘッダー.職員区分)

                Dim dtResult As New DataTable
                Try
                    ' Counts are cleared first, so groups absent from the result, a day without
                    ' rows and a failed read count as zero rather than as the previous day.
                    objヘッダー.対象人数1 = 0
                    objヘッダー.対象人数1_牛乳除去 = 0
                    objヘッダー.対象人数2 = 0
                    objヘッダー.対象人数2_牛乳除去 = 0
                    objヘッダー.対象人数3 = 0
                    objヘッダー.対象人数3_牛乳除去 = 0
                    objヘッダー.対象人数4 = 0
                    objヘッダー.対象人数4_牛乳除去 = 0
                    objヘッダー.学年人数1 = 0
                    objヘッダー.学年人数2 = 0
                    objヘッダー.学年人数3 = 0
                    objヘッダー.学年人数4 = 0
                    objヘッダー.学年人数5 = 0
                    objヘッダー.学年人数6 = 0
                    objヘッダー.教員数 = 0
                    objヘッダー.人数合計 = 0
                    ' Any other non-success result returns without a message, also with every
                    ' count at zero.
                    Select Case obj.SP_GetData("SKYM170S800Get数量", obj検索, dtResult)
                        Case ItsAppBase.SysConst.Returns.Success
                        Case ItsAppBase.SysConst.Returns.Err
                            ItsAppBase.SysMsg.MessageID = 2013
                            ItsAppBase.SysMsg.MessageItem1 = "人数の読込"
                            ItsAppBase.SysMsg.MessageDsp()
                            Return
                        Case Else
                            Return
                    End Select

                    ''学年順に入っている（１、２、３、４、５、６、７）
                    If objヘッダー.職員区分 = 0 Then
                        ' 職員区分 0: each group's counts are copied as they are.
                        For Each dr As DataRow In dtResult.Rows
                            Dim nSDKTAIKB As Integer = ItsAppBase.SysValope.ObjToInt(dr("SDKTAIKB"))
                            Select Case nSDKTAIKB
                                Case 1
                                    objヘッダー.対象人数1 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数1_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                                Case 2
                                    objヘッダー.対象人数2 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数2_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                                    objヘッダー.学年人数1 = ItsAppBase.SysValope.ObjToInt(dr("NINZU1"))
                                    objヘッダー.学年人数2 = ItsAppBase.SysValope.ObjToInt(dr("NINZU2"))
                                    objヘッダー.学年人数3 = ItsAppBase.SysValope.ObjToInt(dr("NINZU3"))
                                    objヘッダー.学年人数4 = ItsAppBase.SysValope.ObjToInt(dr("NINZU4"))
                                    objヘッダー.学年人数5 = ItsAppBase.SysValope.ObjToInt(dr("NINZU5"))
                                    objヘッダー.学年人数6 = ItsAppBase.SysValope.ObjToInt(dr("NINZU6"))
                                    objヘッダー.教員数 = ItsAppBase.SysValope.ObjToInt(dr("NINZU7"))
                                Case 3
                                    objヘッダー.対象人数3 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数3_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                                Case 4
                                    objヘッダー.対象人数4 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数4_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                            End Select

                        Next
                    ElseIf objヘッダー.職員区分 = 1 Then
                        '教員数を職員の人数に加算する
                        Dim int教員数計 As Integer = 0
                        ' 職員区分 1: NINZU7 of every group row read up to and including group 4 is
                        ' added to group 4's counts, milk removal included. Example: NINZU7 of 2,
                        ' 5, 3 and 1 for groups 1 to 4 in that order, with group 4 NINZU 20, give
                        ' 31. A group row that comes after group 4 is not added. Any other 職員区分
                        ' value leaves all counts at zero.
                        For Each dr As DataRow In dtResult.Rows
                            Select Case ItsAppBase.SysValope.ObjToInt(dr("SDKTAIKB"))
                                Case 1
                                    objヘッダー.対象人数1 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数1_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                                    int教員数計 += ItsAppBase.SysValope.ObjToInt(dr("NINZU7"))

                                Case 2
                                    objヘッダー.対象人数2 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数2_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                                    objヘッダー.学年人数1 = ItsAppBase.SysValope.ObjToInt(dr("NINZU1"))
                                    objヘッダー.学年人数2 = ItsAppBase.SysValope.ObjToInt(dr("NINZU2"))
                                    objヘッダー.学年人数3 = ItsAppBase.SysValope.ObjToInt(dr("NINZU3"))
                                    objヘッダー.学年人数4 = ItsAppBase.SysValope.ObjToInt(dr("NINZU4"))
                                    objヘッダー.学年人数5 = ItsAppBase.SysValope.ObjToInt(dr("NINZU5"))
                                    objヘッダー.学年人数6 = ItsAppBase.SysValope.ObjToInt(dr("NINZU6"))
                                    objヘッダー.教員数 = ItsAppBase.SysValope.ObjToInt(dr("NINZU7"))
                                    int教員数計 += ItsAppBase.SysValope.ObjToInt(dr("NINZU7"))

                                Case 3
                                    objヘッダー.対象人数3 = ItsAppBase.SysValope.ObjToInt(dr("NINZU"))
                                    objヘッダー.対象人数3_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO"))
                                    int教員数計 += ItsAppBase.SysValope.ObjToInt(dr("NINZU7"))

                                Case 4
                                    int教員数計 += ItsAppBase.SysValope.ObjToInt(dr("NINZU7"))
                                    objヘッダー.対象人数4 = ItsAppBase.SysValope.ObjToInt(dr("NINZU")) + int教員数計
                                    objヘッダー.対象人数4_牛乳除去 = ItsAppBase.SysValope.ObjToInt(dr("NINZU_JO")) + int教員数計

                            End Select
                        Next
                    End If

                    '人数合計
                    objヘッダー.人数合計 = objヘッダー.対象人数1 + objヘッダー.対象人数2 + objヘッダー.対象人数3 + objヘッダー.対象人数4

                Finally
                    If dtResult IsNot Nothing Then
                        dtResult.Dispose()
                    End If
                End Try
            Finally
                If obj検索 IsNot Nothing Then
                    obj検索.Dispose()
                End If
            End Try
        Finally
            If obj IsNot Nothing Then
                obj.Dispose()
            End If
        End Try

    End Sub
End Class
