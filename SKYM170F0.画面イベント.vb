' Runs a print-and-export screen for schedule data. The user enters a schedule number, which fills
' the year, month and first and last day from stored-procedure rows. The user then sets the print
' day range, the sequence range and the school code, and F-keys or buttons run preview, print,
' Excel export, cancel or exit. Every output path first runs Fnc_CHK_Body_1, which checks all the
' conditions in a fixed order. Fnc_ControlPracticable wraps each operation as a Begin/End pair so
' that a second click or key press made during the work is refused. Sub_Enabled_Control switches
' the screen between the initial, code-decided and printing modes.
Imports ItsAppBase
Imports ItsAppBase.Common
Imports ItsAppBase.SysValope
Imports ItsAppBase.DataAccess
Imports ItsAppBase.SysMsg
Imports ItsAppBase.SysConst
Imports ItsAppBase.DataParam_SQLServer
Imports ItsCustom
Imports GrapeCity.Win.Editors
Imports ItsEntity
Imports ItsControls
Imports ItsSearch
Imports ItsPrint_AR.PrintOpen
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.Export.CSV

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '　定数定義
    '-------------------------------------------------------------------------------
    '画面タイトル

    'フォーカス制御

    '抽出条件キー項目

    '対象人数３．牛乳除去
    Public Property 対象人数3_牛乳除去() As Integer
        Get
            ' Plain accessors over backing fields. Neither the getters nor the setters here
            ' validate anything, so any value a caller assigns is stored as given.
            Return _対象人数3_牛乳除去
        End Get
        Set(ByVal Value As Integer)
            _対象人数3_牛乳除去 = Value
        End Set
    End Property
    '対象人数４．牛乳除去
    Public Property 対象人数4_牛乳除去() As Integer
        Get
            Return _対象人数4_牛乳除去
        End Get
        Set(ByVal Value As Integer)
            _対象人数4_牛乳除去 = Value
        End Set
    End Property
    '人数合計
    Public Property 人数合計() As Decimal
        Get
            Return _人数合計
        End Get
        Set(ByVal Value As Decimal)
            _人数合計 = Value
        End Set
    End Property
    '学年人数１
    Public Property 学年人数1() As Integer
        Get
            Return _学年人数1
        End Get
        Set(ByVal Value As Integer)
            _学年人数1 = Value
        End Set
    End Property
    '学年人数２
    Public Property 学年人数2() As Integer
        Get
            Return _学年人数2
        End Get
        Set(ByVal Value As Integer)
            _学年人数2 = Value
        End Set
    End Property
    '学年人数３
    Public Property 学年人数3() As Integer
        Get
            Return _学年人数3
        End Get
        Set(ByVal Value As Integer)
            _学年人数3 = Value
        End Set
    End Property
    '学年人数４
    Public Property 学年人数4() As Integer
        Get
            Return _学年人数4
        End Get
        Set(ByVal Value As Integer)
            _学年人数4 = Value
        End Set
    End Property
    '学年人数５
    Public Property 学年人数5() As Integer
        Get
            Return _学年人数5
        End Get
        Set(ByVal Value As Integer)
            _学年人数5 = Value
        End Set
    End Property
    '学年人数６
    Public Property 学年人数6() As Integer
        Get
            Return _学年人数6
        End Get
        Set(ByVal Value As Integer)
            _学年人数6 = Value
        End Set
    End Property

    '教員数
    Public Property 教員数() As Integer
        Get
            Return _教員数
        End Get
        Set(ByVal Value As Integer)
            _教員数 = Value
        End Set
    End Property

    '学校区分
    Public Property 学校区分() As Integer
        Get
            Return _学校区分
        End Get
        Set(ByVal Value As Integer)
            _学校区分 = Value
        End Set
    End Property

    'コマンドライン引数
    Public Property コマンドライン引数() As String()
        Get
            Return _コマンドライン引数
        End Get
        Set(ByVal Value() As String)
            _コマンドライン引数 = Value
        End Set
    End Property

    'Ｗ印刷設定
    Public Property W印刷設定() As W印刷設定
        Get
            Return _W印刷設定
        End Get
        Set(ByVal Value As W印刷設定)
            _W印刷設定 = Value
        End Set
    End Property

    '処理状態

    '-------------------------------------------------------------------------------
    '　初期処理
    '-------------------------------------------------------------------------------
    Private Function Fnc_INI_Program() As Returns

    End Function

    '-------------------------------------------------------------------------------
    '　ショートカットキー設定
    '-------------------------------------------------------------------------------
    Private Sub Sub_INI_Shortcut()
        ' F6 and F8 are registered, but the ShortcutKeyDown handler has no branch for them.
        ' Pressing either one only marks the key handled and does nothing else.
        GcShortcut1.ShortcutKeys.Add(Keys.F3)
        GcShortcut1.ShortcutKeys.Add(Keys.F4)
        GcShortcut1.ShortcutKeys.Add(Keys.F5)
        GcShortcut1.ShortcutKeys.Add(Keys.F6)
        GcShortcut1.ShortcutKeys.Add(Keys.F8)
        GcShortcut1.ShortcutKeys.Add(Keys.F9)
        GcShortcut1.ShortcutKeys.Add(Keys.F10)
    End Sub

    '-------------------------------------------------------------------------------
    '　ショートカットキー押下時イベント
    '-------------------------------------------------------------------------------
    Private Sub GcShortcut1_ShortcutKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GcShortcut1.ShortcutKeyDown
        'メニューコマンド
        If Me Is Form.ActiveForm Then
            ' Shortcuts act only while this form is the active one, so they do not fire buttons
            ' while a search dialog or message box is in front. PerformClick sends each key
            ' through the button's Click handler, so keys get the same reentrancy guard and error
            ' display as mouse clicks.
            Select Case e.KeyCode
                Case Keys.F4
                    gcbプレビュー.PerformClick()
                Case Keys.F5
                    gcb印刷.PerformClick()
                Case Keys.F3
                    gcbEXCEL表.PerformClick()
                Case Keys.F9
                    gcb取消.PerformClick()
                Case Keys.F10
                    gcb終了.PerformClick()
            End Select
            ' Set for every registered key that reaches this point, including F6 and F8, so the
            ' key is not passed on to the focused control.
            e.Handled = True
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　プレビュー
    '-------------------------------------------------------------------------------
    Private Sub gcbプレビュー_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcbプレビュー.Click
        Try
            ' Begin returns On only when another operation already holds the guard. In that case
            ' the sub exits before the inner Try, so its Finally does not release a guard that
            ' this call never took.
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then Exit Sub
            Try
                Sub_ACT_リスト(PrintMode.Preview)
            Finally
                ' End runs even when printing throws, so the wait cursor and the guard are
                ' released before the outer Catch shows the error.
                Call Fnc_ControlPracticable(ProcessMode.End)
            End Try
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　印刷
    '-------------------------------------------------------------------------------
    Private Sub gcb印刷_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcb印刷.Click
        Try
            ' Same guard pattern as preview; only the PrintMode passed to Sub_ACT_リスト differs.
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then Exit Sub
            Try
                Sub_ACT_リスト(PrintMode.Print)
            Finally
                Call Fnc_ControlPracticable(ProcessMode.End)
            End Try
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　EXCEL出力
    '-------------------------------------------------------------------------------
    Private Sub gcbEXCEL表_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcbEXCEL表.Click
        Try
            ' Same guard pattern around the Excel export.
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then Exit Sub
            Try
                Sub_ACT_EXCEL表()
            Finally
                Call Fnc_ControlPracticable(ProcessMode.End)
            End Try
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    '　取消
    '-------------------------------------------------------------------------------
    Private Sub gcb取消_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcb取消.Click
        Try
            ' Cancel is guarded too, so it cannot start while an output is still running.
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then Exit Sub
            Try
                Sub_ACT_取消()
            Finally
                Call Fnc_ControlPracticable(ProcessMode.End)
            End Try
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    '　終了
    '-------------------------------------------------------------------------------
    Private Sub gcb終了_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcb終了.Click
        Try
            ' Exit has no guard. Close raises FormClosing, which asks for confirmation unless
            ' FLG_終了確認不要 is set.
            Sub_ACT_終了()
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　キープレビュー処理
    '-------------------------------------------------------------------------------
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        'F10キー押下（終了処理）
        If m.WParam = CType(Keys.F10, System.IntPtr) Then
            ' WParam is compared with F10's virtual-key code. It is checked here because Windows sends
            ' F10 as a system key, which the shortcut component alone does not cover.
            If Not isF10_Processed Then
                ' The form closes only when the F10 message also has id 260 and isF10_Processed is
                ' False. That flag is cleared after every previewed message, so a True value set
                ' elsewhere suppresses the close for the next message only.
                If 260 = m.Msg Then
                    Sub_ACT_終了()
                End If
            End If
        End If
        isF10_Processed = False
        ' The base call still runs for every message, F10 included, so normal key preview and key
        ' events keep working.
        Return MyBase.ProcessKeyPreview(m)
    End Function

    '-------------------------------------------------------------------------------
    '　Form_Load
    '-------------------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setup order matters. The form is styled and cleared before the pattern check, and focus
        ' is set only after the form has been shown.
        Try


            'フォーム初期設定
            Call ControlSettings.SetIniForm(Me, GcStylePlus1)

            'ショートカットキー設定
            Call Sub_INI_Shortcut()

            'このフォームのタイトル
            Me.Text = CstrTitleText
            ' The same title goes to both the window caption and the title container control.
            TitleContainerCtrl1.TitleText = CstrTitleText

            'コントロールのクリア処理
            Call Sub_CLR_Head()

            ' Head and control clearing happen only here at load; cancel clears only the body.
            Call Sub_CLR_Ctrl()

            'コントロールのクリア処理
            Call Sub_CLR_Body()

            ' Body values are reset to their initial contents before the enable state is applied
            ' below.
            Call Sub_CLR_Body_INIT()

            'パターン区分が領域外だったらインストールが失敗したとみなす。

            If (ObjToInt(Me.m_ptn_KBN) <> 0 And ObjToInt(Me.m_ptn_KBN) <> 1) Then
                MessageID = 1905
                MessageItem2 = "例外発生"
                MessageDsp()
                ' Setting this flag before Close makes FormClosing skip the exit confirmation and
                ' go straight to Sub_Dispose.
                Me.FLG_終了確認不要 = True
                Me.Close()
                Return
            End If


            Me.cntBody1.Enabled = True
            ' The form is shown and activated here so the focus call on the top control below
            ' takes effect during Load.
            Call Me.Show()
            Call Me.Focus()

            ' PobjTopControl is stored so that cancel can return focus to the schedule number
            ' field.
            PobjTopControl = Me.gcnスケジュールNo
            PobjTopControl.Focus()
            ' Starts in the initial mode. Later modes are set by successful validation and by
            ' output.
            Call Sub_Enabled_Control(実行モード.初期状態)

            ControlSettings.SelectText(Me)
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try

    End Sub


    '-------------------------------------------------------------------------------
    '　Form_KeyDown
    '-------------------------------------------------------------------------------
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Every form-level KeyDown is swallowed. While an operation runs,
            ' Fnc_ControlPracticable turns KeyPreview on, so the form sees keys before its
            ' controls do. This handler then keeps keystrokes from reaching the fields during the
            ' work.
            e.Handled = True
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub


    '-------------------------------------------------------------------------------
    '　Form_Closing
    '-------------------------------------------------------------------------------
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Acts only if nothing else has already cancelled the close.
            If e.Cancel = False Then
                ' When the flag is set, for example after a failed pattern check at load,
                ' resources are released without asking the user.
                If (Me.FLG_終了確認不要) Then
                    Call Sub_Dispose()
                Else

                    ' Any answer other than OK keeps the form open and puts focus back on the
                    ' schedule number. OK releases resources and lets the close go ahead.
                    If (AskMsg.MessageDsp(AskMsg.種別.終了確認, ProgramName) <> System.Windows.Forms.DialogResult.OK) Then
                        '「いいえ」ボタンが押された時

                        'フォームが閉じようとするイベントをキャンセル
                        e.Cancel = True
                        Me.gcnスケジュールNo.Focus()
                    Else
                        Call Sub_Dispose()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　Form_Resize
    '-------------------------------------------------------------------------------
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    '-------------------------------------------------------------------------------
    '　Body_Controls_DoubleClick
    '-------------------------------------------------------------------------------
    Private Sub Body_Controls_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcnスケジュールNo.DoubleClick, gcn学校コード.DoubleClick
        Try
            ' The search routine chooses its dialog from ActiveControl rather than from sender, so
            ' it relies on the double-clicked field also being the focused one.
            If sender Is Me.gcnスケジュールNo Or sender Is Me.gcn学校コード Then
                Call Sub_ACT_検索()
            End If
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　Body1_Controls_KeyDown
    '-------------------------------------------------------------------------------
    Private Sub Body1_Controls_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gcnスケジュールNo.KeyDown, gcn摘要日月.KeyDown, gcn摘要日年.KeyDown, gcn連番TO.KeyDown, gcn連番FR.KeyDown, gcn印刷範囲日TO.KeyDown, gcn印刷範囲日FR.KeyDown, gct印刷ｾﾝﾀｰ名.KeyDown, gct印刷学校名.KeyDown, gcn学校コード.KeyDown
        ' Enter moves through schedule number, print days from and to, sequence from and to,
        ' school code, print school name, print center name and then the print button. Each step
        ' runs only if its check passes. For example, a failed print-day-to check leaves focus on
        ' that field.
        Try
            'Enter キーが押されたとき、次の項目へ移動する
            If e.KeyCode = Keys.Enter Then
                ' Handled is set before any check runs, so Enter is consumed even when validation
                ' fails and focus stays where it is.
                e.Handled = True
                Try
                    '試案ｽｹｼﾞｭｰﾙの入力チェック
                    If sender Is Me.gcnスケジュールNo Then
                        ' True makes the check overwrite year, month and both print days from the
                        ' schedule rows. A zero number, an unknown number and a stored-procedure
                        ' failure all lead to this same message.
                        If Fnc_CHK_スケジュールNO(True) <> Returns.正常終了 Then
                            MessageID = 1006
                            MessageItem1 = "試案番号が未登録か、摘要年月が一致しません。"
                            MessageItem2 = CstrTitleText
                            MessageDsp()
                            Exit Sub
                        End If
                        ' The branches below compare sender against other controls, so none of
                        ' them runs for the schedule field and control goes straight to the
                        ' Finally.
                        Me.gcn印刷範囲日FR.Focus()
                    End If
                    '印刷範囲の入力チェック
                    If sender Is Me.gcn印刷範囲日FR Then
                        ' A failed check leaves focus on this field. Exit Sub still runs the
                        ' Finally, which reselects the text.
                        If Fnc_CHK_印刷範囲FR() <> Returns.正常終了 Then
                            Exit Sub
                        End If
                        Me.gcn印刷範囲日TO.Focus()
                    ElseIf sender Is Me.gcn印刷範囲日TO Then
                        If Fnc_CHK_印刷範囲TO() <> Returns.正常終了 Then
                            Exit Sub
                        End If
                        Me.gcn連番FR.Focus()
                    ElseIf sender Is Me.gcn連番FR Then
                        ' Enter on sequence-from moves on without a check of its own. The sequence
                        ' range is checked only through the sequence-to check.
                        Me.gcn連番TO.Focus()
                    ElseIf sender Is Me.gcn連番TO Then
                        If Fnc_CHK_連番TO() <> Returns.正常終了 Then
                            Exit Sub
                        End If
                        Me.gcn学校コード.Focus()
                    ElseIf sender Is Me.gcn学校コード Then
                        '学校コードの入力チェック
                        If Fnc_CHK_学校コード() <> Returns.正常終了 Then
                            Exit Sub
                        End If
                        ' After the school code passes, the full condition check runs. That check
                        ' runs the school code check again and restores the edited print names, so
                        ' only a fully valid screen reaches the code-decided mode.
                        If Fnc_CHK_Body_1() <> Returns.正常終了 Then
                            Exit Sub
                        End If
                        Call Sub_Enabled_Control(実行モード.試案コード決定)
                        Me.gct印刷学校名.Focus()
                        ' Exit Sub here and below still passes through the Finally, so the newly
                        ' focused field gets its text selected.
                        Exit Sub
                    ElseIf sender Is Me.gct印刷学校名 Then
                        Me.gct印刷ｾﾝﾀｰ名.Focus()
                        Exit Sub
                    ElseIf sender Is Me.gct印刷ｾﾝﾀｰ名 Then
                        Me.gcb印刷.Focus()
                        Exit Sub
                    End If
                Finally
                    'テキストを選択状態にする。
                    ControlSettings.SelectText(Me)
                End Try
            End If
        Catch ex As Exception
            Call ErrMsgDsp(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　データベース解放処理
    '-------------------------------------------------------------------------------
    Private Sub Sub_Dispose()

    End Sub


    '-------------------------------------------------------------------------------
    '　新規呼び出し
    '-------------------------------------------------------------------------------
    Private Function Fnc_ControlPracticable(ByVal enmMode As ProcessMode) As ProcessState

        ' This is a Begin/End protocol. Only a Begin while the state is already On returns On.
        ' Every other path, including End, returns Off, which callers read as permission to go
        ' ahead.
        If enmMode = ProcessMode.Begin Then
            '制御中は操作不可にする（多重処理の防止）
            If _ProcessState = ProcessState.On Then
                Return ProcessState.On
            Else
                _ProcessState = ProcessState.On
                ' KeyPreview turns on for the length of the operation so that Form_KeyDown
                ' swallows keyboard input.
                Me.KeyPreview = True
                Me.Cursor = Cursors.WaitCursor
                ' Refresh paints the wait cursor before the long synchronous work starts.
                Me.Refresh()
            End If
        ElseIf enmMode = ProcessMode.End Then
            '制御解除
            Me.Cursor = Cursors.Default
            ' DoEvents drains input queued during the work while the state is still On. Queued
            ' clicks hit the guard and queued keys are still swallowed, and only then does the
            ' form accept input again.
            Windows.Forms.Application.DoEvents()
            Me.KeyPreview = False
            _ProcessState = ProcessState.Off
        End If

        Return ProcessState.Off

    End Function

    '-------------------------------------------------------------------------------
    '　検索処理
    '-------------------------------------------------------------------------------   
    Private Sub Sub_ACT_検索()
        ' Starts as no data, so nothing is set if neither searchable field is active.
        Dim enmRet As Returns_Search = Returns_Search.データ無し
        Dim int試案コード As Integer
        Dim str試案名 As String
        Dim str年月 As String
        ' The dialog depends on which field has focus, not on which control raised the event.
        If Me.ActiveControl Is Me.gcnスケジュールNo Then
            Using objSearch As New Search
                ' The chosen code comes back through int試案コード. The name and year-month values are
                ' not used afterwards.
                enmRet = objSearch.search献立試案一覧(0, 0, int試案コード, str試案名, str年月)
            End Using
            If enmRet = Returns_Search.正常終了 Then
                Me.gcnスケジュールNo.Value = int試案コード
                ' Runs the check again with True so the year, month and day fields match the
                ' chosen schedule. Its result is ignored here and focus moves to print-day-from.
                Call Fnc_CHK_スケジュールNO(True)
                Me.gcn印刷範囲日FR.Focus()
            End If
        ElseIf Me.ActiveControl Is Me.gcn学校コード Then
            ' The entity carries the chosen record back from the search and is disposed together
            ' with it.
            Using udtEntity As New FDSCHOOLHD
                '１レコード分のエンティティを渡して検索結果を得る
                Using objSearch As New Search
                    enmRet = objSearch.search学校一覧(udtEntity)
                End Using
                '検索結果が得られた場合
                If enmRet = Returns_Search.正常終了 Then
                    '検索結果を設定
                    Me.gcn学校コード.Value = udtEntity.SCHCODE
                End If
            End Using
            'テキストを選択状態にする。
            ControlSettings.SelectText(Me)
        End If

        'テキストを選択状態にする。
        ControlSettings.SelectText(Me)
    End Sub

    '-------------------------------------------------------------------------------
    '　EXCEL出力
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_EXCEL表()

        '入力チェックエラー無しの場合、処理を継続

        If Fnc_CHK_Body_1() = Returns.正常終了 Then

            ' Fnc_CHK_Body_1 has already set the code-decided mode. This switches the screen to
            ' printing mode, and the Finally restores code-decided mode on every exit, including
            ' Exit Sub and exceptions.
            Try
                Call Sub_Enabled_Control(実行モード.印刷)

                ' One table holds the main rows and the other holds the detail rows. Both go to
                ' the Excel exporter unchanged.
                Using dtb対象データ As New DataTable
                    Using dtb対象データ_詳細 As New DataTable

                        Dim intRet_1 As Returns

                        Dim enmReturns As Returns
                        '処理年月の読込
                        enmReturns = Fnc_DB_Get対象データ(dtb対象データ)
                        Select Case enmReturns
                            Case Returns.正常終了
                                '印刷データ詳細読込
                                enmReturns = Fnc_DB_Get対象データ_詳細(dtb対象データ_詳細)
                                ' Only RetFailure stops the export. Any other result from the
                                ' detail read goes ahead with whatever the detail table holds.
                                If enmReturns = Returns.RetFailure Then
                                    MessageID = 2013
                                    MessageItem1 = "印刷データの読込"
                                    MessageDsp()
                                    Exit Sub
                                End If

                                Using obj帳票 As New SKYM170_EC0

                                    ' The header object carries the screen values and form
                                    ' settings that the exporter uses.
                                    Dim obj帳票クラス As New SKYM170_EC0.clsヘッダー
                                    With obj帳票クラス
                                        .対象名1 = Me.対象名1
                                        .対象名2 = Me.対象名2
                                        .対象名3 = Me.対象名3
                                        .対象名4 = Me.対象名4
                                        ' The print names are trimmed, so surrounding spaces typed
                                        ' into the fields do not reach the output.
                                        .印刷学校名 = gct印刷学校名.Text.Trim
                                        .印刷ｾﾝﾀｰ名 = gct印刷ｾﾝﾀｰ名.Text.Trim

                                        .パターン区分 = ObjToInt(Me.m_ptn_KBN)
                                        .税率 = Me.m_税率

                                        .学校コード = ObjToInt(gcn学校コード.Value)

                                        ' The school category is the first digit of the school
                                        ' code. For example, 1234 becomes "1234", then "1", then
                                        ' 1. This sets only the header field, not the form's 学校区分
                                        ' property.
                                        .学校区分 = ObjToInt(ObjToInt(gcn学校コード.Value).ToString.Substring(0, 1))

                                        .職員区分 = Me.m_職員量区分

                                        ' The exporter gets the header, main and detail tables in
                                        ' that order.
                                        intRet_1 = obj帳票.Export(obj帳票クラス, dtb対象データ, dtb対象データ_詳細)

                                        If intRet_1 <> Returns.正常終了 Then
                                            '印刷に失敗した時の処理
                                        End If
                                    End With

                                End Using

                            ' As on the print path, no data and a read error get their messages.
                            Case Returns.印刷データ無し
                                ' Main-table results are handled the same way as on the print
                                ' path: no data shows message I_1903 with the program name.
                                MessageID = ID.I_1903
                                MessageItem2 = ProgramName
                                MessageDsp()
                            ' Any other result is treated as a read failure.
                            Case Else
                                MessageID = 2013
                                MessageItem1 = "印刷データの読込"
                                MessageDsp()
                        End Select

                    End Using
                End Using

            Finally
                'コントロール使用可
                Call Sub_Enabled_Control(実行モード.試案コード決定)
            End Try
        End If

        'テキストを選択状態にする。
        ControlSettings.SelectText(Me)

    End Sub
    '-------------------------------------------------------------------------------
    '　印刷
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_リスト(enm印刷区分 As PrintMode)
        '入力チェックエラー無しの場合、処理を継続

        If Fnc_CHK_Body_1() = Returns.正常終了 Then
            'コントロール使用不可
            Call Sub_Enabled_Control(実行モード.印刷)

            ' Output mode is set before the Try, but the Finally always switches back to
            ' code-decided mode once the data work has started.
            Try

                Using dtb対象データ As New DataTable
                    Using dtb対象データ_詳細 As New DataTable

                        ' Fnc_Create_PrintDT supplies the print table. One of the pattern builders
                        ' below fills it and it is disposed afterwards.
                        Using dtb印刷 As DataTable = Fnc_Create_PrintDT()

                            Dim enmReturns As Returns
                            '処理年月の読込
                            enmReturns = Fnc_DB_Get対象データ(dtb対象データ)

                            Select Case enmReturns
                                Case Returns.正常終了
                                    '印刷データ詳細読込
                                    enmReturns = Fnc_DB_Get対象データ_詳細(dtb対象データ_詳細)
                                    If enmReturns = Returns.RetFailure Then
                                        MessageID = 2013
                                        MessageItem1 = "印刷データの読込"
                                        MessageDsp()
                                        Exit Sub
                                    End If

                                    ' The pattern picks the builder. Load closes the form for
                                    ' values other than 0 and 1, so one of these branches normally
                                    ' runs.
                                    Select Case ObjToInt(Me.m_ptn_KBN)
                                        Case 0
                                            Call Sub_Creat_帳票データ_0(dtb対象データ, dtb対象データ_詳細, dtb印刷)
                                        Case 1
                                            Call Sub_Creat_帳票データ_1(dtb対象データ, dtb対象データ_詳細, dtb印刷)
                                    End Select

                                    ' Preview and print share this path and differ only in
                                    ' enm印刷区分. A failed print exits, and the Finally still runs.
                                    If Fnc_Print(enm印刷区分, dtb印刷) <> Returns.正常終了 Then
                                        Exit Sub
                                    End If
                                Case Returns.印刷データ無し
                                    MessageID = ID.I_1903
                                    MessageItem2 = ProgramName
                                    MessageDsp()
                                Case Else
                                    MessageID = 2013
                                    MessageItem1 = "印刷データの読込"
                                    MessageDsp()
                            End Select


                        End Using
                    End Using
                End Using

            Finally
                'コントロール使用可
                Call Sub_Enabled_Control(実行モード.試案コード決定)

                ' Focus returns to the print button after every outcome, including early exits.
                Me.gcb印刷.Focus()
            End Try
        End If

        'テキストを選択状態にする。
        ControlSettings.SelectText(Me)

    End Sub


    '-------------------------------------------------------------------------------
    '　取消
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_取消()

        ' Nothing is cleared unless the user confirms with OK. Only the body is reset, and head
        ' values loaded at startup remain.
        If AskMsg.MessageDsp(AskMsg.種別.取消, ProgramName) = System.Windows.Forms.DialogResult.OK Then
            'コントロールのクリア処理
            Call Sub_CLR_Body()

            Call Sub_CLR_Body_INIT()

            Call Sub_Enabled_Control(実行モード.初期状態)

            ' Focus returns to the top control stored in Form_Load, the schedule number field.
            Me.PobjTopControl.Focus()

        End If
        'テキストを選択状態にする。
        ControlSettings.SelectText(Me)

    End Sub

    '-------------------------------------------------------------------------------
    '　終了
    '-------------------------------------------------------------------------------
    Private Sub Sub_ACT_終了()
        ' Goes through FormClosing, so the exit confirmation applies here as well as on the F10
        ' path.
        Call Me.Close()
    End Sub

    '-------------------------------------------------------------------------------
    '　入力チェック総合(boby1)
    '-------------------------------------------------------------------------------
    Private Function Fnc_CHK_Body_1() As Returns

        ' Checks run in this order: year, month, print-day range, sequence end, plan-detail
        ' existence, then school code. The first failure returns 入力エラー, whichever check it came
        ' from.
        If Fnc_CHK_摘要年() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If

        If Fnc_CHK_摘要月() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If

        If Fnc_CHK_印刷範囲FR() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If

        If Fnc_CHK_印刷範囲TO() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If

        '連番
        If Fnc_CHK_連番TO() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If

        '試案データ存在チェック
        If Fnc_CHK_献立試案明細存在() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If

        ' 修正された印刷学校名・センター名は、学校コードの再チェックで元に戻さない
        Dim str学校名 As String = gct印刷学校名.Text, strセンター名 As String = gct印刷ｾﾝﾀｰ名.Text
        ' The saved names are written back only when the school code check passes. On failure, the
        ' name fields keep whatever that check left in them.
        If Fnc_CHK_学校コード() <> Returns.正常終了 Then
            Return Returns.入力エラー
        End If
        gct印刷学校名.Text = str学校名 : gct印刷ｾﾝﾀｰ名.Text = strセンター名

        ' Every successful validation leaves the screen in code-decided mode. The output routines
        ' change this to printing mode afterwards.
        Call Sub_Enabled_Control(実行モード.試案コード決定)

        Return Returns.正常終了

    End Function

    '-------------------------------------------------------------------------------
    '　スケジュール№取得
    '-------------------------------------------------------------------------------
    Private Function Fnc_Get_スケジュールNO() As Integer
        'エラー値
        Dim enmRet As Returns = Returns.正常終了

        ' The year and month fields are joined as strings with no separator to form the @i年月
        ' parameter.
        Using dba As New DataAccess

            Using prm As New DataParam_SQLServer

                prm.Add_In("@i年月", Me.m_year2 & Me.m_month2)

                Using dtb As New DataTable

                    ' The first row's SIAYMD sets the year, month and start day, and the last
                    ' row's sets the end day. With a single row, both days come from the same
                    ' date.
                    enmRet = dba.SP_GetData("SKYM170S000Get試案コード", prm, dtb)

                    If enmRet = Returns.正常終了 Then

                        If dtb.Rows.Count = 0 Then
                            ' Returns 0 both when there are no rows and after filling the fields,
                            ' and -1 when the stored procedure fails. The date fields change only
                            ' when rows exist.
                            Return 0
                        Else
                            Dim dr1 As DataRow = dtb.Rows(0)
                            Dim dr2 As DataRow = dtb.Rows(dtb.Rows.Count - 1)

                            Dim Dat As Date
                            ' A value that cannot be read as a date is replaced with CdtmErr_日付,
                            ' so the fields are still filled rather than left unchanged.
                            If ObjTryToDate(dr1("SIAYMD"), Dat) <> Returns.正常終了 Then
                                Dat = CdtmErr_日付
                            End If

                            Me.gcn摘要日年.Value = Dat.Year
                            Me.gcn摘要日月.Value = Dat.Month
                            Me.gcn印刷範囲日FR.Value = Dat.Day

                            If ObjTryToDate(dr2("SIAYMD"), Dat) <> Returns.正常終了 Then
                                Dat = CdtmErr_日付
                            End If
                            Me.gcn印刷範囲日TO.Value = Dat.Day
                        End If

                    Else
                        Return -1
                    End If

                End Using

            End Using

        End Using

        Return 0

    End Function

    '-------------------------------------------------------------------------------
    '　スケジュール№の入力チェック
    '-------------------------------------------------------------------------------
    Private Function Fnc_CHK_スケジュールNO(ByVal flgGet日付 As Boolean) As Returns
        'エラー値
        Dim enmRet As Returns = Returns.正常終了
        ' ObjToInt turns the field value into the code. Zero returns 印刷データ無し and moves focus to
        ' the field without querying the database.
        Dim lngコード As Integer = ObjToInt(Me.gcnスケジュールNo.Value)
        If lngコード = 0 Then
            Call Me.gcnスケジュールNo.Focus()
            Return Returns.印刷データ無し
        End If
        Using dba As New DataAccess
            Using prm As New DataParam_SQLServer
                ' The code is sent with category 0 and year-month 0.
                prm.Add_In("@i試案コード", lngコード)
                prm.Add_In("@i区分", 0)
                prm.Add_In("@i年月", 0)
                Using dtb As New DataTable
                    enmRet = dba.SP_GetData("SKYM170S100Check試案コード", prm, dtb)
                    If enmRet = Returns.正常終了 Then
                        ' A known stored-procedure call that returns no rows means the code is
                        ' unregistered. This returns 入力エラー with focus on the field.
                        If dtb.Rows.Count = 0 Then
                            gcnスケジュールNo.Focus()
                            Return Returns.入力エラー
                        Else
                            ' Only when flgGet日付 is True are the year, month and both days
                            ' overwritten from the first and last rows. Otherwise the check leaves
                            ' the fields alone.
                            If flgGet日付 Then
                                Dim dr1 As DataRow = dtb.Rows(0)
                                Dim dr2 As DataRow = dtb.Rows(dtb.Rows.Count - 1)

                                Dim Dat As Date
                                If ObjTryToDate(dr1("SIAYMD"), Dat) <> Returns.正常終了 Then
                                    Dat = CdtmErr_日付
                                End If

                                Me.gcn摘要日年.Value = Dat.Year
                                Me.gcn摘要日月.Value = Dat.Month
                                Me.gcn印刷範囲日FR.Value = Dat.Day

                                If ObjTryToDate(dr2("SIAYMD"), Dat) <> Returns.正常終了 Then
                                    Dat = CdtmErr_日付
                                End If
                                Me.gcn印刷範囲日TO.Value = Dat.Day

                            End If

                        End If
                    Else
                        'エラー
                        gcnスケジュールNo.Focus()
                        ' A stored-procedure failure is reported as the same 入力エラー as an
                        ' unregistered code, so callers cannot tell the two apart.
                        Return Returns.入力エラー
                    End If
                End Using
            End Using
        End Using

        Return Returns.正常終了
    End Function

End Class
