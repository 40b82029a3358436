' Validates the SKYM170F0 form's input fields and loads the data behind them through stored
' procedures. Each check reads its gcn controls. When a check fails, it moves focus to the
' offending control, shows operator guidance or a message, and returns RetFailure (or RetNoData
' for the school-file check). The school-code check calls the school-file existence check and then
' the school-name lookup, and it fills in the printed school and center names. Both data-retrieval
' functions build their parameters through Sub_DB_SetParam from the same controls. For that reason
' they should run after the checks, including the 連番TO check, which may rewrite its control.
Option Compare Text

Imports ItsAppBase
Imports ItsAppBase.DataAccess
Imports ItsAppBase.DataParam
Imports ItsAppBase.DataParam_SQLServer
Imports ItsAppBase.SysAccess
Imports ItsAppBase.SysConst
Imports ItsAppBase.SysMsg
Imports ItsAppBase.SysValope

Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

#Region "<< 内部定数宣言 >>"
#End Region

#Region "<< 初期設定 >>"
#End Region

#Region "<< CHK入力チェック関数 >>"
    ''' <summary>
    ''' 学校別日別献立ファイル存在チェック
    '''   戻り値  : 0  = 正常
    '''           : 1  = 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_学校別日別献立ファイル存在() As Returns

        ' Starts as success, but the SP_GetData result assigned below overwrites this value.
        Fnc_CHK_学校別日別献立ファイル存在 = Returns.RetSuccess

        Using dbAcc As New DataAccess
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                ' パラメータ設定
                prmData.Add_In("@i試案コード", ObjToInt(gcnスケジュールNo.Value))
                ' The schedule number is sent as the 試案 code, so a school is checked within the
                ' currently entered schedule.
                prmData.Add_In("@i学校コード", ObjToInt(gcn学校コード.Value))

                Using dtTable As DataTable = New DataTable
                    Fnc_CHK_学校別日別献立ファイル存在 = dbAcc.SP_GetData("SKYM170S400Check学校別日別献立ファイル存在", prmData, dtTable)

                    ' Any non-success result is reported to the caller as RetNoData, whether the
                    ' procedure failed or found nothing. The guide text MSG_012 is shown in either
                    ' case.
                    If Fnc_CHK_学校別日別献立ファイル存在 <> Returns.RetSuccess Then
                        gcn学校コード.Focus()
                        gcf操作案内1.Text = OpeGuide.MSG_012
                        ' Repaints the form so the guide text and focus change are visible before
                        ' the caller continues.
                        Me.Refresh()
                        Fnc_CHK_学校別日別献立ファイル存在 = Returns.RetNoData
                        Exit Function
                    End If

                End Using
            End Using
        End Using

    End Function

    ''' <summary>
    ''' 献立試案明細ファイル存在チェック
    '''   戻り値  : 0  = 正常
    '''           : -1 = エラー or 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_献立試案明細存在() As Returns

        Fnc_CHK_献立試案明細存在 = Returns.RetSuccess

        Dim dtmFrom As Date
        Dim dtmTo As Date
        ' Only the first character of the school code's text is sent as the 対象区分 parameter below.
        ' For example, code 1234 sends "1".
        Dim str対象 As String = ObjToInt(gcn学校コード.Value).ToString

        Using dbAcc As New DataAccess
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                ' パラメータ設定
                Dim strFR As String() = New String(4) {}
                ' Joins the year field, month field and FROM day field with slashes into a date
                ' string to be parsed.
                strFR(0) = gcn摘要日年.Value
                strFR(1) = "/"
                strFR(2) = gcn摘要日月.Value
                strFR(3) = "/"
                strFR(4) = gcn印刷範囲日FR.Value
                ' An unparsable date does not fail the check. CdtmErr_日付 is passed to the
                ' procedure instead.
                If SysValope.ObjTryToDate(String.Concat(strFR), dtmFrom) <> Returns.RetSuccess Then
                    dtmFrom = CdtmErr_日付
                End If

                ' The TO date uses the same year and month as FROM, so the range always lies
                ' within one month.
                Dim strTO As String() = New String(4) {}
                strTO(0) = gcn摘要日年.Value
                strTO(1) = "/"
                strTO(2) = gcn摘要日月.Value
                strTO(3) = "/"
                strTO(4) = gcn印刷範囲日TO.Value
                If SysValope.ObjTryToDate(String.Concat(strTO), dtmTo) <> Returns.RetSuccess Then
                    dtmTo = CdtmErr_日付
                End If

                prmData.Add_In("@i試案コード", ObjToInt(gcnスケジュールNo.Value))
                prmData.Add_In("@i摘要日FR", dtmFrom)
                prmData.Add_In("@i摘要日TO", dtmTo)
                prmData.Add_In("@i対象区分", str対象.Substring(0, 1))

                Using dtTable As DataTable = New DataTable
                    Fnc_CHK_献立試案明細存在 = dbAcc.SP_GetData("SKYM170S200Check献立試案明細", prmData, dtTable)

                    ' A procedure failure returns RetFailure without moving focus. A successful
                    ' call that yields zero rows is handled next.
                    If Fnc_CHK_献立試案明細存在 <> Returns.RetSuccess Then Return Returns.RetFailure

                    ' Zero rows means no 試案 detail exists for the period, so focus goes to the
                    ' schedule number and the check fails.
                    If dtTable.Rows.Count = 0 Then
                        gcnスケジュールNo.Focus()
                        Return Returns.RetFailure
                    End If

                End Using
            End Using
        End Using

    End Function

    ''' <summary>
    ''' 摘要年入力チェック
    '''   戻り値  : 0  = 正常
    '''           : -1 = エラー or 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_摘要年() As Returns

        Fnc_CHK_摘要年 = Returns.RetSuccess

        ' A value that converts to 0 counts as missing. Focus moves to the field, but no guide
        ' text is set.
        If ObjToInt(gcn摘要日年.Value) = 0 Then
            gcn摘要日年.Focus()
            Return Returns.RetFailure
        End If

    End Function

    ''' <summary>
    ''' 摘要月入力チェック
    '''   戻り値  : 0  = 正常
    '''           : -1 = エラー or 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_摘要月() As Returns

        Fnc_CHK_摘要月 = Returns.RetSuccess

        If ObjToInt(gcn摘要日月.Value) = 0 Then
            gcn摘要日月.Focus()
            Return Returns.RetFailure
        End If

    End Function

    ''' <summary>
    ''' 連番TO入力チェック
    '''   戻り値  : 0  = 正常
    '''           : -1 = エラー or 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_連番TO() As Returns

        Fnc_CHK_連番TO = Returns.RetSuccess

        Dim intFR As Integer = ObjToInt(gcn連番FR.Value)
        Dim intTO As Integer = ObjToInt(gcn連番TO.Value)

        ' A TO value of 0 defaults to 99 and is written back into the control, so Sub_DB_SetParam
        ' later sends 99. For example, FROM 5 with TO 0 passes as 5 to 99.
        If intTO = 0 Then
            gcn連番TO.Value = 99
            intTO = 99
        End If

        ' A TO below FROM is rejected with a message, for example FROM 5 and TO 3.
        If intTO < intFR Then
            ' MessageID and MessageItem2 must be set before MessageDsp displays the message.
            MessageID = ID.MSG_DATA_NOT_ACCORD_WITH_CONDITION
            MessageItem2 = CstrTitleText
            MessageDsp()
            gcn連番TO.Focus()
            Return Returns.RetFailure
        End If

    End Function

    ''' <summary>
    ''' 学校コード入力チェック
    '''   戻り値  : 0  = 正常
    '''           : -1 = エラー or 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_学校コード() As Returns

        Dim int学校コード As Integer = ObjToInt(gcn学校コード.Value)

        ' The center, elementary-school and junior-high codes are aggregate codes. They skip the
        ' database checks and get fixed total labels.
        If int学校コード = CInt(学校コード.センター) Then
            gct印刷学校名.Text = "センター合計"

        ElseIf int学校コード = CInt(学校コード.小学校) Then
            gct印刷学校名.Text = "小学校合計"

        ElseIf int学校コード = CInt(学校コード.中学校) Then
            gct印刷学校名.Text = "中学校合計"

        Else
            ' Any other code must have a 学校別日別献立 file entry for the current schedule. Otherwise
            ' the check stops before the pattern test.
            If Fnc_CHK_学校別日別献立ファイル存在() <> Returns.RetSuccess Then
                Return Returns.RetFailure
            End If
            ' 選択されたパターンが「中学校コード」の場合、小中学校以外の学校コードをはじく
            If m_ptn_KBN = "1" Then
                ' With pattern "1", the first digit of the school code is compared with the
                ' allowed school-type values. For example, code 2105 is tested as 2, and any other
                ' type shows MSG_015.
                Select Case ObjToInt(int学校コード.ToString.Substring(0, 1))
                    Case CInt(学校タイプ.小学校), CInt(学校タイプ.中学校), CInt(学校タイプ.給食センター)
                    Case Else
                        gcn学校コード.Focus()
                        gcf操作案内1.Text = OpeGuide.MSG_015
                        Return Returns.RetFailure
                End Select
            End If
            ' On success, the printed school name comes from the master database lookup.
            gct印刷学校名.Text = Fnc_Get_学校名(int学校コード)
        End If

        ' Every successful path, aggregate or not, also sets the printed center name.
        gct印刷ｾﾝﾀｰ名.Text = m_centerName

        Return Returns.RetSuccess

    End Function

    ''' <summary>
    ''' FROM day range check: a day converting to 0 fails with guide MSG_013 and focus on the FROM
    ''' field.
    ''' </summary>
    Private Function Fnc_CHK_印刷範囲FR() As Returns

        Fnc_CHK_印刷範囲FR = Returns.RetSuccess

        If ObjToInt(gcn印刷範囲日FR.Value) = 0 Then
            gcn印刷範囲日FR.Focus()
            gcf操作案内1.Text = OpeGuide.MSG_013
            Return Returns.RetFailure
        End If

    End Function

    ''' <summary>
    ''' 範囲入力チェック（TO）
    '''   戻り値  : 0  = 正常
    '''           : -1 = エラー or 該当なし
    ''' </summary>
    ''' <returns>Returns値</returns>
    Private Function Fnc_CHK_印刷範囲TO() As Returns

        Fnc_CHK_印刷範囲TO = Returns.RetSuccess

        Dim intFR As Integer = ObjToInt(gcn印刷範囲日FR.Value)
        Dim intTO As Integer = ObjToInt(gcn印刷範囲日TO.Value)
        ' A missing TO day and a TO day before FROM show the same MSG_013 guide. For example, FROM
        ' 10 with TO 5 fails here.
        If intTO = 0 Then
            gcn印刷範囲日TO.Focus()
            gcf操作案内1.Text = OpeGuide.MSG_013
            Return Returns.RetFailure
        End If

        If intTO < intFR Then
            gcn印刷範囲日TO.Focus()
            gcf操作案内1.Text = OpeGuide.MSG_013
            Return Returns.RetFailure
        End If

    End Function
#End Region

#Region "<< Get取得関数 >>"
    ''' <summary>
    ''' 学校名取得
    ''' </summary>
    Private Function Fnc_Get_学校名(ByVal int学校コード As Integer) As String

        Dim rtnCode As Returns

        Fnc_Get_学校名 = String.Empty

        ' Uses the MSTDB connection, unlike the existence checks, which construct DataAccess
        ' without arguments.
        Using dbAcc As New DataAccess(DBConnection.MSTDB)
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                ' パラメータ設定
                prmData.Add_In("@i学校コード", ObjToInt(gcn学校コード.Value))

                Using dtTable As DataTable = New DataTable
                    rtnCode = dbAcc.SP_GetData("SKYM170S500Get学校名", prmData, dtTable)

                    ' On any non-success result, the function returns the empty string it was
                    ' initialized with. Otherwise, the name is read from the first row's SCHSCHNM
                    ' column.
                    If rtnCode <> Returns.RetSuccess Then Exit Function

                    With dtTable.Rows(0)
                        Fnc_Get_学校名 = ObjToStr(.Item("SCHSCHNM"))
                    End With
                End Using
            End Using
        End Using

    End Function

    ''' <summary>
    ''' 対象名称取得
    ''' </summary>
    ''' <param name="int対象コード">対象コード</param>
    ''' <returns>対象名称</returns>
    Private Function Fnc_Get対象名称(ByVal int対象コード As Integer) As String

        Dim rtnCode As Returns

        Fnc_Get対象名称 = String.Empty

        Using dbAcc As New DataAccess(ItsAppBase.DataAccess.DBConnection.MSTDB)
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                Using dtTable As DataTable = New DataTable

                    ' No parameters are added, so the procedure is called with an empty parameter
                    ' set. Its first row holds the columns PARTAISYORYAK1 through PARTAISYORYAK4.
                    rtnCode = dbAcc.SP_GetData("SKYM110S300Get対象名", prmData, dtTable)

                    If rtnCode <> Returns.RetSuccess Then Exit Function

                    With dtTable.Rows(0)
                        ' Code 0 concatenates all four abbreviations, each prefixed by its number
                        ' ("1"+first+"2"+second and so on). Any other code selects one column by
                        ' suffix, so 3 reads PARTAISYORYAK3.
                        Select Case int対象コード
                            Case 0
                                Return "1" & ObjToStr(.Item("PARTAISYORYAK1")) & "2" & ObjToStr(.Item("PARTAISYORYAK2")) & "3" & ObjToStr(.Item("PARTAISYORYAK3")) & "4" & ObjToStr(.Item("PARTAISYORYAK4"))
                            Case Else
                                Return ObjToStr(.Item("PARTAISYORYAK" & int対象コード))
                        End Select
                    End With

                End Using
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Looks up the 試案 code for a year-month value and returns it through the ByRef argument.
    ''' </summary>
    Private Sub Sub_Get試案コード(ByVal str年月 As String, ByVal int年月区分 As Integer, ByRef int試案コード As Integer)

        Using dbAcc As New DataAccess(DBConnection.MSTDB)
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                ' パラメータ設定
                prmData.Add_In("@i年月", str年月)                                           ' //年月
                prmData.Add_In("@i年月区分", int年月区分)                                   ' //年月区分(1=年月、2=月)

                Using dtTable As DataTable = New DataTable

                    ' RetSuccess takes SIACODE from the first row and RetNoData sets 0. Any other
                    ' result leaves the caller's variable unchanged.
                    Select Case dbAcc.SP_GetData("SKYM170S000Get試案コード", prmData, dtTable)
                        Case Returns.RetSuccess
                            With dtTable.Rows(0)
                                int試案コード = ObjToInt(.Item("SIACODE"))
                            End With
                        Case Returns.RetNoData
                            int試案コード = 0
                    End Select

                End Using
            End Using
        End Using
    End Sub
#End Region

#Region "<< DataTable 取得関数 >>"
    ''' <summary>
    ''' 対象データ取得
    ''' </summary>
    ''' <param name="dttData">取得データテーブル</param>
    ''' <returns>Returns値</returns>
    Private Function Fnc_DB_Get対象データ(ByRef dttData As DataTable) As Returns

        ' Fills the caller's table using the parameters built by Sub_DB_SetParam. The procedure
        ' result is mapped to success, RetNoData or RetFailure.
        Fnc_DB_Get対象データ = Returns.RetSuccess

        ' <<< データベースアクセスオブジェクト >>>
        Using dbAcc As New DataAccess(DBConnection.MSTDB)
            ' <<< データベースパラメータオブジェクト >>>
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                ' パラメータ設定
                Sub_DB_SetParam(prmData)

                ' 取得実行
                Select Case dbAcc.SP_GetData("SKYM170S600Get対象データ", prmData, dttData)
                    Case Returns.RetSuccess
                        ' 正常終了処理(なにもしない)

                    Case Returns.RetNoData
                        Return SysConst.Returns.RetNoData

                    Case Else
                        Return SysConst.Returns.RetFailure

                End Select

            End Using
        End Using

    End Function

    ''' <summary>
    ''' 対象データ取得詳細
    ''' </summary>
    ''' <param name="dttData">取得データテーブル</param>
    ''' <returns>Returns値</returns>
    Private Function Fnc_DB_Get対象データ_詳細(ByRef dttData As DataTable) As Returns

        ' Same flow as Fnc_DB_Get対象データ with identical parameters, but it calls the detail
        ' procedure.
        Fnc_DB_Get対象データ_詳細 = Returns.RetSuccess

        ' <<< データベースアクセスオブジェクト >>>
        Using dbAcc As New DataAccess(DBConnection.MSTDB)
            ' <<< データベースパラメータオブジェクト >>>
            Using prmData As DataParam_SQLServer = New DataParam_SQLServer

                ' パラメータ設定
                Sub_DB_SetParam(prmData)

                ' 取得実行
                Select Case dbAcc.SP_GetData("SKYM170S700Get対象データ_詳細", prmData, dttData)
                    Case Returns.RetSuccess
                        ' 正常終了処理(なにもしない)
                    Case Returns.RetNoData
                        Return Returns.RetNoData
                    Case Else
                        Return Returns.RetFailure
                End Select

            End Using
        End Using

    End Function
#End Region

#Region "<< Update関連関数 >>"
    ''' <summary>
    ''' Builds the shared search parameters from the current control values. The period dates are
    ''' derived the same way as in the 献立試案明細 check, including the CdtmErr_日付 fallback.
    ''' </summary>
    Private Sub Sub_DB_SetParam(ByRef objParam As DataParam_SQLServer)
        Dim strFR As String() = New String(4) {}
        Dim dtmFr As Date
        Dim strTO As String() = New String(4) {}
        Dim dtmTO As Date

        strFR(0) = gcn摘要日年.Value
        strFR(1) = "/"
        strFR(2) = gcn摘要日月.Value
        strFR(3) = "/"
        strFR(4) = gcn印刷範囲日FR.Value
        If SysValope.ObjTryToDate(String.Concat(strFR), dtmFr) <> Returns.RetSuccess Then
            dtmFr = CdtmErr_日付
        End If

        strTO(0) = gcn摘要日年.Value
        strTO(1) = "/"
        strTO(2) = gcn摘要日月.Value
        strTO(3) = "/"
        strTO(4) = gcn印刷範囲日TO.Value

        If SysValope.ObjTryToDate(String.Concat(strTO), dtmTO) <> Returns.RetSuccess Then
            dtmTO = CdtmErr_日付
        End If

        ' Clears any existing items first, so a reused parameter object does not carry duplicate
        ' or stale parameters.
        objParam.Item.Clear()

        ' パラメータ設定
        objParam.Add_In("@i試案コード", ObjToInt(gcnスケジュールNo.Value))      ' //試案コード
        objParam.Add_In("@i摘要日FR", dtmFr)                                    ' //摘要日(FROM)
        objParam.Add_In("@i摘要日TO", dtmTO)                                    ' //摘要日(TO)
        objParam.Add_In("@i連番FR", ObjToInt(gcn連番FR.Value))                  ' //連番(FR)
        ' This sends the control's current value, which is 99 if Fnc_CHK_連番TO has already replaced
        ' a 0.
        objParam.Add_In("@i連番TO", ObjToInt(gcn連番TO.Value))                  ' //連番(TO)
        objParam.Add_In("@iパターン区分", ObjToInt(m_ptn_KBN))                  ' //パターン区分
        ' Only the first digit of the school code is sent as the school type. For example, code
        ' 1234 sends 1.
        objParam.Add_In("@i学校タイプ", ObjToInt(ObjToInt(gcn学校コード.Value).ToString.Substring(0, 1)))
    End Sub
#End Region

End Class
