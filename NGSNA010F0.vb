' Windows Forms screen that reads order-target settings from the parameter record, lets the user
' choose a school or group code according to those settings, and exports two order-sheet result
' sets to Excel. Form_Load calls Fnc_INI_Program to fill PobjWKFDPARAF and the next-month date,
' and then Sub_CLR_Body builds the screen from them. Sub_SET_BVisible, the initial focus choice in
' Form_Load and Sub_DB_SetParam all branch on the same 発注対象区分 and グループ献立区分 values, so all three
' must be changed together. F3 runs the button click, the reentrancy guard Fnc_ControlPracticable,
' the check Fnc_CHK_Body, two stored-procedure reads that share one parameter set, and then
' NGSNA010_EC0.Export. F10 and the close button both end in FormClosing, which asks for
' confirmation unless FLG_終了確認不要 is set.
Option Compare Text

Imports ItsAppBase
Imports ItsAppBase.Common
Imports ItsAppBase.SysConst
Imports ItsAppBase.SysMsg
Imports ItsAppBase.SysValope
Imports ItsControls.ControlSettings
Imports ItsSearch

Public Class NGSNA010F0

    Private Const CstrTitleText As String = "長崎県学校給食会用｢注文書｣作成"

    ''' <summary>
    ''' Report category passed to both the group search and the group lookup, so a code picked from
    ''' the search list passes validation with the same category.
    ''' </summary>
    Private Const Cint報告書区分_グループ As Integer = 42

    ''' <summary>
    ''' Target date sent to the stored procedures when the displayed year and month cannot form a
    ''' valid date.
    ''' </summary>
    Private Const CdtmErr_日付 As Date = #1/1/1900#
    ''' <summary>
    ''' Fallback for PdtmPARF翌年月日 when the parameter record's year and month are invalid; the
    ''' screen's target year and month then show this date's year and month.
    ''' </summary>
    Private Const CdtmErr_作成日初期値日付 As Date = #1/1/2000#

    Private Class OpeGuide
        Public Const MSG_001 As String = "長崎県学校給食会用の以下の注文書を"
        Public Const MSG_002 As String = "一括作成し、Excelシートに出力する。"
    End Class

    Private Class SyoriGuide
        Public Const MSG_006 As String = "表示範囲で注文書を作成します。"
        Public Const MSG_007 As String = "Excel出力(F3)キーを押してください(終了：F10)。"
    End Class

#Region " フィールド定義 "
    '-------------------------------------------------------------------------------
    ' フィールド定義
    '-------------------------------------------------------------------------------

    'フォーカスを持たせるコントロール宛先
    Private PobjTopControl As Control

    ''' <summary>
    ''' Structure held in a field, so member assignments such as PobjWKFDPARAF.発注対象区分 = ... change
    ''' the field in place; copying it into a local first would change only the copy.
    ''' </summary>
    Private PobjWKFDPARAF As WKFDPARAF = New WKFDPARAF

    ''' <summary>
    ''' First day of the parameter record's next month; used only to seed the target year and month
    ''' fields in Sub_CLR_Body.
    ''' </summary>
    Private PdtmPARF翌年月日 As Date
    Private Pstrセンター名 As String
    Private Pint対象年 As Integer
    Private Pint対象月 As Integer

    ''' <summary>
    ''' When True, FormClosing skips the confirmation dialog; set when initialisation fails so the
    ''' form can close without asking.
    ''' </summary>
    Private FLG_終了確認不要 As Boolean = False

    ''' <summary>
    ''' Read by ProcessKeyPreview and reset to False after every previewed message.
    ''' </summary>
    Private isF10_Processed As Boolean = False


    Private _コマンドライン引数 As String()
    Public Property コマンドライン引数() As String()
        Get
            Return _コマンドライン引数
        End Get
        Set(value As String())
            _コマンドライン引数 = value
        End Set
    End Property

#End Region

#Region " プライベート関数 "
    '-------------------------------------------------------------------------------
    ' プライベート関数
    '-------------------------------------------------------------------------------

    ' -------------------------------------------------------------
    ' プログラム初期処理
    ' -------------------------------------------------------------
    ' 機能：指定されたプログラムを実行するために、必要な情報の収集を具備する。
    '   In：
    '  Out：
    '  Ret：
    '   CR：(s)20XXXXXXX/XX.XX ********************************
    '       (m)20140514/00.00 その他
    ' -------------------------------------------------------------
    Private Function Fnc_INI_Program() As Returns
        ' Resets the settings first, so fields the read below does not reach keep zero or empty
        ' values rather than stale ones.
        Sub_CLR_WKFDPARAF()

        Using objPARAF As ItsEntity.FDPARAF = New ItsEntity.FDPARAF
            Using objCustom As ItsCustom.Master = New ItsCustom.Master

                ' Reads the single parameter record; any result other than Success makes Form_Load
                ' close the form.
                Dim blnRet As Returns = objCustom.GetFDPARAF(ItsCustom.Master.パラメータ取得区分.桁数なし, objPARAF)
                If blnRet <> Returns.Success Then
                    Return Returns.Err
                End If

                ' Copies only the five values this screen branches on; later code reads these
                ' copies, not the entity.
                PobjWKFDPARAF.発注対象区分 = objPARAF.PARHACPTN
                PobjWKFDPARAF.グループ献立区分 = objPARAF.PARCTL
                PobjWKFDPARAF.県給食会コード = objPARAF.PARKENKYUCD
                PobjWKFDPARAF.翌月_年 = objPARAF.PARYY2
                PobjWKFDPARAF.翌月_月 = objPARAF.PARMM2

            End Using
        End Using

        '  パラメータファイル．年と月度から、翌年月日を生成する
        If V8IntTryToDate(PobjWKFDPARAF.翌月_年, PobjWKFDPARAF.翌月_月, PdtmPARF翌年月日) <> Returns.Success Then
            ' The form still opens in this case, with the target year and month taken from the
            ' fallback date.
            PdtmPARF翌年月日 = CdtmErr_作成日初期値日付
        End If

        ' Reaching this point is always reported as success, even when the date fell back to the
        ' default.
        Return Returns.Success
    End Function


    ' -------------------------------------------------------------
    ' ショートカット初期処理
    ' -------------------------------------------------------------
    Private Sub Sub_INI_Shortcut()

        ' Only the keys registered here raise ShortcutKeyDown, so another key needs both a
        ' registration here and a case in the handler.
        GcShortcut1.ShortcutKeys.Add(Keys.F3)
        GcShortcut1.ShortcutKeys.Add(Keys.F10)

    End Sub

    ''' <summary>
    ''' Shortcutキー押下イベントハンドラ
    ''' </summary>
    Private Sub GcShortcut1_ShortcutKeyDown(sender As Object, e As KeyEventArgs) Handles GcShortcut1.ShortcutKeyDown
        '本フォームが表示中なら本イベント内の処理を実行。【フォームが複数の時の対策】
        If Me Is Form.ActiveForm Then

            ' Keys are routed through PerformClick so that they follow exactly the same path as
            ' the buttons, including the reentrancy guard for export.
            Select Case e.KeyCode
                Case Keys.F3
                    gcbExcel.PerformClick()
                Case Keys.F10
                    gcb終了.PerformClick()
            End Select

            ' Marked handled only when this form is active; when another form is active, the key
            ' is left for that form.
            e.Handled = True
        End If
    End Sub


#End Region

#Region "パブリックイベントハンドラ"

    ''' <summary>
    ''' Outer Try reports any exception, including one thrown while the guard is being released.
    ''' </summary>
    Private Sub gcbEXCEL_Click(sender As Object, e As EventArgs) Handles gcbExcel.Click
        Try
            ' A second click during an export returns here without calling End, so the running
            ' export keeps ownership of the busy state.
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then
                Return
            End If
            Try
                Sub_ACT_EXCEL()
            Finally
                ' Runs even when the export throws; otherwise _ProcessState would stay On and
                ' every later export would be refused.
                Fnc_ControlPracticable(ProcessMode.End)
            End Try
        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub


    ''' <summary>
    ''' 終了ボタンクリックイベントハンドラ
    ''' </summary>
    Private Sub gcb終了_Click(sender As Object, e As EventArgs) Handles gcb終了.Click
        Try
            Sub_ACT_終了()
        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' ファンクションキー(F10)ハンドラ
    '-------------------------------------------------------------------------------
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' 260 is WM_SYSKEYDOWN, the message Windows sends for F10, so this catches F10 even when
        ' no shortcut handler sees it, and closes through the same path as the close button.
        If m.WParam = CType(Keys.F10, System.IntPtr) _
        AndAlso isF10_Processed = False _
        AndAlso m.Msg = 260 Then ' WM_SYSKEYDOWN
            Sub_ACT_終了()
        End If
        ' Cleared after every message so that the check above applies afresh to the next one.
        isF10_Processed = False
        Return MyBase.ProcessKeyPreview(m)
    End Function


#End Region

#Region "画面関連イベントハンドラ"
    ' -------------------------------------------------------------
    ' フォームロード
    ' -------------------------------------------------------------
    ' 機能：フォームがロードされる時の処理
    '   In：(sender) = 
    '       (e) = 
    '  Out：
    '  Ret：
    '   CR：(s)20110921/XX.XX ********************************
    '       (m)20140514/00.00 その他
    ' -------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim _
            blnRet = Fnc_INI_Program()

            ' When the parameter read fails, the flag suppresses the close confirmation and the
            ' screen is never built.
            If blnRet <> Returns.Success Then
                FLG_終了確認不要 = True
                Me.Close()
                Return
            End If

            SetIniForm(Me, GcStylePlus1)
            Sub_INI_Shortcut()

            Text = FormTitle
            TitleContainerCtrl1.TitleText = CstrTitleText

            '入力項目をクリア
            Sub_CLR_Body(True)

            '操作可能に
            cntBody.Enabled = True
            cntButtons.Enabled = True

            ' Shown before focusing because a control on a form that is not yet visible cannot
            ' take focus.
            Me.Show()
            Me.Focus()

            '初期フォーカス設定
            PobjTopControl = gcbExcel

            ' Chooses the same input that Sub_SET_BVisible leaves visible and enabled: the school
            ' code for 1, the group code for 2 with group menu flag "1", and the Excel button in
            ' every other case.
            Select Case PobjWKFDPARAF.発注対象区分
                Case 1
                    PobjTopControl = gcn学校コード
                Case 2
                    If PobjWKFDPARAF.グループ献立区分 = "1" Then
                        PobjTopControl = gcnグループコード
                    Else
                        PobjTopControl = gcbExcel
                    End If
            End Select

            ' PobjTopControl is also where FormClosing returns focus when the user cancels the
            ' close.
            PobjTopControl.Focus()

            '保険＆本体でrefresh
            SelectText(Me)

        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub


    ' -------------------------------------------------------------
    ' フォームキーダウンの処理
    ' -------------------------------------------------------------
    ' 機能：フォームキーダウンの処理
    '   In：(sender) = イベント発生元
    '       (e) = イベント発生元
    '  Out：
    '  Ret：
    '   CR：(s)20XXXXXXX/XX.XX ********************************
    '       (m)20140514/00.00 その他
    ' -------------------------------------------------------------
    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Every key that reaches the form's own KeyDown is swallowed; shortcut keys are
            ' handled by GcShortcut1 instead.
            e.Handled = True

        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub


    ' -------------------------------------------------------------
    ' クローズ処理
    ' -------------------------------------------------------------
    ' 機能：フォームクローズ時の処理をする
    '   In：(sender) = イベント発生元
    '       (e) = イベント発生元
    '  Out：None
    '  Ret：None
    '   CR：(s)20XXXXXXX/XX.XX ********************************
    '       (m)20140514/00.00 その他
    ' -------------------------------------------------------------
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' A close already cancelled elsewhere is left alone, with no prompt.
            If e.Cancel = False Then
                If FLG_終了確認不要 = True Then
                    Sub_Dispose()
                Else
                    ' Only OK lets the close go ahead; any other answer cancels it and puts focus
                    ' back on the screen's main input.
                    If ItsCustom.AskMsg.MessageDsp(ItsCustom.AskMsg.種別.メニュー画面へ, Me.Text) = DialogResult.OK Then
                        Sub_Dispose()
                    Else
                        e.Cancel = True
                        PobjTopControl.Focus()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' フォームリサイズイベント
    '-------------------------------------------------------------------------------
    Private Sub Form_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    '-------------------------------------------------------------------------------
    ' フォーカス取得イベント
    '-------------------------------------------------------------------------------
    Private Sub Panel_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cntBody.Enter, cntButtons.Enter
        Try
            ' The IME sentence mode is set only for the body panel, and only for GrapeCity edit
            ' controls whose IME is not disabled; a failure here is ignored so that focus handling
            ' still continues.
            If sender Is cntBody Then
                Try
                    If Me.ActiveControl IsNot Nothing _
                       AndAlso GetType(GrapeCity.Win.Editors.EditBase).IsAssignableFrom(Me.ActiveControl.GetType) _
                       AndAlso Me.ActiveControl.ImeMode <> System.Windows.Forms.ImeMode.Disable _
                    Then
                        GcIme1.SetImeSentenceMode(Me.ActiveControl, GrapeCity.Win.Editors.ImeSentenceMode.On)
                    End If
                Catch ex As Exception

                End Try
            End If

            ' Entering either panel re-enables both buttons.
            Sub_SET_Buttom()

        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' ボディーのコントロールに入ってきた時の動作
    '-------------------------------------------------------------------------------
    Private Sub Body_Controls_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles gcn学校コード.Enter, gcnグループコード.Enter, gcbExcel.Enter

    End Sub
    '-------------------------------------------------------------------------------
    ' ボディーのコントロールをダブルクリック
    '-------------------------------------------------------------------------------
    Private Sub Body_Controls_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles gcn学校コード.DoubleClick, gcnグループコード.DoubleClick
        Try
            If sender Is gcn学校コード _
            Or sender Is gcnグループコード _
            Then
                ' Sub_ACT_検索 picks the field from ActiveControl, not from sender, so it acts on
                ' whichever code field holds focus.
                Sub_ACT_検索()
            End If

        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    ' ボディーのコントロールでキーダウン
    '-------------------------------------------------------------------------------
    Private Sub Body_Controls_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles gcn学校コード.KeyDown, gcnグループコード.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Try
                    If sender Is gcn学校コード Then
                        ' On failure the check has already moved focus back to the field and shown
                        ' a message, so focus stays there; on success it moves to the Excel
                        ' button.
                        If Fnc_CHK_学校コード() <> Returns.Success Then Return
                        gcbExcel.Focus()
                    End If

                    If sender Is gcnグループコード Then
                        If Fnc_CHK_グループコード(True) <> Returns.Success Then Return
                        gcbExcel.Focus()
                    End If
                Finally
                    ' In a Finally so that it also runs after the early Return on a failed check.
                    SelectText(Me)
                End Try
            End If
        Catch ex As Exception
            ErrMsgDsp(ex)
        End Try
    End Sub

    Private Sub Sub_Dispose()
        Return

    End Sub

#End Region

#Region "画面制御関連関数"

    ''' <summary>
    ''' Argument to Fnc_ControlPracticable telling it whether a long operation is starting or
    ''' ending.
    ''' </summary>
    Private Enum ProcessMode
        [End] = 0 ' 処理の終了時の指定
        Begin = 1 ' 処理の開始時の指定
    End Enum

    ''' <summary>
    ''' Busy state returned by Fnc_ControlPracticable and stored in _ProcessState.
    ''' </summary>
    Private Enum ProcessState
        Off = 0 ' 処理中ではないことを表す
        [On] = 1  ' 処理中であることを表す
    End Enum

    ''' <summary>画面制御関連処理を行う関数</summary>
    ''' <param name="enmMode">ProcessMode.[End]:処理を終了する。ProcessMode.Begin:処理を開始する</param>
    ''' <returns>当関数では通常ProcessState.Offを返す。ProcessMode.Beginで呼ばれ、かつ、既に処理中の場合のみProcessState.Onを返す。</returns>
    ''' <remarks>処理に時間がかかると思われる処理を実行する前後で使用する。</remarks>
    Private Function Fnc_ControlPracticable(ByVal enmMode As ProcessMode) As ProcessState
        ' Begin sets the busy state, key preview and wait cursor; End undoes them in reverse.
        ' Callers must pair them, and must skip End when Begin returned On.
        If enmMode = ProcessMode.Begin Then
            '多重起動禁止処理を行う
            If _ProcessState = ProcessState.On Then
                ' 既に実行中ならば終了(多重起動の禁止）
                Return ProcessState.On
            End If

            ' Set before the slow work starts, so a reentrant call made while this one runs sees
            ' On and is refused.
            _ProcessState = ProcessState.On

            ' F10キーが押されたことを捉えるPreviewKeyDownイベントを発生するようにする。
            Me.KeyPreview = True

            ' OSのビジー状態表示のカーソルを表示する
            Me.Cursor = Cursors.WaitCursor

            '処理の見栄えをよくするため、画面の再表示指示を明示的に行う
            ' （OSの仕事が増えるため非推奨であるがやむを得ず）
            Me.Refresh()

        ElseIf enmMode = ProcessMode.[End] Then

            ' 元のカーソルを表示するよう戻す
            Me.Cursor = Cursors.Default

            ' ビジー中のユーザー操作を受け付ける
            Application.DoEvents()

            ' F10キーが押されたことを捉えないPreviewKeyDownイベントを補足しないようにする。
            Me.KeyPreview = False

            ' Cleared only after DoEvents, so clicks queued during the busy period are processed
            ' while the state is still On; a queued F3 then meets Begin returning On and is
            ' dropped rather than starting a second export.
            _ProcessState = ProcessState.Off
        End If

        ' Off is returned for End and for a Begin that acquired the state; only a refused Begin
        ' returns On.
        Return ProcessState.Off
    End Function

    ''' <summary>
    ''' Shared busy flag read and written only by Fnc_ControlPracticable.
    ''' </summary>
    Private _ProcessState As ProcessState = ProcessState.Off

#End Region

#Region "ファンクション関連関数"
    '-------------------------------------------------------------------------------
    ' 検索ファンクション関連処理
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_検索()
        Dim _
            enmRet As Returns_Search = Returns_Search.Err

        ' Nothing is searched when neither code field has focus; only the refresh below runs.
        If gcn学校コード Is ActiveControl Then
            Using objFDSCHOOLHD As ItsEntity.FDSCHOOLHD = New ItsEntity.FDSCHOOLHD
                Using objSearch As Search = New Search()
                    ' The search fills the entity with the chosen row and returns Success only
                    ' when the user picked one.
                    enmRet = objSearch.search学校一覧(objFDSCHOOLHD)
                End Using

                If enmRet = Returns_Search.Success Then
                    ' The picked code is re-validated rather than trusted, which also fills the
                    ' school name label.
                    gcn学校コード.Value = objFDSCHOOLHD.SCHCODE
                    If Fnc_CHK_学校コード() = Returns.Success Then

                        gcbExcel.Focus()
                    End If
                End If
            End Using

        ElseIf gcnグループコード Is ActiveControl Then
            Using objFDHOUKOK As ItsEntity.FDHOUKOK = New ItsEntity.FDHOUKOK
                Using objSearch As Search = New Search()
                    ' Restricted to the same group category used by Fnc_CHK_グループコード, so a picked
                    ' code always belongs to the category that the check looks up.
                    enmRet = objSearch.search報告書区分一覧(Cint報告書区分_グループ, objFDHOUKOK)
                End Using

                If enmRet = Returns_Search.Success Then
                    ' Same pattern as the school branch: write the code, validate it to show the
                    ' name, then move to the Excel button.
                    gcnグループコード.Value = objFDHOUKOK.HOUCODE
                    If Fnc_CHK_グループコード(True) = Returns.Success Then
                        gcbExcel.Focus()
                    End If
                End If
            End Using
        End If

        '保険＆本体でrefresh
        SelectText(Me)

        Return
    End Sub

    '-------------------------------------------------------------------------------
    ' EXCEL出力
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_EXCEL()

        ' Only the enabled code fields are checked; on failure nothing is read and focus stays on
        ' the failing field.
        If Fnc_CHK_Body() = Returns.Success Then
            gcbExcel.Focus()

            Dim _
                blnRet注文書 As Returns,
                blnRet根菜 As Returns

            Using dttData As New DataTable
                ' Both reads run before either result is examined, and both use identical
                ' parameters built by Sub_DB_SetParam.
                blnRet注文書 = Fnc_DB_Get給食会物資注文書(dttData)

                Using dttData2 As New DataTable
                    blnRet根菜 = Fnc_DB_Get給食会物資注文書_根菜(dttData2)
                    ' Both NotFound shows the no-data message. Either Success exports both tables,
                    ' even if one is empty: for example, order sheet Success with root vegetables
                    ' Err still exports. Any other mix, such as NotFound with Err, falls to the
                    ' error message.
                    If blnRet注文書 = Returns.NotFound And blnRet根菜 = Returns.NotFound Then
                        'データが存在しない
                        MessageID = ID.I_1903
                        MessageItem2 = Me.Text
                        MessageDsp()

                    ElseIf blnRet注文書 = Returns.Success Or blnRet根菜 = Returns.Success Then

                        'データが存在する
                        Using objEXCEL As New NGSNA010_EC0
                            Dim _
                                objヘッダー As New NGSNA010_EC0.clsヘッダー

                            objEXCEL.Export(objヘッダー, dttData, dttData2)
                        End Using

                    Else
                        'データ処理Faital
                        MessageID = 2013
                        MessageItem1 = "Excel出力データの読込"
                        MessageItem2 = Me.Text
                        MessageDsp()
                    End If
                End Using
            End Using
        End If

        '保険＆本体でrefresh
        SelectText(Me)

        Return
    End Sub


    '-------------------------------------------------------------------------------
    ' 終了
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_終了()

        Me.Close()
        Return

    End Sub

#End Region

#Region "チェック関数"
    '-------------------------------------------------------------------------------
    ' ボディーのチェック
    '-------------------------------------------------------------------------------
    Private Function Fnc_CHK_Body() As Returns
        '学校
        If gcn学校コード.Enabled Then
            If Fnc_CHK_学校コード() <> Returns.Success Then Return Returns.Err
        End If

        'グループ
        If gcnグループコード.Enabled Then
            If Fnc_CHK_グループコード(True) <> Returns.Success Then Return Returns.Err
        End If

        ' Reached when every enabled field passed; when 発注対象区分 is neither 1 nor 2 with group flag
        ' "1", both fields are disabled and this returns Success without checks.
        Return Returns.Success
    End Function

    ''' <summary>
    ''' Validates the school code and, on success, shows the school name; on failure it focuses the
    ''' field, shows a message and returns Err.
    ''' </summary>
    Private Function Fnc_CHK_学校コード() As Returns
        Dim _
            int学校コード As Integer

        ' A value converted to 0 is treated as not entered, so 0 can never be a valid school code
        ' here.
        int学校コード = ObjToInt(gcn学校コード.Value)

        If int学校コード = 0 Then
            gcn学校コード.Focus()
            MessageID = ID.I_1902
            MessageItem1 = "学校コード"
            MessageItem2 = Me.Text
            MessageDsp()
            Return Returns.Err
        End If

        'コード存在チェック
        Using objFDSCHOOLHD As New ItsEntity.FDSCHOOLHD
            Using objCustom As New ItsCustom.Master
                ' Existence check against the school master; a non-zero code with no record gives
                ' the not-found message 1912 instead of the required-field message.
                If objCustom.GetFDSCHOOLHD(int学校コード, objFDSCHOOLHD) <> Returns.Success Then
                    gcn学校コード.Focus()
                    MessageID = 1912
                    MessageItem1 = "学校コード"
                    MessageItem2 = Me.Text
                    MessageDsp()
                    Return Returns.Err
                Else
                    ' The name label is updated only on success, so after a failure it still shows
                    ' the previous valid school's name.
                    gcr学校名.Text = objFDSCHOOLHD.SCHSCHNM
                End If
            End Using
        End Using

        Return Returns.Success
    End Function

    ''' <summary>
    ''' Same checks as the school code, but against the group category; blnMessage False suppresses
    ''' both messages while still focusing the field and returning Err, which lets Sub_CLR_Body fill
    ''' the name silently.
    ''' </summary>
    Private Function Fnc_CHK_グループコード(ByVal blnMessage As Boolean) As Returns
        Dim _
            intグループコード As Integer

        intグループコード = ObjToInt(gcnグループコード.Value)

        If intグループコード = 0 Then
            gcnグループコード.Focus()
            ' Focus moves even when messages are suppressed, so a silent call during clearing can
            ' still move focus.
            If blnMessage Then
                MessageID = ID.I_1902
                MessageItem1 = "グループコード"
                MessageItem2 = Me.Text
                MessageDsp()
            End If
            Return Returns.Err
        End If

        'コード存在チェック
        Using objFDHOUKOK As New ItsEntity.FDHOUKOK
            Using objCustom As New ItsCustom.Master
                ' The lookup key is the category plus the code, so the same number in another
                ' category does not count as valid.
                If objCustom.GetFDHOUKOK(Cint報告書区分_グループ, intグループコード, objFDHOUKOK) <> Returns.Success Then
                    gcnグループコード.Focus()
                    If blnMessage Then
                        MessageID = 1912
                        MessageItem1 = "グループコード"
                        MessageItem2 = Me.Text
                        MessageDsp()
                    End If
                    Return Returns.Err
                Else
                    gcrグループ名.Text = objFDHOUKOK.HOUNAME
                End If
            End Using
        End Using

        Return Returns.Success

    End Function

#End Region

#Region "ＤＢ関連関数"
    '-------------------------------------------------------------------------------
    ' ＤＢ取得関数 FDORDERFI
    '-------------------------------------------------------------------------------
    Private Function Fnc_DB_Get給食会物資注文書(ByRef dttData As DataTable) As Returns

        ' The connection and parameter objects are disposed when the function returns; dttData
        ' belongs to the caller and stays filled.
        Using objDBAccess As New DataAccess(DataAccess.DBConnection.Default)
            Using objParam As New DataParam_SQLServer
                Call Sub_DB_SetParam(objParam)

                ' Returns SP_GetData's status unchanged; Sub_ACT_EXCEL distinguishes Success,
                ' NotFound and any other value.
                Dim _
                    strProcName As String = "NGSNA010S000Get給食会物資注文書",
                    blnRet As Returns = objDBAccess.SP_GetData(strProcName, objParam, dttData)

                Return blnRet
            End Using
        End Using
    End Function

    '-------------------------------------------------------------------------------
    ' ＤＢ取得関数 FDORDERFI
    '-------------------------------------------------------------------------------
    Private Function Fnc_DB_Get給食会物資注文書_根菜(ByRef dttData As DataTable) As Returns

        ' Same shape as the order-sheet read, with a different stored procedure and the same three
        ' parameters.
        Using objDBAccess As New DataAccess(DataAccess.DBConnection.Default), _
              objParam As New DataParam_SQLServer
            Sub_DB_SetParam(objParam)

            Dim _
                strProcName As String = "NGSNA010S100Get給食会物資注文書_根菜",
                blnRet As Returns = objDBAccess.SP_GetData(strProcName, objParam, dttData)
            Return blnRet
        End Using
    End Function

    '-------------------------------------------------------------------------------
    ' パラメータ設定
    '-------------------------------------------------------------------------------
    Private Sub Sub_DB_SetParam(ByRef objParam As DataParam_SQLServer)
        Dim _
            int_コード As Integer = 0

        Dim _
            dtm対象年月 As Date

        ' The code parameter follows the same cases as Sub_SET_BVisible: the school code for 1,
        ' the group code for 2 with flag "1", and 0 for 2 with any other flag; any other 発注対象区分
        ' keeps the initial 0.
        Select Case PobjWKFDPARAF.発注対象区分
            Case 1
                int_コード = ObjToInt(gcn学校コード.Value)
            Case 2
                If PobjWKFDPARAF.グループ献立区分 = "1" Then
                    int_コード = ObjToInt(gcnグループコード.Value)
                Else
                    int_コード = 0
                End If
        End Select
        ' Builds the first day of the displayed year and month, so only year and month reach the
        ' procedure; an invalid pair sends CdtmErr_日付 instead.
        If V8IntTryToDate(ObjToInt(gcr対象年.Value), ObjToInt(gcr対象月.Value), 1, dtm対象年月) <> Returns.Success Then
            dtm対象年月 = CdtmErr_日付
        End If

        With objParam
            ' Cleared first so that these three inputs are the only parameters the call receives.
            .Item.Clear()
            .Add_In("@i対象年月", dtm対象年月)
            .Add_In("@i給食会コード", PobjWKFDPARAF.県給食会コード)
            .Add_In("@iコード", int_コード)
        End With

        Return
    End Sub

#End Region

#Region "画面入力制御関連関数"
    '-------------------------------------------------------------------------------
    ' クリアー
    '-------------------------------------------------------------------------------
    Private Sub Sub_CLR_Body(ByVal bln初回 As Boolean)
        'すべてのボディーのクリア

        If bln初回 Then
            'システムの設定により処理項目の表示を制御する
            gcf操作案内1.Text = OpeGuide.MSG_001
            ' Guide texts are set only on the first clear, since they never change afterwards.
            gcf操作案内2.Text = OpeGuide.MSG_002

            gcf処理内容1.Text = SyoriGuide.MSG_006
            gcf処理内容2.Text = SyoriGuide.MSG_007

            ' Visibility and enabled state are fixed once from the parameter values; later clears
            ' keep them.
            Sub_SET_BVisible()

        End If

        ' School code 0 is the not-entered value that Fnc_CHK_学校コード rejects.
        gcn学校コード.Value = 0
        gcr学校名.Text = String.Empty

        ' Reset to the control's own minimum, not to 0, so it starts on a code that the silent
        ' check below can look up.
        gcnグループコード.Value = gcnグループコード.MinValue
        ' Validates the default group 1 so that its name is filled in, without messages.
        Fnc_CHK_グループコード(False)

        ' Target year and month always start from the parameter record's next month, or from the
        ' fallback date when that could not be built.
        gcr対象年.Value = PdtmPARF翌年月日.Year
        gcr対象月.Value = PdtmPARF翌年月日.Month
    End Sub

    '-------------------------------------------------------------------------------
    ' 表示制御
    '-------------------------------------------------------------------------------
    Private Sub Sub_SET_BVisible()
        ' Exactly one code field is shown and enabled in the two handled cases; each case returns
        ' so that it skips the common hide-all block below.
        Select Case PobjWKFDPARAF.発注対象区分
            Case 1
                gcc発注区分リテラル.Visible = True
                gcf対象区分見出し.Text = "学校コード"
                gcf対象区分見出し.Visible = True

                gcnグループコード.Visible = False
                gcrグループ名.Visible = False

                gcn学校コード.Visible = True
                gcr学校名.Visible = True

                gcnグループコード.Enabled = False
                gcn学校コード.Enabled = True
                Return

            Case 2
                If PobjWKFDPARAF.グループ献立区分 = "1" Then
                    gcc発注区分リテラル.Visible = True
                    gcf対象区分見出し.Text = "ｸﾞﾙｰﾌﾟ"
                    gcf対象区分見出し.Visible = True

                    gcnグループコード.Visible = True
                    gcrグループ名.Visible = True

                    gcn学校コード.Visible = False
                    gcr学校名.Visible = False

                    gcnグループコード.Enabled = True
                    gcn学校コード.Enabled = False
                    Return
                End If

        End Select
        ' Reached for 2 with any group flag other than "1" and for any other 発注対象区分: both fields
        ' are hidden and disabled, so exports run without a code.
        gcc発注区分リテラル.Visible = False
        gcf対象区分見出し.Text = String.Empty
        gcf対象区分見出し.Visible = False

        gcnグループコード.Visible = False
        gcrグループ名.Visible = False

        gcn学校コード.Visible = False
        gcr学校名.Visible = False

        gcnグループコード.Enabled = False
        gcn学校コード.Enabled = False

        Return
    End Sub


    '-------------------------------------------------------------------------------
    ' ボタン制御
    '-------------------------------------------------------------------------------
    Private Sub Sub_SET_Buttom()
        ' Both buttons are always enabled here, whichever panel was entered.
        gcbExcel.Enabled = True
        gcb終了.Enabled = True
    End Sub

    '-------------------------------------------------------------------------------
    ' パラメータファイルの一括クリア
    '-------------------------------------------------------------------------------
    Private Sub Sub_CLR_WKFDPARAF()
        ' Empty and zero values fall into the hide-all cases of Sub_SET_BVisible and the zero-code
        ' case of Sub_DB_SetParam.
        PobjWKFDPARAF.グループ献立区分 = String.Empty
        PobjWKFDPARAF.発注対象区分 = 0
        PobjWKFDPARAF.県給食会コード = 0
        PobjWKFDPARAF.翌月_年 = 0
        PobjWKFDPARAF.翌月_月 = 0
    End Sub

#End Region

    ''' <summary>
    ''' Copy of the parameter values this screen uses, filled once in Fnc_INI_Program and read by
    ''' the display, focus and query-parameter branches.
    ''' </summary>
    Private Structure WKFDPARAF
        Public グループ献立区分 As String '0.グループ献立で使用 1.報告書併設で使用
        Public 発注対象区分 As Integer '1.学校発注対象 2.グループ発注対象 3.全校発注対象
        Public 県給食会コード As Integer
        Public 翌月_年 As Integer
        Public 翌月_月 As Integer
    End Structure

End Class
