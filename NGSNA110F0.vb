' Builds a school-meal supply order sheet as an Excel file from one input form. At load it reads
' the parameter record, whose order-target type decides whether the form asks for a school code, a
' group code or neither. The same read fills the default target month, the vendor-code range and
' the creation-day range for the next month. Enter walks through the inputs, checking each one and
' showing its looked-up name, and double-click opens a search list for the focused code field. F3
' or the Excel button runs every check, passes the inputs to a stored procedure and hands the
' returned table to the NGSNA110_EC0 exporter, behind a busy flag that blocks a second run. Text
' compare mode makes string tests such as the group flag ignore case.
Option Compare Text

Imports ItsAppBase
Imports ItsCustom
Imports ItsControls

Imports GrapeCity.Win.Common
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Containers
Imports GrapeCity.Win.PlusPak

''' <summary>
''' Form state is kept in fields that the handlers share: the parameter copy, the derived default
''' dates, the busy flag, the close-confirmation flag and the control that gets focus at startup.
''' </summary>
Public Class NGSNA110F0
    '===============================================================================
    '   モジュール　 : NGSNA110F0
    '   モジュール名   : 給食用物資発注書
    '
    '===============================================================================
    '------------------------------------------------------------------------------- 
    '   共有定数値定義
    '------------------------------------------------------------------------------- 
#Region "共有定数値定義"
    ''' <summary>
    ''' Shown in the title container by Form_Load; the window caption uses the common form title
    ''' instead.
    ''' </summary>
    Private Const CstrTitleText As String = "給食用物資発注書"

    ''' <summary>
    ''' Passed to both the group search list and the group master lookup, so a code picked from the
    ''' list is checked against the same category.
    ''' </summary>
    Private Const Cint報告書区分_グループ As Integer = 42
    ''' <summary>
    ''' Highest vendor code. Sub_CLR_Body puts it in the TO field as the open upper end, and both
    ''' vendor checks treat it like an empty field, skipping the master lookup.
    ''' </summary>
    Private Const Cint最大対象業者コード As Integer = 999999

    ''' <summary>
    ''' Sent to the stored procedure in place of a target month or creation date that
    ''' Sub_DB_SetParam cannot form.
    ''' </summary>
    Private Const CdtmErr_日付 As Date = #1/1/1900#
    ''' <summary>
    ''' Used by Fnc_INI_Program when the parameter's next-month year and month do not form a date;
    ''' the default creation-day range then spans this fallback's month.
    ''' </summary>
    Private Const CdtmErr_作成日初期値日付 As Date = #1/1/2000#

    Private Class OpeGuide
    End Class
    ''' <summary>
    ''' Guide texts written into the two guide labels by the first-time clear.
    ''' </summary>
    Private Class SyoriGuide
        Public Const MSG_006 As String = "表示範囲で注文書を作成します。"
        Public Const MSG_007 As String = "Excel出力(F3)キーを押してください(終了：F10)。"
    End Class
#End Region

    '------------------------------------------------------------------------------ 
    '   共有変数定義 
    '------------------------------------------------------------------------------ 
#Region "共有変数定義"
    ''' <summary>
    ''' Gets focus at startup and again after the user cancels the close confirmation; Form_Load
    ''' picks it from the order-target type.
    ''' </summary>
    Private PobjTopControl As Control

    ''' <summary>
    ''' Holds the fields this form uses from the parameter record. 発注対象区分 1 means school, and 2 with
    ''' グループ献立区分 "1" means group; any other combination shows neither code field.
    ''' </summary>
    Private Structure WKFDPARAF
        Public グループ献立区分 As String
        Public 発注対象区分 As Integer
        Public 翌月_年 As Integer
        Public 翌月_月 As Integer
    End Structure
    ''' <summary>
    ''' Filled once by Fnc_INI_Program, then read by layout, startup focus and parameter building.
    ''' </summary>
    Private PobjWKFDPARAF As New WKFDPARAF '画面起動時のパラメーター情報（FDPARAF）
    Private Enum 食品名表示
        正式名 = 0
        略名 = 1
    End Enum
    ''' <summary>
    ''' First day of the parameter's next month, or of the fallback month. Its year and month seed
    ''' both the target and the creation year/month displays.
    ''' </summary>
    Private PdtmPARF翌年月日 As Date
    ''' <summary>
    ''' First and last day of that same month; only their Day parts are used, as the default FROM
    ''' and TO creation days.
    ''' </summary>
    Private Pdtm作成日初期値FR As Date
    Private Pdtm作成日初期値TO As Date

    ''' <summary>
    ''' Argument to Fnc_ControlPracticable: Begin claims the busy flag and End releases it.
    ''' </summary>
    Private Enum ProcessMode
        [End]
        Begin
    End Enum

    ''' <summary>
    ''' Busy state returned by Fnc_ControlPracticable; On means an export is already running.
    ''' </summary>
    Private Enum ProcessState
        Off
        [On]
    End Enum

    ''' <summary>
    ''' Set only when startup fails, so FormClosing closes without asking.
    ''' </summary>
    Private FLG_終了確認不要 As Boolean = False

    ''' <summary>
    ''' Read by ProcessKeyPreview as a condition for the F10 close, and reset to False after every
    ''' message it sees.
    ''' </summary>
    Private isF10_Processed As Boolean = False

    Private _コマンドライン引数 As String()
    Public Property コマンドライン引数 As String()
        Get
            Return _コマンドライン引数
        End Get
        Set(value As String())
            _コマンドライン引数 = value
        End Set
    End Property
#End Region

#Region "初期処理"
    ''' <summary>
    ''' Loads the parameter record and derives the dates that the screen defaults depend on, so
    ''' Form_Load must call it before Sub_CLR_Body. A True result from GetFDPARAF is treated as a
    ''' failed read and returns Err, and Form_Load answers that by closing the form. Example: a next
    ''' month with 30 days gives default creation days 1 and 30.
    ''' </summary>
    Private Function Fnc_INI_Program() As SysConst.Returns

        ' Clears the work copy first, so no value from an earlier load survives.
        Sub_CLR_WKFDPARAF()
        Using MsTblFDPARAF As New ItsEntity.FDPARAF,
            SlcObj As New ItsCustom.Master
            If SlcObj.GetFDPARAF(Master.パラメータ取得区分.通常, MsTblFDPARAF) Then
                Return SysConst.Returns.Err
            Else
                PobjWKFDPARAF.発注対象区分 = MsTblFDPARAF.PARHACPTN
                PobjWKFDPARAF.グループ献立区分 = MsTblFDPARAF.PARCTL
                PobjWKFDPARAF.翌月_年 = MsTblFDPARAF.PARYY2
                PobjWKFDPARAF.翌月_月 = MsTblFDPARAF.PARMM2
            End If
        End Using

        '翌月年月設定
        If SysValope.V8IntTryToDate(PobjWKFDPARAF.翌月_年, PobjWKFDPARAF.翌月_月, PdtmPARF翌年月日) Then
            '発注用翌月日付取得ができないため、ダミー値を設定
            PdtmPARF翌年月日 = CdtmErr_作成日初期値日付
        End If

        '作成日初期値設定
        Pdtm作成日初期値FR = SysValope.DateGetFirstOfMonth(PdtmPARF翌年月日)
        ' First and last day come from the same base date, so the default range always stays
        ' inside one month.
        Pdtm作成日初期値TO = SysValope.DateGetEndOfMonth(PdtmPARF翌年月日)

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' Only these keys raise ShortcutKeyDown on GcShortcut1; any other key never reaches that
    ''' handler.
    ''' </summary>
    Private Sub Sub_INI_Shortcut()

        '使用するショートカットキー⇒Function設定
        Me.GcShortcut1.ShortcutKeys.Add(Keys.F3)
        Me.GcShortcut1.ShortcutKeys.Add(Keys.F10)

    End Sub

    ''' <summary>
    ''' Turns F3 and F10 into clicks on the Excel and close buttons, so the keyboard and the mouse
    ''' run the same handlers and error display.
    ''' </summary>
    Private Sub GcShortcut1_ShortcutKeyDown(sender As Object, e As KeyEventArgs) Handles GcShortcut1.ShortcutKeyDown
        '------------------------------------------------------------------------------ 
        '   機能：ショートカットキーイベント（F3、F10)
        '   備考：F3  Excel出力
        '       ：F10 終了 
        '------------------------------------------------------------------------------ 

        '// Form上にフォーカスがない場合はショートカットキーイベントを発生させない 
        If Me IsNot Form.ActiveForm Then
            ' Ignores the key while another form, such as a message box, is the active form.
            Exit Sub
        End If

        Select Case e.KeyCode
            Case Keys.F3
                gcbExcel.PerformClick()
            Case Keys.F10
                gcb終了.PerformClick()
        End Select

        '// 対応するアクションがあったキーを処理済みにしておく必要がある 
        e.Handled = True

    End Sub

#End Region

#Region "終了処理"


    Private Sub Sub_Dispose()
    End Sub

#End Region

    '------------------------------------------------------------------------------------------------------ 
    '   画面イベント処理 
    '------------------------------------------------------------------------------------------------------ 
    Private Sub gcbEXCEL_Click(sender As Object, e As EventArgs) Handles gcbExcel.Click
        '------------------------------------------------------------------------------ 
        '   機能：EXCELボタンイベント 
        '------------------------------------------------------------------------------ 
        Try
            '// 処理モードの設定
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then
                '// 実行中の処理があった場合は、イベントから抜ける 
                Exit Sub
            End If
            Try
                Sub_ACT_EXCEL()
            Finally
                ' In Finally so the busy flag and wait cursor are released even when the export
                ' throws; the exception then reaches the outer Catch.
                Fnc_ControlPracticable(ProcessMode.[End])
            End Try
        Catch ex As Exception
            ' Errors from both the busy guard and the export are shown here instead of being
            ' thrown out of the event.
            ErrMsgDsp(ex)
        End Try

    End Sub

    Private Sub gcb終了_Click(sender As Object, e As EventArgs) Handles gcb終了.Click
        '------------------------------------------------------------------------------ 
        '   機能：終了ボタンイベント 
        '------------------------------------------------------------------------------ 
        Try
            ' Errors raised while closing are shown through ErrMsgDsp.
            Sub_ACT_終了()
        Catch ex As Exception
            ErrMsgDsp(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' F10 is a system key, so Windows delivers it as WM_SYSKEYDOWN (&amp;H104) with virtual-key
    ''' code Keys.F10 (121) rather than as a normal key-down. This override catches it on every key
    ''' message, not only while KeyPreview is on.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        '------------------------------------------------------------------------------ 
        '   機能：F10 押下時の終了処理
        '------------------------------------------------------------------------------ 
        If m.WParam = CType(Keys.F10, System.IntPtr) _
            AndAlso isF10_Processed = False _
            AndAlso m.Msg = &H104 Then
            ' Requests a close on the F10 system key-down. Close raises FormClosing, which still
            ' asks for confirmation unless startup failed.
            Sub_ACT_終了()
        End If

        isF10_Processed = False

        ' The message is always passed on to the base handling, including after a close request.
        Return MyBase.ProcessKeyPreview(m)
    End Function

    ''' <summary>
    ''' Startup order matters. The parameter read must succeed, then the common settings and
    ''' shortcuts are applied, the body is cleared with the first-time layout, and only then can the
    ''' focus target be chosen.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '------------------------------------------------------------------------------ 
        '   機能：フォームロードイベント 
        '------------------------------------------------------------------------------ 

        Try

            ' A non-zero result, such as Returns.Err from a failed parameter read, means startup
            ' failed. The flag is set before Close so FormClosing skips the confirmation.
            If Fnc_INI_Program() Then
                FLG_終了確認不要 = True
                Me.Close()
                Exit Sub
            End If

            '// 共通設定処理を実行
            '' 共通設定処理では、ウィンドウタイトル、ボタン配置、ボタンのクリックイベントの指定を行っている
            ControlSettings.SetIniForm(Me, GcStylePlus1)
            '// ショートカットキー初期設定
            Sub_INI_Shortcut()

            ' The caption comes from the common form title, while the title container below shows
            ' this screen's own title.
            Me.Text = Common.FormTitle

            TitleContainerCtrl1.TitleText = CstrTitleText

            ' The first-time clear also writes the guide texts and picks the school/group layout
            ' from the parameter copy, so it must follow Fnc_INI_Program.
            Sub_CLR_Body(True)
            Me.cntBody.Enabled = True
            Me.cntButtons.Enabled = True

            ' The form is shown before any control is focused, because a control on a hidden form
            ' cannot take focus.
            Me.Show()
            Me.Focus()

            '起動時フォーカス設定
            PobjTopControl = Me.gcn対象業者コードFR
            ' Type 1 starts on the school code, and type 2 with group flag "1" starts on the group
            ' code. Otherwise focus stays on the vendor FROM code, because both code fields are
            ' hidden.
            Select Case PobjWKFDPARAF.発注対象区分
                Case 1
                    PobjTopControl = Me.gcn学校コード
                Case 2
                    If PobjWKFDPARAF.グループ献立区分 = "1" Then
                        PobjTopControl = Me.gcnグループコード
                    End If
            End Select

            PobjTopControl.Focus()
            ControlSettings.SelectText(Me)

        Catch ex As Exception

            ErrMsgDsp(ex)

        End Try
    End Sub


    ''' <summary>
    ''' Also receives keys first while KeyPreview is on, which Fnc_ControlPracticable sets during an
    ''' export; every key that reaches it is marked handled.
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        '------------------------------------------------------------------------------ 
        '   機能：フォームのキーダウンイベント
        '------------------------------------------------------------------------------ 


        Try

            'Enterキーイベント無効
            e.Handled = True

        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Decides between closing silently, asking for confirmation and cancelling. Focus returns to
    ''' the startup control when the user declines.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '------------------------------------------------------------------------------ 
        '   機能：フォームのクローズイベント
        '------------------------------------------------------------------------------ 

        Try
            ' Another handler has already cancelled this close, so it stays cancelled and no
            ' question is asked.
            If e.Cancel Then
                Exit Sub
            End If

            If FLG_終了確認不要 Then
                Sub_Dispose()

            Else

                ' Only OK from the end confirmation lets the close go ahead; any other answer
                ' cancels it.
                If ItsCustom.AskMsg.MessageDsp(ItsCustom.AskMsg.種別.終了, Common.ProgramName) = DialogResult.OK Then
                    Sub_Dispose()
                Else
                    e.Cancel = True
                    Me.PobjTopControl.Focus()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Form_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        '------------------------------------------------------------------------------ 
        '   機能：リサイズイベント
        '------------------------------------------------------------------------------ 

    End Sub

    ''' <summary>
    ''' On entering the body panel, sets the IME sentence mode for the active editor. For either
    ''' panel it then enables the buttons.
    ''' </summary>
    Private Sub Panel_Enter(sender As Object, e As EventArgs) Handles cntBody.Enter, cntButtons.Enter
        '------------------------------------------------------------------------------ 
        '   機能：パネルのフォーカス取得イベント
        '------------------------------------------------------------------------------ 

        Dim frmCtrlObj As System.Windows.Forms.Control

        Try

            If sender Is cntBody Then
                Try
                    frmCtrlObj = Me.ActiveControl
                    If frmCtrlObj IsNot Nothing Then
                        ' Only GrapeCity editor controls that accept IME input get the dynamic
                        ' sentence mode. The inner Catch keeps an IME failure from stopping the
                        ' button update below.
                        If GetType(EditBase).IsAssignableFrom(frmCtrlObj.GetType) Then
                            If frmCtrlObj.ImeMode <> ImeMode.Disable Then
                                GcIme1.SetImeSentenceMode(frmCtrlObj, ImeSentenceMode.Dynamic)
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Runs for both panels and enables both buttons every time.
            Sub_SET_Buttom()

        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try

    End Sub

    Private Sub Body_Controls_Enter(sender As Object, e As EventArgs) Handles gcbExcel.Enter
        '------------------------------------------------------------------------------ 
        '   機能：コントロールへのフォーカス取得イベント
        '------------------------------------------------------------------------------ 

        Try
        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any of the four code fields opens a search list on double-click.
    ''' </summary>
    Private Sub Body_Controls_DoubleClick(sender As Object, e As EventArgs) Handles gcn学校コード.DoubleClick, gcnグループコード.DoubleClick, gcn対象業者コードFR.DoubleClick, gcn対象業者コードTO.DoubleClick
        '------------------------------------------------------------------------------ 
        '   機能：コントロールのダブルクリックイベント
        '------------------------------------------------------------------------------ 

        Try
            If sender Is gcn学校コード Or sender Is gcnグループコード Or sender Is gcn対象業者コードFR Or sender Is gcn対象業者コードTO Then
                ' Sub_ACT_検索 picks the list by ActiveControl rather than by sender, so it serves
                ' whichever field has focus.
                Sub_ACT_検索()
            End If
        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Enter drives the input order: school or group, vendor FROM, vendor TO, creation FROM,
    ''' creation TO, then the checked name option. Each step moves on only when the field's check
    ''' passes.
    ''' </summary>
    Private Sub Body_Controls_KeyDown(sender As Object, e As KeyEventArgs) Handles gcn学校コード.KeyDown, gcnグループコード.KeyDown, gcn対象業者コードFR.KeyDown, gcn対象業者コードTO.KeyDown, gcn作成日FR.KeyDown, gcn作成日TO.KeyDown
        '------------------------------------------------------------------------------ 
        '   機能：コントロールのキーダウンイベント
        '------------------------------------------------------------------------------ 
        Try

            If e.KeyCode = Keys.Enter Then

                'Enterキーイベント無効
                e.Handled = True

                ' Exit Try leaves at the first failed check, which has already focused its field
                ' and shown its message; Finally still reselects the text.
                Try
                    '-----------------------------------
                    'B1のコントロールでエンター入力時、次のコントロールへフォーカス移動

                    If sender Is gcn学校コード Then
                        ' The check's Returns value is tested as a Boolean, and a failing result
                        ' keeps focus in place. The school field skips the group field, which is
                        ' hidden whenever the school field is shown.
                        If Fnc_CHK_学校コード() Then
                            Exit Try
                        Else
                            gcn対象業者コードFR.Focus()
                        End If
                    End If

                    '-----------------------------------

                    If sender Is gcnグループコード Then
                        ' Runs with messages on, so an empty or unknown group code is reported on
                        ' Enter.
                        If Fnc_CHK_グループコード(True) Then
                            Exit Try
                        Else
                            gcn対象業者コードFR.Focus()
                        End If
                    End If

                    '-----------------------------------

                    If sender Is gcn対象業者コードFR Then
                        If Fnc_CHK_対象業者コードFR() Then
                            Exit Try
                        Else
                            gcn対象業者コードTO.Focus()
                        End If
                    End If
                    If sender Is gcn対象業者コードTO Then
                        ' The TO checks pass False, so the FROM/TO order is not tested while
                        ' moving; Fnc_CHK_Body tests it before the export.
                        If Fnc_CHK_対象業者コードTO(False) Then
                            Exit Try
                        Else
                            gcn作成日FR.Focus()
                        End If
                    End If


                    If sender Is gcn作成日FR Then
                        If Fnc_CHK_作成日FR() Then
                            Exit Try
                        Else
                            gcn作成日TO.Focus()
                        End If
                    End If
                    If sender Is gcn作成日TO Then
                        If Fnc_CHK_作成日TO(False) Then
                            Exit Try
                        Else
                            ' Focus moves to whichever name-display option is checked.
                            If grb正式名.Checked Then
                                grb正式名.Focus()
                            ElseIf grb略名.Checked Then
                                grb略名.Focus()
                            End If
                        End If
                    End If


                Finally
                    ControlSettings.SelectText(Me)
                End Try

            End If

        Catch ex As Exception
            ErrMsgDsp(ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Enter on either name option ends the input order by moving focus to the Excel button.
    ''' </summary>
    Private Sub Body_Controls_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grb正式名.KeyPress, grb略名.KeyPress
        '------------------------------------------------------------------------------ 
        '   機能：コントロールのキープレスイベント
        '------------------------------------------------------------------------------ 
        If e.KeyChar = ChrW(Keys.Return) Then
            'Enterキーイベント無効
            e.Handled = True

            Try
                If sender Is grb正式名 Or sender Is grb略名 Then
                    gcbExcel.Focus()
                End If
            Catch
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Busy guard around the export. Begin sets the flag, turns on KeyPreview and shows the wait
    ''' cursor, or reports On if the flag was already set. End restores the cursor, drains pending
    ''' messages and clears the flag.
    ''' </summary>
    Private Function Fnc_ControlPracticable(enmMode As ProcessMode) As ProcessState

        If enmMode = ProcessMode.Begin Then
            ' Already busy: report On so the caller returns without starting a second export.
            If _ProcessState = ProcessState.On Then
                Return ProcessState.On
            Else
                _ProcessState = ProcessState.On
                ' While the export runs, keys are routed first to Form_KeyDown, which marks each
                ' one handled.
                Me.KeyPreview = True
                Me.Cursor = Cursors.WaitCursor
                ' Repaints at once so the wait cursor shows before the long-running work starts.
                Me.Refresh()
            End If
        ElseIf enmMode = ProcessMode.[End] Then
            Me.Cursor = Cursors.Default
            ' Pending messages, such as clicks queued during the export, run while the flag is
            ' still On, so a queued Excel click sees On and returns at once.
            Application.DoEvents()

            KeyPreview = False
            _ProcessState = ProcessState.Off
        End If
        ' Returned both for a fresh Begin and for End, so only a blocked Begin yields On.
        Return ProcessState.Off

    End Function
    ''' <summary>
    ''' Busy flag shared by the Begin and End calls; it stays Off until the first export starts.
    ''' </summary>
    Private _ProcessState As ProcessState

    ''' <summary>
    ''' Opens the list that matches the focused code field. On Success it writes the picked code
    ''' back and reruns that field's check, which shows the name. With UserCancel, the starting
    ''' value, the field is left unchanged.
    ''' </summary>
    Private Sub Sub_ACT_検索()
        '------------------------------------------------------------------------------ 
        '   機能：検索処理
        '------------------------------------------------------------------------------ 

        Dim rtn As SysConst.Returns_Search = SysConst.Returns_Search.UserCancel

        If Me.ActiveControl Is gcn学校コード Then
            Using MsTblFDSCHOOLHD As New ItsEntity.FDSCHOOLHD,
                SlcObj As New ItsSearch.Search
                rtn = SlcObj.search学校一覧(MsTblFDSCHOOLHD)
                If rtn = SysConst.Returns_Search.Success Then
                    gcn学校コード.Value = MsTblFDSCHOOLHD.SCHCODE
                    Fnc_CHK_学校コード()
                End If
            End Using
        ElseIf Me.ActiveControl Is gcnグループコード Then
            Using MsTblFDHOUKOK As New ItsEntity.FDHOUKOK,
                SlcObj As New ItsSearch.Search
                ' Same category as Fnc_CHK_グループコード, so the code picked here passes that lookup.
                rtn = SlcObj.search報告書区分一覧(Cint報告書区分_グループ, MsTblFDHOUKOK)
                If rtn = SysConst.Returns_Search.Success Then
                    gcnグループコード.Value = MsTblFDHOUKOK.HOUCODE
                    Fnc_CHK_グループコード(True)
                End If
            End Using
        ElseIf Me.ActiveControl Is gcn対象業者コードFR Then
            Using MsTblFDSIRMST As New ItsEntity.FDSIRMST,
                SlcObj As New ItsSearch.Search
                rtn = SlcObj.search仕入先一覧(MsTblFDSIRMST)
                If rtn = SysConst.Returns_Search.Success Then
                    gcn対象業者コードFR.Value = MsTblFDSIRMST.SIRCODE
                    Fnc_CHK_対象業者コードFR()
                End If
            End Using
        ElseIf Me.ActiveControl Is gcn対象業者コードTO Then
            Using MsTblFDSIRMST As New ItsEntity.FDSIRMST,
                SlcObj As New ItsSearch.Search
                rtn = SlcObj.search仕入先一覧(MsTblFDSIRMST)
                If rtn = SysConst.Returns_Search.Success Then
                    gcn対象業者コードTO.Value = MsTblFDSIRMST.SIRCODE
                    ' Passes False so picking a TO code does not trigger the FROM/TO order test.
                    Fnc_CHK_対象業者コードTO(False)
                End If
            End Using
        End If
        ControlSettings.SelectText(Me)
    End Sub
    ''' <summary>
    ''' Validates every field, reads the order rows through the stored procedure and exports them.
    ''' It shows a message when no rows or an error come back, and always releases the table.
    ''' </summary>
    Private Sub Sub_ACT_EXCEL()
        '------------------------------------------------------------------------------ 
        '   機能：Excel出力処理
        '------------------------------------------------------------------------------ 
        Dim MstblData As DataTable
        Dim rtn As SysConst.Returns

        ' Any failed field check stops here; that check has already shown its message and focused
        ' the field.
        If Fnc_CHK_Body() = SysConst.Returns.Success Then

            'データ読込み
            MstblData = New DataTable
            Try
                ' Success exports the rows, DataEOF means no orders matched, and any other result
                ' shows a read-error message.
                rtn = Fnc_DB_Get給食用物資発注書(MstblData)
                Select Case rtn
                    Case SysConst.Returns.Success

                        Using MsClsObj As New NGSNA110_EC0
                            ' The header object is passed as created, with no fields set here.
                            Dim objヘッダー As New NGSNA110_EC0.clsヘッダー
                            Dim rtn2 As SysConst.Returns = MsClsObj.Export(objヘッダー, MstblData)
                            If rtn2 <> SysConst.Returns.Success Then
                            End If
                        End Using

                        ' Focus returns to the Excel button only after a successful read.
                        gcbExcel.Focus()

                    Case SysConst.Returns.DataEOF '発注対象0件時
                        SysMsg.MessageID = SysMsg.ID.I_1903
                        SysMsg.MessageItem2 = Common.ProgramName
                        SysMsg.MessageDsp()

                    Case Else
                        SysMsg.MessageID = 2013
                        SysMsg.MessageItem1 = "Excel出力データの読込"
                        SysMsg.MessageItem2 = Common.ProgramName
                        SysMsg.MessageDsp()
                End Select

            Finally
                ' The table is released on every path, including when the read or the export
                ' throws.
                If MstblData IsNot Nothing Then
                    MstblData.Dispose()
                End If
            End Try

        End If

        ControlSettings.SelectText(Me)
    End Sub

    ''' <summary>
    ''' Both the close button and F10 end up here; the confirmation itself happens in FormClosing.
    ''' </summary>
    Private Sub Sub_ACT_終了()
        '------------------------------------------------------------------------------ 
        '   機能：終了処理
        '------------------------------------------------------------------------------ 
        Me.Close()

    End Sub


#Region "チェック処理"

    ''' <summary>
    ''' Runs the field checks in screen order and stops at the first failure. School and group are
    ''' checked only when Sub_SET_BVisible has enabled their field, so a hidden field never blocks
    ''' the export.
    ''' </summary>
    Private Function Fnc_CHK_Body() As SysConst.Returns
        '------------------------------------------------------------------------------ 
        '   機能：ボディーチェック 
        '------------------------------------------------------------------------------ 
        '// 項目設定の必須チェック
        If gcn学校コード.Enabled AndAlso Fnc_CHK_学校コード() Then
            Return SysConst.Returns.TermCheck_NG
        End If

        If gcnグループコード.Enabled AndAlso Fnc_CHK_グループコード(True) Then
            Return SysConst.Returns.TermCheck_NG
        End If

        ' The vendor checks come before the creation-day checks. The TO check passes True, so it
        ' also rejects a FROM code greater than the TO code.
        If Fnc_CHK_対象業者コードFR() Then
            Return SysConst.Returns.TermCheck_NG
        End If

        If Fnc_CHK_対象業者コードTO(True) Then
            Return SysConst.Returns.TermCheck_NG
        End If

        If Fnc_CHK_作成日FR() Then
            Return SysConst.Returns.TermCheck_NG
        End If

        ' Passing True adds the test that the FROM day is not later than the TO day.
        If Fnc_CHK_作成日TO(True) Then
            Return SysConst.Returns.TermCheck_NG
        End If

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' The school code is required. It must exist in the school master, whose name is then shown
    ''' beside it.
    ''' </summary>
    Private Function Fnc_CHK_学校コード() As SysConst.Returns
        Dim shrIntSCHCODE As Integer = SysValope.ObjToInt(Me.gcn学校コード.Value)

        ' The name is cleared first, so a failed check never leaves the previous school's name on
        ' screen.
        Me.gcr学校名.Text = String.Empty

        ' A value that converts to 0 counts as not entered.
        If shrIntSCHCODE = 0 Then '必須入力チェック
            Me.gcn学校コード.Focus()
            SysMsg.MessageID = SysMsg.ID.I_1902
            SysMsg.MessageItem1 = "学校コード"
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        End If

        Using MsTblFDSCHOOLHD As New ItsEntity.FDSCHOOLHD,
              SlcObj As New ItsCustom.Master
            ' A True result from the lookup is treated as not found.
            If SlcObj.GetFDSCHOOLHD(shrIntSCHCODE, MsTblFDSCHOOLHD) Then
                Me.gcn学校コード.Focus()
                SysMsg.MessageID = 1912
                SysMsg.MessageItem1 = "学校コード"
                SysMsg.MessageItem2 = Common.ProgramName
                SysMsg.MessageDsp()
                Return SysConst.Returns.TermCheck_NG
            Else
                Me.gcr学校名.Text = MsTblFDSCHOOLHD.SCHSCHNM

            End If

        End Using

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' Same rules as the school check, against the group master filtered by the group category.
    ''' With blnMessage False, failures only return NG: no focus change and no message.
    ''' </summary>
    Private Function Fnc_CHK_グループコード(blnMessage As Boolean) As SysConst.Returns
        Dim shrIntGROSCHCODE As Integer = SysValope.ObjToInt(Me.gcnグループコード.Value)

        Me.gcrグループ名.Text = String.Empty

        If shrIntGROSCHCODE = 0 Then '必須入力チェック
            If blnMessage Then
                Me.gcnグループコード.Focus()
                SysMsg.MessageID = SysMsg.ID.I_1902
                SysMsg.MessageItem1 = "グループコード"
                SysMsg.MessageItem2 = Common.ProgramName
                SysMsg.MessageDsp()
            End If
            Return SysConst.Returns.TermCheck_NG
        End If

        Using MsTblFDHOUKOK As New ItsEntity.FDHOUKOK,
              SlcObj As New ItsCustom.Master
            If SlcObj.GetFDHOUKOK(Cint報告書区分_グループ, shrIntGROSCHCODE, MsTblFDHOUKOK) Then
                If blnMessage Then
                    Me.gcnグループコード.Focus()
                    SysMsg.MessageID = 1912
                    SysMsg.MessageItem1 = "グループコード"
                    SysMsg.MessageItem2 = Common.ProgramName
                    SysMsg.MessageDsp()
                End If
                Return SysConst.Returns.TermCheck_NG
            Else
                Me.gcrグループ名.Text = MsTblFDHOUKOK.HOUNAME
            End If
        End Using

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' An optional lower bound. An entered code must exist in the vendor master, whose name is then
    ''' shown.
    ''' </summary>
    Private Function Fnc_CHK_対象業者コードFR() As SysConst.Returns

        Dim shrIntVNDCDEFR As Integer = SysValope.ObjToInt(Me.gcn対象業者コードFR.Value)

        Me.gcr対象業者名FR.Text = String.Empty

        ' 0 and the maximum code both mean no bound: the name stays blank and the check passes
        ' without a lookup.
        If shrIntVNDCDEFR = 0 Or shrIntVNDCDEFR = Cint最大対象業者コード Then
            '未入力の場合はスルー
            Me.gcr対象業者名FR.Text = String.Empty
        Else

            Using MsTblFDSIRMST As New ItsEntity.FDSIRMST,
                  SlcObj As New Master
                If SlcObj.GetFDSIRMST(shrIntVNDCDEFR, MsTblFDSIRMST) Then
                    Me.gcn対象業者コードFR.Focus()
                    SysMsg.MessageID = 1912
                    SysMsg.MessageItem1 = "仕入先コード"
                    SysMsg.MessageItem2 = Common.ProgramName
                    SysMsg.MessageDsp()
                    Return SysConst.Returns.TermCheck_NG
                Else
                    Me.gcr対象業者名FR.Text = MsTblFDSIRMST.SIRSIRNM
                End If
            End Using
        End If

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' Checks the vendor TO code like the FROM code. With blnIsTotalCHK True it then also requires
    ''' FROM to be no greater than TO.
    ''' </summary>
    Private Function Fnc_CHK_対象業者コードTO(blnIsTotalCHK As Boolean) As SysConst.Returns

        Dim shrIntVNDCDETO As Integer = SysValope.ObjToInt(Me.gcn対象業者コードTO.Value)
        Dim shrIntVNDCDEFR As Integer = SysValope.ObjToInt(Me.gcn対象業者コードFR.Value)

        Me.gcr対象業者名TO.Text = String.Empty

        If shrIntVNDCDETO = 0 Or shrIntVNDCDETO = Cint最大対象業者コード Then
            '未入力の場合はスルー
            Me.gcr対象業者名TO.Text = String.Empty
        Else

            Using MsTblFDSIRMST As New ItsEntity.FDSIRMST,
                  SlcObj As New Master
                If SlcObj.GetFDSIRMST(shrIntVNDCDETO, MsTblFDSIRMST) Then
                    Me.gcn対象業者コードTO.Focus()
                    SysMsg.MessageID = 1912
                    SysMsg.MessageItem1 = "仕入先コード"
                    SysMsg.MessageItem2 = Common.ProgramName
                    SysMsg.MessageDsp()
                    Return SysConst.Returns.TermCheck_NG
                Else
                    Me.gcr対象業者名TO.Text = MsTblFDSIRMST.SIRSIRNM

                End If
            End Using
        End If

        ' The order test uses the raw numbers even when TO skipped the lookup. FROM 500 with TO
        ' 100 fails, and so does FROM 5 with TO left at 0.
        If blnIsTotalCHK = True AndAlso shrIntVNDCDEFR > shrIntVNDCDETO Then
            'FROM TO の大小チェック（True:チェックする　False:チェックしない）
            'TOの場合はTotalCHK = False
            Me.gcn対象業者コードTO.Focus()
            SysMsg.MessageID = SysMsg.ID.MSG_DATA_NOT_ACCORD_WITH_CONDITION
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        End If

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' The year and month come from the display fields set from the parameter month; only the day
    ''' is typed in. The day is required and must form a date with them.
    ''' </summary>
    Private Function Fnc_CHK_作成日FR() As SysConst.Returns

        Dim shrInt作成日FR年 As Integer = SysValope.ObjToInt(Me.gcr作成年.Value)
        Dim shrInt作成日FR月 As Integer = SysValope.ObjToInt(Me.gcr作成月.Value)
        Dim shrInt作成日FR日 As Integer = SysValope.ObjToInt(Me.gcn作成日FR.Value)

        Dim MsDtm作成日FR As Date

        If shrInt作成日FR日 = 0 Then
            '未入力チェック
            Me.gcn作成日FR.Focus()
            SysMsg.MessageID = SysMsg.ID.I_1902
            SysMsg.MessageItem1 = "作成日"
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        ElseIf SysValope.V8IntTryToDate(shrInt作成日FR年, shrInt作成日FR月, shrInt作成日FR日, MsDtm作成日FR) Then
            '日付型チェック
            Me.gcn作成日FR.Focus()
            ' Reached when the day does not form a date with the shown year and month, for example
            ' day 31 in a 30-day month.
            SysMsg.MessageID = 1910
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        End If

        Return SysConst.Returns.Success

    End Function

    ''' <summary>
    ''' Checks the TO creation day the same way as the FROM day. With blnIsTotalCHK True it also
    ''' compares the two days.
    ''' </summary>
    Private Function Fnc_CHK_作成日TO(blnIsTotalCHK As Boolean) As SysConst.Returns

        Dim shrInt作成日TO年 As Integer = SysValope.ObjToInt(Me.gcr作成年.Value)
        Dim shrInt作成日TO月 As Integer = SysValope.ObjToInt(Me.gcr作成月.Value)
        ' The FROM day is read only for the order test. Both dates share one year and month, so
        ' comparing the days alone orders them.
        Dim shrInt作成日FR日 As Integer = SysValope.ObjToInt(Me.gcn作成日FR.Value)
        Dim shrInt作成日TO日 As Integer = SysValope.ObjToInt(Me.gcn作成日TO.Value)

        Dim MsDtm作成日TO As Date

        If shrInt作成日TO日 = 0 Then
            '未入力チェック
            Me.gcn作成日TO.Focus()
            SysMsg.MessageID = SysMsg.ID.I_1902
            SysMsg.MessageItem1 = "作成日"
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        ElseIf SysValope.V8IntTryToDate(shrInt作成日TO年, shrInt作成日TO月, shrInt作成日TO日, MsDtm作成日TO) Then
            '日付型チェック
            Me.gcn作成日TO.Focus()
            SysMsg.MessageID = 1910
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        ElseIf blnIsTotalCHK = True AndAlso shrInt作成日FR日 > shrInt作成日TO日 Then
            'FROM TO の大小チェック（True:チェックする　False:チェックしない）
            'TOの場合はTotalCHK = False
            Me.gcn作成日FR.Focus()
            ' Example: FROM day 20 with TO day 10 fails here when blnIsTotalCHK is True, and focus
            ' goes to the FROM day.
            SysMsg.MessageID = SysMsg.ID.MSG_DATA_NOT_ACCORD_WITH_CONDITION
            SysMsg.MessageItem2 = Common.ProgramName
            SysMsg.MessageDsp()
            Return SysConst.Returns.TermCheck_NG
        End If

        Return SysConst.Returns.Success

    End Function

#End Region


#Region "SP呼出"

    ''' <summary>
    ''' Opens the ITSWEBDB connection and runs the order-sheet stored procedure with the screen's
    ''' parameters. The table and the result go back to Sub_ACT_EXCEL.
    ''' </summary>
    Private Function Fnc_DB_Get給食用物資発注書(ByRef dttData As DataTable) As SysConst.Returns

        Using MsObjDB As New ItsAppBase.DataAccess(ItsAppBase.DataAccess.DBConnection.ITSWEBDB),
            MsObjParam As New DataParam_SQLServer
            ' Parameters are built from the screen values at the moment of the call.
            Sub_DB_SetParam(MsObjParam)
            Dim MsRtn As SysConst.Returns = MsObjDB.SP_GetData("NGSNA110S000Get給食用物資発注書", MsObjParam, dttData)
            If MsRtn <> SysConst.Returns.Success Then
                '処理なし
            End If

            ' The stored procedure's Returns value passes through unchanged; Sub_ACT_EXCEL reads
            ' DataEOF as no rows.
            Return MsRtn
        End Using

    End Function

#End Region


#Region "入力値設定"
    ''' <summary>
    ''' Turns the screen inputs into the seven stored-procedure inputs. Any date that cannot be
    ''' formed is replaced by the error date rather than stopping the call.
    ''' </summary>
    Private Sub Sub_DB_SetParam(ByRef objParam As DataParam_SQLServer)
        Dim intCode As Integer = 0
        Dim dtm対象年月 As Date
        Dim dtm作成日FR As Date
        Dim dtm作成日TO As Date
        Dim int対象年 As Integer
        Dim int対象月 As Integer
        Dim int作成年 As Integer
        Dim int作成月 As Integer
        Dim int作成日FR As Integer
        Dim int作成日TO As Integer
        Dim int食品名表示 As Integer
        ' intCode stays 0 when neither school nor group applies, such as type 2 without group flag
        ' "1".
        Select Case PobjWKFDPARAF.発注対象区分
            Case 1  '学校
                intCode = SysValope.ObjToInt(Me.gcn学校コード.Value)
            Case 2
                If PobjWKFDPARAF.グループ献立区分 = "1" Then
                    intCode = SysValope.ObjToInt(Me.gcnグループコード.Value)
                End If
        End Select

        '対象年月
        int対象年 = SysValope.ObjToInt(gcr対象年.Value)
        int対象月 = SysValope.ObjToInt(gcr対象月.Value)
        ' The target month is sent as its first day; an invalid year/month sends the error date
        ' instead.
        If SysValope.V8IntTryToDate(int対象年, int対象月, 1, dtm対象年月) Then
            dtm対象年月 = CdtmErr_日付
        End If

        '作成日初期FR
        int作成年 = SysValope.ObjToInt(gcr作成年.Value)
        int作成月 = SysValope.ObjToInt(gcr作成月.Value)
        int作成日FR = SysValope.ObjToInt(Me.gcn作成日FR.Value)
        ' Both creation dates use the shared creation year and month with their own day.
        If SysValope.V8IntTryToDate(int作成年, int作成月, int作成日FR, dtm作成日FR) Then
            dtm作成日FR = CdtmErr_日付
        End If

        '作成日初期TO
        int作成日TO = SysValope.ObjToInt(Me.gcn作成日TO.Value)
        If SysValope.V8IntTryToDate(int作成年, int作成月, int作成日TO, dtm作成日TO) Then
            dtm作成日TO = CdtmErr_日付
        End If

        '食品名表示
        int食品名表示 = 食品名表示.正式名
        ' The full name (0) is the default, and the short-name option switches it to 1.
        If grb略名.Checked Then
            int食品名表示 = 食品名表示.略名
        End If

        ' Starts from an empty parameter list, so only the seven inputs below are sent.
        objParam.Item.Clear()
        '----------------------------------------------------------------------------

        'パラメータ設定
        objParam.Add_In("@iコード", intCode)
        objParam.Add_In("@i対象年月", dtm対象年月)
        objParam.Add_In("@i作成日付FR", dtm作成日FR)
        objParam.Add_In("@i作成日付TO", dtm作成日TO)
        ' Vendor codes are sent as entered, so the default 0 to 999999 range passes through
        ' unchanged.
        objParam.Add_In("@i対象業者コードFR", SysValope.ObjToInt(Me.gcn対象業者コードFR.Value))
        objParam.Add_In("@i対象業者コードTO", SysValope.ObjToInt(Me.gcn対象業者コードTO.Value))
        objParam.Add_In("@i食品名表示", int食品名表示)

    End Sub
#End Region

    ''' <summary>
    ''' Resets every input to its default. With bln初回 True it also writes the guide texts and
    ''' applies the school/group layout, which reads the parameter copy, so Fnc_INI_Program must
    ''' have run.
    ''' </summary>
    Private Sub Sub_CLR_Body(bln初回 As Boolean)
        '------------------------------------------------------------------------------ 
        '   機能：ボディー項目クリア処理
        '------------------------------------------------------------------------------

        If bln初回 Then
            Me.gcf処理内容1.Text = SyoriGuide.MSG_006
            Me.gcf処理内容2.Text = SyoriGuide.MSG_007
            Sub_SET_BVisible()
        End If

        Me.gcn学校コード.Value = 0
        Me.gcr学校名.Text = String.Empty
        ' The group code is set to its minimum; the silent check below then clears the group name
        ' without showing a message.
        Me.gcnグループコード.Value = Me.gcnグループコード.MinValue

        Fnc_CHK_グループコード(False)

        Me.gcr対象年.Value = PdtmPARF翌年月日.Year
        Me.gcr対象月.Value = PdtmPARF翌年月日.Month
        Me.gcn対象業者コードFR.Value = 0
        Me.gcr対象業者名FR.Text = String.Empty
        ' 0 to the maximum code selects every vendor, and both values skip the master lookup.
        Me.gcn対象業者コードTO.Value = Cint最大対象業者コード
        Me.gcr対象業者名TO.Text = String.Empty

        Me.gcr作成年.Value = PdtmPARF翌年月日.Year
        Me.gcr作成月.Value = PdtmPARF翌年月日.Month
        ' The defaults cover the whole parameter month, for example days 1 to 30 for a 30-day
        ' month.
        Me.gcn作成日FR.Value = Pdtm作成日初期値FR.Day
        Me.gcn作成日TO.Value = Pdtm作成日初期値TO.Day
        Me.grb正式名.Checked = True
        Me.grb略名.Checked = False
    End Sub

    ''' <summary>
    ''' Shows and enables only the code field that the order-target type uses, so Fnc_CHK_Body,
    ''' which tests Enabled, validates that field alone. Type 1 uses school, type 2 with group flag
    ''' "1" uses group, and every other case hides and disables both fields and the heading.
    ''' </summary>
    Private Sub Sub_SET_BVisible()

        Select Case PobjWKFDPARAF.発注対象区分
            Case 1
                Me.gcc発注区分リテラル.Visible = True
                Me.gcf対象区分見出し.Text = "学校コード"
                Me.gcf対象区分見出し.Visible = True
                Me.gcnグループコード.Visible = False
                Me.gcrグループ名.Visible = False
                Me.gcn学校コード.Visible = True
                Me.gcr学校名.Visible = True

                Me.gcnグループコード.Enabled = False
                Me.gcn学校コード.Enabled = True

            Case 2
                If PobjWKFDPARAF.グループ献立区分 = "1" Then
                    Me.gcc発注区分リテラル.Visible = True
                    Me.gcf対象区分見出し.Text = "ｸﾞﾙｰﾌﾟ"
                    Me.gcf対象区分見出し.Visible = True
                    Me.gcnグループコード.Visible = True
                    Me.gcrグループ名.Visible = True
                    Me.gcn学校コード.Visible = False
                    Me.gcr学校名.Visible = False

                    Me.gcnグループコード.Enabled = True
                    Me.gcn学校コード.Enabled = False
                Else
                    Me.gcc発注区分リテラル.Visible = False
                    Me.gcf対象区分見出し.Text = String.Empty
                    Me.gcf対象区分見出し.Visible = False
                    Me.gcnグループコード.Visible = False
                    Me.gcrグループ名.Visible = False
                    Me.gcn学校コード.Visible = False
                    Me.gcr学校名.Visible = False

                    Me.gcnグループコード.Enabled = False
                    Me.gcn学校コード.Enabled = False
                End If
            Case Else
                Me.gcc発注区分リテラル.Visible = False
                Me.gcf対象区分見出し.Text = String.Empty
                Me.gcf対象区分見出し.Visible = False
                Me.gcnグループコード.Visible = False
                Me.gcrグループ名.Visible = False
                Me.gcn学校コード.Visible = False
                Me.gcr学校名.Visible = False

                Me.gcnグループコード.Enabled = False
                Me.gcn学校コード.Enabled = False

        End Select


    End Sub

    ''' <summary>
    ''' Called on every panel entry; it enables both buttons whatever their earlier state.
    ''' </summary>
    Private Sub Sub_SET_Buttom()

        Me.gcbExcel.Enabled = True
        Me.gcb終了.Enabled = True

    End Sub

    ''' <summary>
    ''' Resets the parameter copy to empty and zero values before a new read fills it.
    ''' </summary>
    Private Sub Sub_CLR_WKFDPARAF()
        PobjWKFDPARAF.グループ献立区分 = String.Empty
        PobjWKFDPARAF.発注対象区分 = 0
        PobjWKFDPARAF.翌月_年 = 0
        PobjWKFDPARAF.翌月_月 = 0
    End Sub

End Class
