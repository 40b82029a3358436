' Gets a day's head counts from a stored procedure, prints a report from a layout file, clears and
' enables the screen's controls, and builds the column set for print data. Sub_CLR_Body_INIT loads
' the staff mode m_職員量区分 and the pattern class m_ptn_KBN from the parameter master, and Sub_Set_数量
' later sends both to the count query, so the initialisation has to run first. The counts
' Sub_Set_数量 writes are class fields, so each call replaces the previous day's values.
' Sub_Enabled_Control moves the screen between input, decided and printing states. Fnc_Print has
' to find both a master record and a layout file before any output happens.
Imports ItsAppBase

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form


#Region "数量セット処理"
    ''' <summary>数量ヘッダー情報をセットする</summary>
    ''' <param name="objRow">データ行</param>
    ''' <remarks></remarks>
    Private Sub Sub_Set_数量(ByVal objRow As DataRow)
        Dim dtmSIMYMD As Date
        ' If SIMYMD is not a valid date, the error-date constant is used instead, so the query
        ' still gets a date parameter rather than failing here.
        If ItsAppBase.SysValope.ObjTryToDate(objRow.Item("SIMYMD"), dtmSIMYMD) <> SysConst.Returns.OK Then dtmSIMYMD = CdtmErr_日付

        Using Data As New DataAccess
            Using Param As New DataParam_SQLServer
                ' The parameter set is cleared before the seven inputs are added, so the procedure
                ' gets only this call's values.
                Param.Item.Clear()
                'ディクショナリの設定
                Param.Add_In("@i試案コード", ItsAppBase.SysValope.ObjToInt(objRow.Item("SDKCODE")))
                Param.Add_In("@i摘要日", dtmSIMYMD)
                Param.Add_In("@i献立種類", ItsAppBase.SysValope.ObjToInt(objRow.Item("SIMYOBIKBN1")))
                Param.Add_In("@i献立区分", ItsAppBase.SysValope.ObjToInt(objRow.Item("SIMYOBIKBN2")))
                Param.Add_In("@i学校コード", ItsAppBase.SysValope.ObjToInt(gcn学校コード.Value))
                Param.Add_In("@iパターン区分", ItsAppBase.SysValope.ObjToInt(m_ptn_KBN))
                ' The staff mode goes in as it stands. The same value decides below which of the
                ' two row-handling branches runs.
                Param.Add_In("@i職員区分", m_職員量区分)

                Using dtD数量 As New DataTable
                    ' Every count is reset before the query, so a day without rows, or a failed
                    ' read, counts nobody rather than keeping the previous call's counts.
                    対象人数1 = 0
                    対象人数1_牛乳除去 = 0
                    対象人数2 = 0
                    対象人数2_牛乳除去 = 0
                    対象人数3 = 0
                    対象人数3_牛乳除去 = 0
                    対象人数4 = 0
                    対象人数4_牛乳除去 = 0
                    人数合計 = 0
                    学年人数1 = 0
                    学年人数2 = 0
                    学年人数3 = 0
                    学年人数4 = 0
                    学年人数5 = 0
                    学年人数6 = 0
                    教員数 = 0
                    ' The procedure fills dtD数量 with one row per target type, keyed by SDKTAIKB.
                    ' Only the OK and NG results are handled, so any other result leaves every
                    ' count at zero and shows no message.
                    Select Case Data.SP_GetData("SKYM170S800Get数量", Param, dtD数量)
                        ' On success, the school class is the first digit of the school code, so
                        ' 31012 gives 3.
                        Case SysConst.Returns.OK

                            '学校区分の取得
                            Dim int学校コード As Integer = ItsAppBase.SysValope.ObjToInt(gcn学校コード.Value)
                            学校区分 = ItsAppBase.SysValope.ObjToInt(int学校コード.ToString.Substring(0, 1))

                            ' Staff modes other than 0 and 1 leave every count at the zero set
                            ' before the query.
                            If m_職員量区分 = 0 Then
                                '共通項目セット
                                For Each Row As DataRow In dtD数量.Rows
                                    ' Type values other than 1 to 4 are ignored. If two rows share
                                    ' a type, the later row overwrites the earlier one's counts.
                                    Select Case ItsAppBase.SysValope.ObjToInt(Row.Item("SDKTAIKB"))
                                        Case 1
                                            対象人数1 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数1_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                        ' Only the type 2 row supplies the grade counts NINZU1 to
                                        ' NINZU6 and the teacher count NINZU7.
                                        Case 2
                                            対象人数2 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数2_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                            学年人数1 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU1"))
                                            学年人数2 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU2"))
                                            学年人数3 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU3"))
                                            学年人数4 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU4"))
                                            学年人数5 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU5"))
                                            学年人数6 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU6"))
                                            教員数 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU7"))
                                        Case 3
                                            対象人数3 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数3_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                        Case 4
                                            対象人数4 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数4_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                    End Select
                                Next
                            ElseIf m_職員量区分 = 1 Then
                                ' In staff mode 1, the NINZU7 values of the rows read so far are
                                ' summed, and that sum is folded into the type 4 counts.
                                Dim int教員数計 As Integer = 0
                                For Each Row As DataRow In dtD数量.Rows
                                    Select Case ItsAppBase.SysValope.ObjToInt(Row.Item("SDKTAIKB"))
                                        Case 1
                                            対象人数1 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数1_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                            int教員数計 = int教員数計 + ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU7"))
                                        Case 2
                                            対象人数2 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数2_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                            学年人数1 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU1"))
                                            学年人数2 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU2"))
                                            学年人数3 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU3"))
                                            学年人数4 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU4"))
                                            学年人数5 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU5"))
                                            学年人数6 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU6"))
                                            教員数 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU7"))
                                            ' 教員数 still takes only the type 2 row's NINZU7. The
                                            ' running total gets the same value separately.
                                            int教員数計 = int教員数計 + ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU7"))
                                        Case 3
                                            対象人数3 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU"))
                                            対象人数3_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO"))
                                            int教員数計 = int教員数計 + ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU7"))
                                        Case 4
                                            ' Type 4 adds its own NINZU7 before adding the total
                                            ' to both of its counts. For example, rows 1, 2 and 3
                                            ' with NINZU7 of 1, 2 and 3, then a type 4 row with
                                            ' NINZU 50 and NINZU7 4, give a total of 10, so 対象人数4
                                            ' becomes 60. Rows after the type 4 row do not reach
                                            ' it.
                                            int教員数計 = int教員数計 + ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU7"))
                                            対象人数4 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU")) + int教員数計
                                            対象人数4_牛乳除去 = ItsAppBase.SysValope.ObjToInt(Row.Item("NINZU_JO")) + int教員数計
                                    End Select
                                Next
                            End If
                            人数合計 = 対象人数1 + 対象人数2 + 対象人数3 + 対象人数4

                        ' On NG the counts stay at zero and the failed read is shown.
                        Case SysConst.Returns.NG
                            ' Message 2013 names the failed step as the head-count read.
                            SysMsg.MessageID = 2013
                            SysMsg.MessageItem1 = "人数の読込"
                            SysMsg.MessageDsp()
                    End Select
                End Using
            End Using
        End Using
    End Sub
#End Region

#Region "印刷処理"
    ''' <summary>印刷処理 </summary>
    ''' <param name="enm印刷区分"></param>
    ''' <returns>リターンコード</returns>
    ''' <remarks></remarks>
    Private Function Fnc_Print(ByVal enm印刷区分 As ItsPrint_AR.PrintOpen.PrintMode, ByVal objDT As DataTable) As SysConst.Returns

        'レポート定義体
        Dim strReportFile As String = String.Empty

        '帳票オブジェクト格納部分
        Dim strReportName As String
        ' The report layout's file name comes from the report management master, keyed by this
        ' program's ID and 0.
        Using CM As New ItsCustom.Master

            Using SC As New ItsEntity.AppC帳票管理
                If CM.getC帳票管理(ItsAppBase.Common.ProgramID, 0, SC) = SysConst.Returns.OK Then
                    strReportName = SC.レポートファイル
                Else
                    ' With no master record, a system environment error is shown and errSysError
                    ' is returned before any file or printer is touched.
                    SysMsg.MessageID = SysMsg.ID.ID2014
                    SysMsg.MessageItem1 = String.Concat("帳票管理マスタが登録されていません。[", Common.ProgramID, "]")
                    SysMsg.MessageItem2 = "システム環境エラー"
                    SysMsg.MessageDsp()
                    Return SysConst.Returns.errSysError

                End If
            End Using
        End Using

        ' The file name from the master is resolved against the common report folder.
        strReportFile = System.IO.Path.Combine(Common.ReportFilePath, strReportName)

        ' A missing layout file is reported with both the file name and the folder on two lines,
        ' and printing stops with errSysError.
        If System.IO.File.Exists(strReportFile) = False Then
            SysMsg.MessageID = SysMsg.ID.ID2014
            SysMsg.MessageItem1 = String.Concat("レポートファイル[", strReportName, "]が存在しません。", SysConst.Chars.CrLf, "指定フォルダ[", Common.ReportFilePath, "]")
            SysMsg.MessageItem2 = "エラー"
            SysMsg.MessageDsp()
            Return SysConst.Returns.errSysError
        End If

        ' The section report and the XML reader are both disposed when printing ends, so each call
        ' loads the layout fresh.
        Using rptKONDATE As New GrapeCity.ActiveReports.SectionReport
            Using xml As New System.Xml.XmlTextReader(strReportFile)
                rptKONDATE.LoadLayout(xml)
                ' The reader is closed once the layout is loaded, which releases the file before
                ' the print action runs.
                xml.Close()
                ' The print mode chooses the kind of output. The title, print settings, the
                ' caller's data table and this form as owner are passed with it.
                ItsPrint_AR.PrintOpen.PrintAction(enm印刷区分, CstrListTitle, rptKONDATE, W印刷設定, objDT, Me, False, True)
            End Using
        End Using

        ' OK is returned once the layout is loaded and the print action has returned. The print
        ' action's own result is not checked here.
        Return SysConst.Returns.OK


    End Function
#End Region

    ''' <summary>
    ''' Empties the two process-description fields at the top of the screen.
    ''' </summary>
    Private Sub Sub_CLR_Head()
        '処理内容１、処理内容２域をクリアー
        gcf処理内容1.Text = String.Empty
        gcf処理内容2.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Empties the two operation-guide fields.
    ''' </summary>
    Private Sub Sub_CLR_Ctrl()
        '操作案内１、操作案内2域をクリアー
        gcf操作案内1.Text = String.Empty
        gcf操作案内2.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Empties every criteria and output-name field in the body.
    ''' </summary>
    Private Sub Sub_CLR_Body()
        '画面項目をクリア
        Me.gcnスケジュールNo.Value = Nothing
        Me.gcn摘要日年.Value = Nothing
        Me.gcn摘要日月.Value = Nothing
        Me.gcn印刷範囲日FR.Value = Nothing
        Me.gcn印刷範囲日TO.Value = Nothing
        Me.gcn連番FR.Value = Nothing
        Me.gcn連番TO.Value = Nothing
        Me.gcn学校コード.Value = Nothing
        Me.gct印刷学校名.Text = String.Empty
        Me.gct印刷ｾﾝﾀｰ名.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Loads the fixed parameter record into form fields, then looks up the schedule number for the
    ''' later of the two year-months it holds.
    ''' </summary>
    Private Sub Sub_CLR_Body_INIT()
        Dim int試案コード As Integer
        Dim str年月 As String

        'パラメータマスタから年月、センター名等をセットする
        Using objMaster As New ItsCustom.Master
            Using objFDPARAF As New ItsEntity.FDPARAF
                ' If the parameter read fails, every field keeps its earlier value, and the
                ' year-month key below is still built from them.
                If objMaster.GetFDPARAF(ItsCustom.Master.パラメータ取得区分.固定値, objFDPARAF) = SysConst.Returns.OK Then

                    ' The two year and month pairs, the center name, the staff mode, the pattern
                    ' class, the tax rate and the four short target names are all copied.
                    m_year1 = objFDPARAF.PARYY1
                    m_month1 = objFDPARAF.PARMM1
                    m_year2 = objFDPARAF.PARYY2
                    m_month2 = objFDPARAF.PARMM2
                    m_centerName = objFDPARAF.PARCNAME
                    m_職員量区分 = objFDPARAF.PARCKUBUN
                    m_ptn_KBN = objFDPARAF.PARTAISYOKBN
                    m_税率 = objFDPARAF.PARSZEIRITU
                    対象名1 = objFDPARAF.PARTAISYORYAK1
                    対象名2 = objFDPARAF.PARTAISYORYAK2
                    対象名3 = objFDPARAF.PARTAISYORYAK3
                    対象名4 = objFDPARAF.PARTAISYORYAK4
                End If
            End Using
        End Using

        'スケジュールNo取得
        ' The key is the latest year followed by a two-digit month. Month 4 adds "04", while the
        ' year is not padded.
        str年月 = m_year2 & m_month2.ToString("00")
        ' The key and the flag 1 go to the lookup, which supplies the code through int試案コード.
        Sub_Get試案コード(str年月, 1, int試案コード)

        ' The displayed schedule number is whatever int試案コード holds after the lookup. It is 0 if the
        ' lookup leaves it unchanged.
        gcnスケジュールNo.Value = int試案コード

    End Sub
    ''' <summary>
    ''' Each of the three modes sets the same controls, so the screen's state depends only on the
    ''' last mode applied. A mode value not listed changes nothing, but the form is still repainted.
    ''' </summary>
    Private Sub Sub_Enabled_Control(ByVal enum実行モード As 実行モード)

        Select Case enum実行モード
            ' In the initial state the criteria are editable and the output buttons are off, so
            ' nothing can be printed before a schedule is decided.
            Case 実行モード.初期状態
                Me.gcnスケジュールNo.Enabled = True
                ' The year and month fields are disabled in all three modes, so they can only show
                ' values.
                Me.gcn摘要日年.Enabled = False
                Me.gcn摘要日月.Enabled = False
                Me.gcn印刷範囲日FR.Enabled = True
                Me.gcn印刷範囲日TO.Enabled = True
                Me.gcn連番FR.Enabled = True
                Me.gcn連番TO.Enabled = True
                Me.gcn学校コード.Enabled = True
                Me.gct印刷学校名.Enabled = False
                Me.gct印刷ｾﾝﾀｰ名.Enabled = False
                Me.gcbEXCEL表.Enabled = False
                Me.gcbプレビュー.Enabled = False
                Me.gcb印刷.Enabled = False
                Me.gcb終了.Enabled = True
                Me.gcb取消.Enabled = True

                Me.gcf処理内容1.Text = OpeGuide.MSG_001
                Me.gcf処理内容2.Text = OpeGuide.MSG_002
                Me.gcf操作案内1.Text = OpeGuide.MSG_003
                Me.gcf操作案内2.Text = OpeGuide.MSG_006

            ' Once a schedule is decided, the criteria are locked and the name fields and output
            ' buttons are enabled. Cancel stays on so the user can go back.
            Case 実行モード.試案コード決定
                Me.gcnスケジュールNo.Enabled = False
                Me.gcn摘要日年.Enabled = False
                Me.gcn摘要日月.Enabled = False
                Me.gcn印刷範囲日FR.Enabled = False
                Me.gcn印刷範囲日TO.Enabled = False
                Me.gcn連番FR.Enabled = False
                Me.gcn連番TO.Enabled = False
                Me.gcn学校コード.Enabled = False
                Me.gct印刷学校名.Enabled = True
                Me.gct印刷ｾﾝﾀｰ名.Enabled = True
                Me.gcbEXCEL表.Enabled = True
                Me.gcbプレビュー.Enabled = True
                Me.gcb印刷.Enabled = True
                Me.gcb終了.Enabled = True
                Me.gcb取消.Enabled = True

                Me.gcf処理内容1.Text = OpeGuide.MSG_001
                Me.gcf処理内容2.Text = OpeGuide.MSG_002
                Me.gcf操作案内1.Text = OpeGuide.MSG_004
                Me.gcf操作案内2.Text = OpeGuide.MSG_007

            ' While printing, every control is disabled, end and cancel included, so nothing can
            ' be entered during output.
            Case 実行モード.印刷
                Me.gcnスケジュールNo.Enabled = False
                Me.gcn摘要日年.Enabled = False
                Me.gcn摘要日月.Enabled = False
                Me.gcn印刷範囲日FR.Enabled = False
                Me.gcn印刷範囲日TO.Enabled = False
                Me.gcn連番FR.Enabled = False
                Me.gcn連番TO.Enabled = False
                Me.gcn学校コード.Enabled = False
                Me.gct印刷学校名.Enabled = False
                Me.gct印刷ｾﾝﾀｰ名.Enabled = False
                Me.gcbEXCEL表.Enabled = False
                Me.gcbプレビュー.Enabled = False
                Me.gcb印刷.Enabled = False
                Me.gcb終了.Enabled = False
                Me.gcb取消.Enabled = False

                Me.gcf処理内容1.Text = OpeGuide.MSG_001
                Me.gcf処理内容2.Text = OpeGuide.MSG_002
                Me.gcf操作案内1.Text = OpeGuide.MSG_009
                Me.gcf操作案内2.Text = String.Empty
        End Select

        ' Refresh repaints at once, so the new enabled state shows even if long work follows on
        ' the same thread.
        Me.Refresh()

    End Sub

#Region " 印刷関連処理 "

    ''' <summary>印刷用出力データ作成</summary>
    ''' <returns>印刷用データテーブル</returns>
    ''' <remarks></remarks>
    Private Function Fnc_Create_PrintDT() As DataTable

        ' Only the schema is built here. The table has no rows, and callers fill it.
        Using dtPrint As New DataTable

            With dtPrint
                ' Names, counts, quantities, prices and amounts are String columns, so callers
                ' must store already formatted text. Only the dates and the page and row numbers
                ' are typed.
                .Columns.Add("KONNM1", GetType(String)) '献立名１
                .Columns.Add("KONNM2", GetType(String)) '献立名２
                .Columns.Add("YMD", GetType(Date)) '喫食日付
                .Columns.Add("NEN", GetType(String)) '喫食日付（年）
                .Columns.Add("TSUKI", GetType(String)) '喫食日付（月）
                .Columns.Add("NICHI", GetType(String)) '喫食日付（日）
                .Columns.Add("YOUBI", GetType(String)) '喫食日付（曜日）
                .Columns.Add("KONKBRENBAN", GetType(String)) '献立区分連番
                .Columns.Add("出力日", GetType(Date)) '出力日
                .Columns.Add("SCHNM", GetType(String)) '学校名
                .Columns.Add("CENNM", GetType(String)) 'センター名
                ' PAGENO and PAGE are two separate Integer page columns.
                .Columns.Add("PAGENO", GetType(Integer)) 'ページ番号
                .Columns.Add("PAGE", GetType(Integer)) 'ページ番号
                .Columns.Add("PTNNM1", GetType(String)) 'パターン名
                .Columns.Add("NINZU1", GetType(String)) '人数
                .Columns.Add("PTNNM2", GetType(String)) 'パターン名２
                .Columns.Add("NINZU2", GetType(String)) '人数2
                .Columns.Add("NINZUKEI", GetType(String)) '人数計

                ' NO and LASTNO are Integer columns for a row's number and the last number.
                .Columns.Add("NO", GetType(Integer)) 'No
                .Columns.Add("LASTNO", GetType(Integer)) 'No
                .Columns.Add("FODNM", GetType(String)) '食品名
                .Columns.Add("SIRNM", GetType(String)) '仕入名
                .Columns.Add("SHOMI_1", GetType(String)) '使用量1(正味)
                .Columns.Add("SIYO_1", GetType(String)) '使用量1
                .Columns.Add("TANI_1", GetType(String)) '使用単位1
                .Columns.Add("TANKA_1", GetType(String)) '単価1
                .Columns.Add("SOSIYO_1", GetType(String)) '総使用量1
                .Columns.Add("SOKINGK_1", GetType(String)) '総金額1

                .Columns.Add("SHOMI_2", GetType(String)) '使用量2(正味)
                .Columns.Add("SIYO_2", GetType(String)) '使用量2
                .Columns.Add("TANI_2", GetType(String)) '単位2
                .Columns.Add("TANKA_2", GetType(String)) '単価2
                .Columns.Add("SOSIYO_2", GetType(String)) '総使用量2
                .Columns.Add("SOKINGK_2", GetType(String)) '総金額2

                ' The grand total and the per-pattern total columns sit alongside the per-row
                ' columns of the same table.
                .Columns.Add("GOKEISIYO", GetType(String)) '合計使用量
                .Columns.Add("GOKEITANI", GetType(String)) '単位
                .Columns.Add("GOKEIKINGK", GetType(String)) '合計金額
                .Columns.Add("SIYOKEI_1", GetType(String)) '使用量計1
                .Columns.Add("TANKAKEI_1", GetType(String)) '単価計1
                .Columns.Add("SOKINGK1_1", GetType(String)) '総金額計1
                .Columns.Add("SIYOKEI_2", GetType(String)) '使用量計2
                .Columns.Add("TANKAKEI_2", GetType(String)) '単価計2
                .Columns.Add("SOKINGK1_2", GetType(String)) '総金額計2
                .Columns.Add("GOKEIKINGKKEI", GetType(String)) '合計金額計

            End With

            ' A copy is returned because the Using block disposes dtPrint on exit. The copy keeps
            ' the schema and is the caller's to dispose.
            Return dtPrint.Copy

        End Using

    End Function

#End Region

End Class
