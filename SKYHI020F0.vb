' Drives a Windows form that collects a year, month, schedule number, target code and three print
' options, and hands them, with two tables read through stored procedures, to SKYHI020_EC0 for an
' Excel export. On load it reads the parameter record to prefill year and month and to look up a
' default schedule code. If the pattern value from that record is not zero, it closes at once with
' a startup-error flag set. Enter walks focus through the fields in a fixed chain, validating each
' one, and F3, F9 and F10 are routed to the Excel, cancel and end buttons. The Excel and cancel
' handlers run inside a busy guard held in _ProcessState, and Sub_Enabled_Control locks the inputs
' and buttons while the export runs.
Option Compare Text
Imports ItsAppBase
Imports ItsControls
Imports ItsCustom
Imports ItsEntity
Imports ItsSearch

Partial Public Class SKYHI020F0
    Inherits System.Windows.Forms.Form

#Region " CONST "
    ''' <summary>
    ''' Used as the window caption, the title bar text and the second item of every SysMsg message
    ''' shown by this form.
    ''' </summary>
    Private Const CstrTitleText As String = "週間献立予定表"
    ''' <summary>
    ''' Sentinel that Sub_Get献立試案予定日 returns for a date it cannot read or when no rows are found.
    ''' </summary>
    Private Const CdtmErr_日付 As DateTime = #1/1/1900#
#End Region

#Region " MEMBER "
    ''' <summary>
    ''' Set to the year field on load, and the cancel action returns focus here.
    ''' </summary>
    Private PobjTopControl As Control

    ''' <summary>
    ''' m_year1/m_month1 come from PARYY1/PARMM1 and m_year2/m_month2 from PARYY2/PARMM2. Only the
    ''' second pair is also copied into the year and month fields.
    ''' </summary>
    Private m_year1 As Integer
    Private m_month1 As Integer
    Private m_year2 As Integer
    Private m_month2 As Integer
    ''' <summary>
    ''' Filled from PARTAISYOKBN. Form_Load refuses to open the form unless it is zero.
    ''' </summary>
    Private m_PtnKbn As Integer

    ''' <summary>
    ''' Short names for target codes 1 to 4, joined into the gcf対象コード label so the user sees which
    ''' code means what.
    ''' </summary>
    Private m_TAINM1 As String
    Private m_TAINM2 As String
    Private m_TAINM3 As String
    Private m_TAINM4 As String

    ''' <summary>
    ''' Set only on the startup-error path, so Form_FormClosing closes without asking for the end
    ''' confirmation.
    ''' </summary>
    Private FLG_起動エラー As Boolean = False

    ''' <summary>
    ''' Cleared after every key message in ProcessKeyPreview; while it is False, an F10 system
    ''' key-down closes the form.
    ''' </summary>
    Private isF10_Processed As Boolean = False
#End Region

#Region " PROPERTY "
    Public Property コマンドライン引数() As String()
#End Region

#Region " INIT "
    ''' <summary>
    '''      Preprocessing
    ''' </summary>
    Private Function Fnc_INI_Program() As SysConst.Returns

        Return SysConst.Returns.R_OK

    End Function

    ''' <summary>
    '''      Shortcut key Initialize
    ''' </summary>
    Private Sub Sub_INI_Shortcut()

        ' Registering the keys makes GcShortcut1 raise ShortcutKeyDown for them. F10 is also
        ' caught in ProcessKeyPreview, because Windows sends it as a system key.
        GcShortcut1.ShortcutKeys.Add(Keys.F3)       'EXCEL
        GcShortcut1.ShortcutKeys.Add(Keys.F10)      '終了
        GcShortcut1.ShortcutKeys.Add(Keys.F9)       '取消

    End Sub
#End Region

#Region " EVENT "
    Private Sub GcShortcut1_ShortcutKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GcShortcut1.ShortcutKeyDown
        ' Acts only while this form is the active form, so keys pressed while a message box or
        ' another form is in front are ignored.
        If Me Is System.Windows.Forms.Form.ActiveForm Then

            ' PerformClick routes each key through the button's click handler, so the busy guard
            ' and confirmations apply just as for a mouse click.
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.F3
                    ' EXCEL
                    gcbEXCEL表.PerformClick()
                Case System.Windows.Forms.Keys.F10
                    ' 終了
                    gcb終了.PerformClick()
                Case System.Windows.Forms.Keys.F9
                    ' 取消
                    gcb取消.PerformClick()
            End Select

            ' Marks every registered shortcut as handled so the focused control does not also
            ' receive it.
            e.Handled = True
        End If

    End Sub

    Private Sub gcbEXCEL表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gcbEXCEL表.Click
        Try
            ' Begin returns On when another action already holds the guard. The handler then
            ' leaves without calling End, so the running action keeps its guard.
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then Return
            Try
                Call Sub_ACT_EXCEL表()
            Finally
                ' Finally releases the guard even when the action throws. The exception then
                ' reaches the outer Catch and is shown.
                Call Fnc_ControlPracticable(ProcessMode.End)
            End Try

        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try
    End Sub

    Private Sub gcb取消_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gcb取消.Click
        Try
            If Fnc_ControlPracticable(ProcessMode.Begin) = ProcessState.On Then Return
            Try
                Call Sub_ACT_取消()
            Finally
                Call Fnc_ControlPracticable(ProcessMode.End)
            End Try
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try
    End Sub

    Private Sub gcb終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gcb終了.Click
        Try
            ' Not guarded. Closing goes through Form_FormClosing, which asks for confirmation, and
            ' the button itself is disabled during an export.
            Call Sub_ACT_終了()
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for each key message passed up from child controls. A WM_SYSKEYDOWN whose WParam is
    ''' Keys.F10 closes the form through the same path as the end button.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' 0x104 is the Windows system key-down message. F10 arrives this way rather than as a
        ' normal key-down, so the shortcut component may not see it.
        Const WM_SYSKEYDOWN = &H104
        If m.WParam = CType(Keys.F10, IntPtr) Then
            If Not isF10_Processed Then
                If m.Msg = WM_SYSKEYDOWN Then
                    Call Sub_ACT_終了()
                End If
            End If
        End If
        ' Reset after every message, so each new F10 system key-down is acted on again.
        isF10_Processed = False
        ' The base call still runs, so normal key preview handling is kept for every message.
        Return MyBase.ProcessKeyPreview(m)
    End Function

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Applies the shared form settings before any field is filled.
            ControlSettings.SetIniForm(Me, GcStylePlus1)
            Call Sub_INI_Shortcut()

            Me.Text = CstrTitleText
            TitleContainerCtrl1.TitleText = CstrTitleText

            ' Order matters: Sub_CLR_Body sets defaults, then Sub_CLR_Body_INIT overwrites year,
            ' month and schedule code and fills m_PtnKbn, which the next check reads.
            Call Sub_CLR_Head()
            Call Sub_CLR_Ctrl()

            Call Sub_CLR_Body()

            Call Sub_CLR_Body_INIT()

            If m_PtnKbn <> 0 Then
                SysMsg.MessageID = SysMsg.ID.I_5901
                SysMsg.MessageItem1 = "運用パターンが違います｡管理情報をご確認ください。"
                SysMsg.MessageItem2 = CstrTitleText
                SysMsg.MessageDsp()

                '【起動ｴﾗｰ】
                FLG_起動エラー = True
                Me.Close()
                Return
            End If

            Me.cntBody.Enabled = True

            ' Shown first because a control can only take focus once its form is visible.
            MyBase.Show()
            Me.Focus()
            PobjTopControl = gcn作成日年
            PobjTopControl.Focus()
            ' Enables the inputs and fills the four guide labels.
            Call Sub_Enabled_Control(実行モード.初期状態)
            ControlSettings.SelectText(Me)
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Swallows every key that reaches form level so it is not processed further.
            e.Handled = True
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try

    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Does nothing if another handler already canceled the close.
            If Not e.Cancel Then
                If FLG_起動エラー Then
                    Call Sub_Dispose()
                Else
                    ' A normal close asks first. OK runs Sub_Dispose and lets the close go on; any
                    ' other answer cancels it and puts focus back on the year field.
                    If AskMsg.MessageDsp(AskMsg.種別.終了, Common.ProgramName) = DialogResult.OK Then
                        Call Sub_Dispose()
                    Else
                        e.Cancel = True
                        gcn作成日年.Focus()
                    End If
                End If
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try
    End Sub

    Private Sub Body_Controls_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gcnスケジュールNo.DoubleClick
        Try
            ' Double-clicking the schedule number opens the search list. Sub_ACT_検索 also requires
            ' that field to be the active control.
            If sender Is gcnスケジュールNo Then Call Sub_ACT_検索()
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try
    End Sub

    ''' <summary>
    '''      Enter
    ''' </summary>
    Private Sub Body_Controls_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gccひらがな.KeyDown, gcc漢字.KeyDown,
    gcn作成日年.KeyDown, gcn作成日月.KeyDown, gcnスケジュールNo.KeyDown, gcn対象コード.KeyDown,
    gcc印字する.KeyDown, gcc印字しない.KeyDown,
    gcc略名.KeyDown, gcc食品名.KeyDown, gcc発注用食品名.KeyDown

        Try
            ' Only Enter is handled. Focus moves year, month, schedule number, target code, print
            ' group, character group, food name group, then the Excel button.
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Try

                    If sender Is gcn作成日年 Then
                        ' Each check puts focus on its own field when it fails, so leaving here
                        ' keeps the user on the bad entry.
                        If Fnc_CHK_作成日年() <> SysConst.Returns.R_OK Then Exit Sub
                        gcn作成日月.Focus()
                    End If

                    If sender Is gcn作成日月 Then
                        If Fnc_CHK_作成日月() <> SysConst.Returns.R_OK Then Exit Sub
                        gcnスケジュールNo.Focus()
                    End If

                    If sender Is gcnスケジュールNo Then
                        If Fnc_CHK_スケジュールNO() <> SysConst.Returns.R_OK Then Exit Sub
                        gcn対象コード.Focus()
                    End If

                    If sender Is gcn対象コード Then
                        If Fnc_CHK_対象コード() <> SysConst.Returns.R_OK Then Exit Sub
                        ' In each option group, focus goes to whichever option is checked, so
                        ' Enter lands on the current choice.
                        If gcc印字する.Checked Then
                            gcc印字する.Focus()
                        Else
                            gcc印字しない.Focus()
                        End If
                    End If

                    If sender Is gcc印字する Or sender Is gcc印字しない Then
                        If gcc漢字.Checked Then
                            gcc漢字.Focus()
                        Else
                            gccひらがな.Focus()
                        End If
                    End If
                    If sender Is gcc漢字 Or sender Is gccひらがな Then
                        If gcc略名.Checked Then
                            gcc略名.Focus()
                        Else
                            If gcc食品名.Checked Then
                                gcc食品名.Focus()
                            Else
                                gcc発注用食品名.Focus()
                            End If
                        End If
                    End If
                    If sender Is gcc略名 Or sender Is gcc食品名 Or sender Is gcc発注用食品名 Then gcbEXCEL表.Focus()

                Finally
                    ' Selects the text of whichever field now has focus, including after a failed
                    ' check.
                    ControlSettings.SelectText(Me)
                End Try
            End If
        Catch ex As System.Exception
            Common.ErrMsgDsp(ex)
        End Try

    End Sub
#End Region

#Region " Dispose "
    Private Sub Sub_Dispose()

    End Sub
#End Region

#Region " ControlPracticable "
    ''' <summary>
    ''' Begin returns On if the guard is already On, telling the caller to abort. Otherwise it sets
    ''' the guard, shows the wait cursor and refreshes so the cursor appears before long work. Every
    ''' other path returns Off.
    ''' </summary>
    Private Function Fnc_ControlPracticable(ByVal enmMode As ProcessMode) As ProcessState
        If enmMode = ProcessMode.Begin Then
            If _ProcessState = ProcessState.On Then Return ProcessState.On
            _ProcessState = ProcessState.On
            KeyPreview = True
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
        ElseIf enmMode = ProcessMode.End Then
            Me.Cursor = Cursors.Default
            ' DoEvents runs while the guard is still On. Clicks queued during the action are
            ' therefore dispatched now, find the guard On and return without running.
            Application.DoEvents()
            KeyPreview = False
            _ProcessState = ProcessState.Off
        Else
        End If
        Return ProcessState.Off
    End Function
#End Region

#Region " ACTION "
    Private Sub Sub_ACT_検索()
        Dim rtn As SysConst.Returns_Search = SysConst.Returns_Search.R_CANCEL
        Dim int試案コード As Integer
        Dim str試案名 As String
        Dim str年月 As String

        ' Acts only when the schedule number field is active; otherwise it just reselects text.
        If Me.ActiveControl Is gcnスケジュールNo Then
            Using objSearch As New Search
                ' The list is filtered by the year and month currently entered. The chosen code
                ' comes back through the ByRef argument.
                rtn = objSearch.search献立試案一覧(SysValope.ObjToInt(gcn作成日年.Value), SysValope.ObjToInt(gcn作成日月.Value), int試案コード, str試案名, str年月)
            End Using
            If rtn = SysConst.Returns_Search.R_OK Then
                gcnスケジュールNo.Value = int試案コード
                ' Re-runs the check so a code picked from the list gets the same database
                ' validation as a typed one.
                Call Fnc_CHK_スケジュールNO()
                gcnスケジュールNo.Focus()
            End If
        End If
        ControlSettings.SelectText(Me)
    End Sub

    Private Sub Sub_ACT_EXCEL表()
        ' Fnc_CHK_Body stops at the first failing field and shows nothing further here.
        If Fnc_CHK_Body() = SysConst.Returns.R_OK Then
            SysMsg.MessageID = SysMsg.ID.I_3905
            SysMsg.MessageItem1 = "作成を開始します。"
            SysMsg.MessageItem2 = CstrTitleText
            If SysMsg.MessageDsp() = DialogResult.OK Then
                Try
                    ' Locks every input and button. The Finally below restores them even when Exit
                    ' Sub or an exception leaves the block.
                    Call Sub_Enabled_Control(実行モード.実行)
                    Dim rtn As SysConst.Returns
                    Using dttTaisyou As New DataTable
                        Using dttSyosai As New DataTable
                            rtn = Fnc_DB_Get対象データ(dttTaisyou)
                            Select Case rtn
                                Case SysConst.Returns.R_OK
                                    ' R_OK guarantees the main count is above zero. The detail
                                    ' query is keyed by SDKCODE of the first main row, passed as
                                    ' @i学校コード.
                                    rtn = Fnc_DB_Get対象データ_詳細(dttSyosai, SysValope.ObjToInt(dttTaisyou.Rows(0)("SDKCODE")))
                                    ' Only R_FAIL stops the run. A detail R_NOTFOUND continues
                                    ' with an empty detail table.
                                    If rtn = SysConst.Returns.R_FAIL Then
                                        SysMsg.MessageID = 2013
                                        SysMsg.MessageItem1 = "詳細データの読込"
                                        SysMsg.MessageItem2 = CstrTitleText
                                        SysMsg.MessageDsp()
                                        Exit Sub
                                    End If
                                    Try
                                        Using objExcel As New SKYHI020_EC0
                                            Dim objHeader As New SKYHI020_EC0.clsヘッダー
                                            objHeader.作成年 = SysValope.ObjToInt(gcn作成日年.Value)
                                            objHeader.作成月 = SysValope.ObjToInt(gcn作成日月.Value)
                                            objHeader.試案コード = SysValope.ObjToInt(gcnスケジュールNo.Value)
                                            objHeader.対象区分 = SysValope.ObjToInt(gcn対象コード.Value)
                                            objHeader.購入先印字 = gcc印字する.Checked
                                            objHeader.漢字表示 = gcc漢字.Checked
                                            ' Maps the food name option group to 0 for the short
                                            ' name, 1 for the food name and 2 for the ordering
                                            ' name. Sub_CLR_Body checks the short name by default.
                                            If gcc略名.Checked Then
                                                objHeader.食品名表示区分 = 0
                                            ElseIf gcc食品名.Checked Then
                                                objHeader.食品名表示区分 = 1
                                            ElseIf gcc発注用食品名.Checked Then
                                                objHeader.食品名表示区分 = 2
                                            End If
                                            Select Case objExcel.Export(objHeader, dttTaisyou, dttSyosai)
                                                Case SysConst.Returns.R_OK
                                                Case SysConst.Returns.R_CANCEL
                                            End Select
                                        End Using
                                    Finally
                                    End Try
                                ' No main data: shows the not-found message and skips the export.
                                Case SysConst.Returns.R_NOTFOUND
                                    SysMsg.MessageID = SysMsg.ID.I_1903
                                    SysMsg.MessageItem2 = CstrTitleText
                                    SysMsg.MessageDsp()
                            End Select
                        End Using
                    End Using
                Finally
                    Call Sub_Enabled_Control(実行モード.初期状態)
                    gcn作成日年.Focus()
                End Try
            End If
        End If
        ControlSettings.SelectText(Me)
    End Sub

    Private Sub Sub_ACT_取消()
        ' After confirmation it clears the body and reloads the parameter defaults and default
        ' schedule code, as on load.
        If AskMsg.MessageDsp(AskMsg.種別.取消, Common.ProgramName) = DialogResult.OK Then
            Call Sub_CLR_Body()
            Call Sub_CLR_Body_INIT()
            Call Sub_Enabled_Control(実行モード.初期状態)
            PobjTopControl.Focus()
        End If
        ControlSettings.SelectText(Me)
    End Sub

    Private Sub Sub_ACT_終了()
        Me.Close()
    End Sub
#End Region

#Region " CHECK "
    Private Function Fnc_CHK_Body() As SysConst.Returns
        If Fnc_CHK_作成日年() <> SysConst.Returns.R_OK Then
            Return SysConst.Returns.R_FAIL
        ElseIf Fnc_CHK_作成日月() <> SysConst.Returns.R_OK Then
            Return SysConst.Returns.R_FAIL
        ElseIf Fnc_CHK_スケジュールNO() <> SysConst.Returns.R_OK Then
            Return SysConst.Returns.R_FAIL
        ElseIf Fnc_CHK_対象コード() <> SysConst.Returns.R_OK Then
            Return SysConst.Returns.R_FAIL
        Else
            Return SysConst.Returns.R_OK
        End If
    End Function

    Private Function Fnc_CHK_作成日年() As SysConst.Returns
        ' Zero counts as missing. Focus returns to the field so the Enter chain stays there.
        Dim int年 As Integer = SysValope.ObjToInt(gcn作成日年.Value)
        If int年 = 0 Then
            gcn作成日年.Focus()
            Return SysConst.Returns.R_FAIL
        Else
            Return SysConst.Returns.R_OK
        End If
    End Function

    Private Function Fnc_CHK_作成日月() As SysConst.Returns
        Dim int月 As Integer = SysValope.ObjToInt(gcn作成日月.Value)
        If int月 = 0 Then
            gcn作成日月.Focus()
            Return SysConst.Returns.R_FAIL
        Else
            Return SysConst.Returns.R_OK
        End If
    End Function

    Private Function Fnc_CHK_スケジュールNO() As SysConst.Returns
        Dim dtm予定日 As DateTime
        Dim rtn As SysConst.Returns = SysConst.Returns.R_OK
        ' A zero code fails at once with a message, without querying the database.
        Dim int試案コード As Integer = SysValope.ObjToInt(gcnスケジュールNo.Value)
        If int試案コード = 0 Then
            SysMsg.MessageID = SysMsg.ID.I_1902
            SysMsg.MessageItem1 = "献立試案コード"
            SysMsg.MessageItem2 = CstrTitleText
            SysMsg.MessageDsp()
            gcnスケジュールNo.Focus()
            Return SysConst.Returns.R_FAIL
        Else
            Using objDB As New DataAccess
                Using objParam As New DataParam_SQLServer
                    Dim str年月 As String = String.Empty
                    ' Year digits followed by the month padded to two digits, so month 4 gives the
                    ' year then "04". Convert.ToInt32 turns Nothing into 0, so an empty month
                    ' gives "00".
                    str年月 = gcn作成日年.Value & Convert.ToInt32(gcn作成日月.Value).ToString("00")
                    objParam.Add_In("@i試案コード", int試案コード)
                    objParam.Add_In("@i年月", str年月)
                    Using dttData As New DataTable
                        ' The stored procedure checks that the code belongs to that month. Any
                        ' result other than R_OK, including not found, rejects the entry.
                        rtn = objDB.SP_GetData("SKYHI020S100Check試案コード", objParam, dttData)
                        If rtn <> SysConst.Returns.R_OK Then
                            SysMsg.MessageID = SysMsg.ID.I_5901
                            SysMsg.MessageItem1 = "該当する試案スケジュールがありません。"
                            SysMsg.MessageItem2 = CstrTitleText
                            SysMsg.MessageDsp()
                            gcnスケジュールNo.Focus()
                            Return SysConst.Returns.R_FAIL
                        Else
                            If str年月.Trim = "" Then
                                Dim dtr As DataRow = dttData.Rows(0)
                                If SysValope.ObjTryToDate(dtr("SIAYMD"), dtm予定日) = SysConst.Returns.R_OK Then
                                    gcn作成日年.Value = dtm予定日.Year
                                    gcn作成日月.Value = dtm予定日.Month
                                End If
                            End If
                        End If
                    End Using
                End Using
            End Using
            Return SysConst.Returns.R_OK
        End If
    End Function

    Private Function Fnc_CHK_対象コード() As SysConst.Returns
        ' In Visual Basic, Nothing compares equal to 0, so both an empty field and zero fail.
        If gcn対象コード.Value = 0 Or gcn対象コード.Value Is Nothing Then
            SysMsg.MessageID = SysMsg.ID.I_1904
            SysMsg.MessageItem1 = "対象コードなし"
            SysMsg.MessageItem2 = CstrTitleText
            SysMsg.MessageDsp()
            gcn対象コード.Focus()
            Return SysConst.Returns.R_FAIL
        Else
            Return SysConst.Returns.R_OK
        End If
    End Function
#End Region

#Region " DB "
    ''' <summary>
    ''' Looks up the schedule code for a year-month. R_NOTFOUND yields 0; any other result leaves
    ''' the ByRef value as passed in.
    ''' </summary>
    Private Sub Sub_Get試案コード(ByVal str年月 As String, ByRef int試案コード As Integer)
        Using objDB As New DataAccess(DataAccess.DBConnection.SQLServer)
            Using objParam As New DataParam_SQLServer
                objParam.Add_In("@i年月", str年月)
                Using dttData As New DataTable
                    Select Case objDB.SP_GetData("SKYHI020S000Get試案コード", objParam, dttData)
                        Case SysConst.Returns.R_OK
                            Dim dtr As DataRow = dttData.Rows(0)
                            int試案コード = SysValope.ObjToInt(dtr("SIACODE"))
                        Case SysConst.Returns.R_NOTFOUND
                            int試案コード = 0
                    End Select
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns a date range: SIAYMD of the first row as the start and of the last row as the end.
    ''' An unreadable date or no rows gives CdtmErr_日付.
    ''' </summary>
    Private Sub Sub_Get献立試案予定日(ByRef dtm予定日FR As DateTime, ByRef dtm予定日TO As DateTime)
        Dim dtmFR As DateTime
        Dim dtmTO As DateTime
        Using objDB As New DataAccess(DataAccess.DBConnection.SQLServer)
            Using objParam As New DataParam_SQLServer
                objParam.Add_In("@i試案コード", SysValope.ObjToInt(gcnスケジュールNo.Value))
                objParam.Add_In("@i対象コード", SysValope.ObjToInt(gcn対象コード.Value))
                ' The category is 0 when the target code is zero and 1 otherwise.
                If SysValope.ObjToInt(gcn対象コード.Value) = 0 Then
                    objParam.Add_In("@i対象区分", 0)
                Else
                    objParam.Add_In("@i対象区分", 1)
                End If
                Using dttData As New DataTable
                    Select Case objDB.SP_GetData("SKYM018S200Get献立試案予定日", objParam, dttData)
                        Case SysConst.Returns.R_OK
                            Dim dtr As DataRow = dttData.Rows(0)
                            If SysValope.ObjTryToDate(dtr("SIAYMD"), dtmFR) <> SysConst.Returns.R_OK Then dtmFR = CdtmErr_日付
                            dtr = dttData.Rows(dttData.Rows.Count - 1)
                            If SysValope.ObjTryToDate(dtr("SIAYMD"), dtmTO) <> SysConst.Returns.R_OK Then dtmTO = CdtmErr_日付
                        Case SysConst.Returns.R_NOTFOUND
                            dtmFR = CdtmErr_日付
                            dtmTO = CdtmErr_日付
                    End Select
                End Using
            End Using
        End Using
        ' Outputs are written only here. For results other than R_OK or R_NOTFOUND, they get the
        ' default DateTime held by the locals.
        dtm予定日FR = dtmFR
        dtm予定日TO = dtmTO
    End Sub

    Private Function Fnc_DB_Get対象データ(ByRef dttData As DataTable) As SysConst.Returns
        Dim int件数 As Integer = 0
        Using objDB As New DataAccess(DataAccess.DBConnection.SQLServer)
            Using objParam As New DataParam_SQLServer
                Call Sub_DB_SetParam(objParam)
                ' The stored procedure reports its row count through this output parameter.
                objParam.Add_Out("@s件数", 0, SqlDbType.Int)
                Select Case objDB.SP_GetData("SKYHI020S200Get対象データ", objParam, dttData)
                    Case SysConst.Returns.R_OK
                        int件数 = SysValope.ObjToInt(objParam.Item("@s件数").Value)
                        ' R_OK with a zero count is reported as not found, so the caller never
                        ' reads Rows(0) of an empty result on the R_OK path.
                        If int件数 = 0 Then Return SysConst.Returns.R_NOTFOUND
                    Case SysConst.Returns.R_NOTFOUND
                        Return SysConst.Returns.R_NOTFOUND
                    Case Else
                        Return SysConst.Returns.R_FAIL
                End Select
            End Using
        End Using
        Return SysConst.Returns.R_OK
    End Function

    Private Function Fnc_DB_Get対象データ_詳細(ByRef dttData As DataTable, ByVal int試案コード As Integer) As SysConst.Returns
        Using objDB As New DataAccess(DataAccess.DBConnection.SQLServer)
            Using objParam As New DataParam_SQLServer
                Call Sub_DB_SetParam(objParam)
                ' The same three parameters as the main query plus the code passed in, under the
                ' name @i学校コード.
                objParam.Add_In("@i学校コード", int試案コード)
                Select Case objDB.SP_GetData("SKYHI020S300Get対象データ_詳細", objParam, dttData)
                    Case SysConst.Returns.R_OK
                    Case SysConst.Returns.R_NOTFOUND
                        Return SysConst.Returns.R_NOTFOUND
                    Case Else
                        Return SysConst.Returns.R_FAIL
                End Select
            End Using
        End Using
        Return SysConst.Returns.R_OK
    End Function

    Private Sub Sub_DB_SetParam(ByRef objParam As DataParam_SQLServer)
        ' Cleared first so the parameter object holds only these three before the caller adds its
        ' own.
        objParam.Item.Clear()
        Dim str年月 As String = String.Empty
        str年月 = gcn作成日年.Value & Convert.ToInt32(gcn作成日月.Value).ToString("00")
        objParam.Add_In("@i試案コード", SysValope.ObjToInt(gcnスケジュールNo.Value))
        objParam.Add_In("@i年月", str年月)
        ' The target code value is sent under the name @i対応区分.
        objParam.Add_In("@i対応区分", SysValope.ObjToInt(gcn対象コード.Value))
    End Sub
#End Region

#Region " CLEAR "
    Private Sub Sub_CLR_Head()
    End Sub

    Private Sub Sub_CLR_Ctrl()
        ' Blanks the guide labels; Sub_Enabled_Control fills them again.
        gcf操作案内1.Text = String.Empty
        gcf操作案内2.Text = String.Empty
        gcf操作案内3.Text = String.Empty
        gcf操作案内4.Text = String.Empty
    End Sub

    Private Sub Sub_CLR_Body()
        ' Year, month and target code become empty, and the schedule number becomes 0. Print,
        ' kanji and short name are the default choices.
        gcn作成日年.Value = Nothing
        gcn作成日月.Value = Nothing
        gcnスケジュールNo.Value = 0
        gcn対象コード.Value = Nothing
        gcc印字する.Checked = True
        gcc漢字.Checked = True
        gcc略名.Checked = True
    End Sub

    Private Sub Sub_CLR_Body_INIT()
        Dim str年月 As String
        Dim int試案コード As Integer
        Using objMaster As New Master
            Using objFDPARAF As New FDPARAF
                ' Fields and members change only on R_OK. Otherwise they keep their earlier
                ' values, which start at zero, so the pattern check in Form_Load passes.
                If objMaster.GetFDPARAF(Master.パラメータ取得区分.通常, objFDPARAF) = SysConst.Returns.R_OK Then
                    gcn作成日年.Value = objFDPARAF.PARYY2
                    gcn作成日月.Value = objFDPARAF.PARMM2
                    m_year1 = objFDPARAF.PARYY1
                    m_month1 = objFDPARAF.PARMM1
                    m_year2 = objFDPARAF.PARYY2
                    m_month2 = objFDPARAF.PARMM2
                    m_PtnKbn = objFDPARAF.PARTAISYOKBN
                    m_TAINM1 = objFDPARAF.PARTAISYORYAK1
                    m_TAINM2 = objFDPARAF.PARTAISYORYAK2
                    m_TAINM3 = objFDPARAF.PARTAISYORYAK3
                    m_TAINM4 = objFDPARAF.PARTAISYORYAK4
                End If
            End Using
        End Using
        ' Builds the guide as "1:" name " 2:" name and so on, from the four short names.
        gcf対象コード.Text = "1:" & m_TAINM1 & " 2:" & m_TAINM2 & " 3:" & m_TAINM3 & " 4:" & m_TAINM4
        str年月 = String.Empty
        ' Builds the year-month from the prefilled fields and looks up its default schedule code.
        ' When none is found, Sub_Get試案コード sets the code to 0.
        str年月 = gcn作成日年.Value & Convert.ToInt32(gcn作成日月.Value).ToString("00")
        Call Sub_Get試案コード(str年月, int試案コード)
        gcnスケジュールNo.Value = int試案コード
    End Sub
#End Region

#Region " Enabled "
    ''' <summary>
    ''' 初期状態 enables everything and shows the four guide lines. 実行 disables all inputs and buttons,
    ''' including end and cancel, and shows only the progress line.
    ''' </summary>
    Private Sub Sub_Enabled_Control(ByVal enum実行モード As 実行モード)
        Select Case enum実行モード
            Case 実行モード.初期状態
                gcn作成日年.Enabled = True
                gcn作成日月.Enabled = True
                gcnスケジュールNo.Enabled = True
                gcn対象コード.Enabled = True
                cnt文字.Enabled = True
                cnt購入先.Enabled = True
                cnt食品名表示.Enabled = True
                gcbEXCEL表.Enabled = True
                gcb終了.Enabled = True
                gcb取消.Enabled = True
                gcf操作案内1.Text = OpeGuide.MSG_001
                gcf操作案内2.Text = OpeGuide.MSG_002
                gcf操作案内3.Text = OpeGuide.MSG_003
                gcf操作案内4.Text = OpeGuide.MSG_004
            Case 実行モード.実行
                gcn作成日年.Enabled = False
                gcn作成日月.Enabled = False
                gcnスケジュールNo.Enabled = False
                gcn対象コード.Enabled = False
                cnt文字.Enabled = False
                cnt購入先.Enabled = False
                cnt食品名表示.Enabled = False
                gcbEXCEL表.Enabled = False
                gcb終了.Enabled = False
                gcb取消.Enabled = False
                gcf操作案内1.Text = OpeGuide.MSG_005
                gcf操作案内2.Text = OpeGuide.MSG_006
                gcf操作案内3.Text = OpeGuide.MSG_006
                gcf操作案内4.Text = OpeGuide.MSG_006
        End Select
        ' Repaints now, so the locked state is visible before the export runs on the UI thread.
        Me.Refresh()
    End Sub
#End Region

#Region " OpeGuide "
    ''' <summary>
    ''' Shared texts for the four guide labels; MSG_006 blanks a label.
    ''' </summary>
    Private Class OpeGuide
        Public Shared MSG_001 As String = "一ヶ月分、週単位に作成されます。"
        Public Shared MSG_002 As String = "食品名は略名が表示されます。"
        Public Shared MSG_003 As String = "昼のみの印刷となります（選択献立・バイキング"
        Public Shared MSG_004 As String = "献立は使用できません）"
        Public Shared MSG_005 As String = "集計中です。しばらくお待ちください。"
        Public Shared MSG_006 As String = ""
    End Class
#End Region

#Region " ENUM "
    ''' <summary>
    ''' Result of the busy guard: On means an action is already running.
    ''' </summary>
    Private Enum ProcessState As Integer
        Off = 0
        [On] = 1
    End Enum
    ''' <summary>
    ''' Selects whether Fnc_ControlPracticable takes or releases the guard.
    ''' </summary>
    Private Enum ProcessMode As Integer
        [End] = 0
        Begin = 1
    End Enum
    ''' <summary>
    ''' The guard itself; it starts as Off.
    ''' </summary>
    Private _ProcessState As ProcessState

    ''' <summary>
    ''' Selects the lock state applied by Sub_Enabled_Control.
    ''' </summary>
    Private Enum 実行モード As Integer
        初期状態 = 0
        実行 = 1
    End Enum
#End Region

End Class
