Namespace ItsSearch

    ''' <summary>
    ''' 検索一覧。マスタの行を一覧で表示し、Enter かダブルクリックで選んだ行を返す。Esc で取消。
    ''' </summary>
    Public Class Search
        Implements IDisposable

        ''' <summary>
        ''' Runs the school procedure with no parameters. On Success the chosen row is copied into
        ''' objEntity; any other result leaves objEntity as it was.
        ''' </summary>
        Public Function search学校一覧(ByVal objEntity As ItsEntity.FDSCHOOLHD) As ItsAppBase.SysConst.Returns_Search
            Return SearchEntity("学校一覧", "SearchGetFDSCHOOLHD", New ItsAppBase.DataParam_SQLServer, objEntity)
        End Function

        Public Function search報告書区分一覧(ByVal int報告書区分 As Integer, ByVal objEntity As ItsEntity.FDHOUKOK) As ItsAppBase.SysConst.Returns_Search
            Dim objParam As New ItsAppBase.DataParam_SQLServer
            objParam.Add_In("@iHOUKBN", int報告書区分)
            Return SearchEntity("報告書区分一覧", "SearchGetFDHOUKOK", objParam, objEntity)
        End Function

        Public Function search仕入先一覧(ByVal objEntity As ItsEntity.FDSIRMST) As ItsAppBase.SysConst.Returns_Search
            Return SearchEntity("仕入先一覧", "SearchGetFDSIRMST", New ItsAppBase.DataParam_SQLServer, objEntity)
        End Function

        ''' <summary>
        ''' 献立試案の一覧。年・月が 0 のときは全件。
        ''' </summary>
        Public Function search献立試案一覧(ByVal int年 As Integer, ByVal int月 As Integer, ByRef int試案コード As Integer, ByRef str試案名 As String, ByRef str年月 As String) As ItsAppBase.SysConst.Returns_Search
            ' Unlike the entity searches, the chosen row is split into three ByRef outputs. They
            ' keep the caller's values unless the result is Success.
            Dim objParam As New ItsAppBase.DataParam_SQLServer
            objParam.Add_In("@i年", int年)
            objParam.Add_In("@i月", int月)
            Dim dtr As DataRow = Nothing
            Dim enmRet = ShowList("献立試案一覧", "SearchGet献立試案", objParam, dtr)
            If enmRet = ItsAppBase.SysConst.Returns_Search.Success Then
                ' ObjToInt and ObjToStr turn a DBNull column into 0 or an empty string instead of
                ' throwing.
                int試案コード = ItsAppBase.SysValope.ObjToInt(dtr("SIACODE"))
                str試案名 = ItsAppBase.SysValope.ObjToStr(dtr("SIANAME"))
                str年月 = ItsAppBase.SysValope.ObjToStr(dtr("SIAYM"))
            End If
            Return enmRet
        End Function

        ''' <summary>
        ''' Shared path of the entity searches: ShowList picks a row, and Master.SetEntity copies it
        ''' into objEntity only on Success.
        ''' </summary>
        Private Function SearchEntity(ByVal strTitle As String, ByVal strProcName As String, ByVal objParam As ItsAppBase.DataParam_SQLServer, ByVal objEntity As Object) As ItsAppBase.SysConst.Returns_Search
            Dim dtr As DataRow = Nothing
            Dim enmRet = ShowList(strTitle, strProcName, objParam, dtr)
            If enmRet = ItsAppBase.SysConst.Returns_Search.Success Then ItsCustom.Master.SetEntity(dtr, objEntity)
            Return enmRet
        End Function

        ''' <summary>
        ''' 一覧を表示し、選ばれた行を返す。
        ''' </summary>
        Private Function ShowList(ByVal strTitle As String, ByVal strProcName As String, ByVal objParam As ItsAppBase.DataParam_SQLServer, ByRef dtrSelected As DataRow) As ItsAppBase.SysConst.Returns_Search
            Dim dtt As New DataTable
            Using objDA As New ItsAppBase.DataAccess()
                ' NotFound maps to データ無し and Err to Err. Any other result, Success included, falls
                ' through to show the grid. The DataAccess is disposed before the form opens.
                Select Case objDA.SP_GetData(strProcName, objParam, dtt)
                    Case ItsAppBase.SysConst.Returns.NotFound
                        Return ItsAppBase.SysConst.Returns_Search.データ無し
                    Case ItsAppBase.SysConst.Returns.Err
                        Return ItsAppBase.SysConst.Returns_Search.Err
                End Select
            End Using
            Using frm As New Form, grd As New DataGridView
                frm.Text = strTitle
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Size = New Size(480, 360)
                ' KeyPreview lets the form's KeyDown handler see Enter and Esc even while the grid
                ' has focus.
                frm.KeyPreview = True
                grd.Dock = DockStyle.Fill
                grd.ReadOnly = True
                ' With no new-row placeholder, every grid row is bound to a DataRowView of dtt.
                grd.AllowUserToAddRows = False
                grd.MultiSelect = False
                grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                grd.DataSource = dtt
                frm.Controls.Add(grd)
                ' RowIndex is -1 on the column header, so double-clicking the header does not
                ' select. Setting DialogResult closes the modal form.
                AddHandler grd.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then frm.DialogResult = DialogResult.OK
                AddHandler frm.KeyDown, Sub(s, e)
                                            ' Both statements after Then belong to the single-line
                                            ' If, so e.Handled is set only for Enter.
                                            If e.KeyCode = Keys.Enter Then frm.DialogResult = DialogResult.OK : e.Handled = True
                                            If e.KeyCode = Keys.Escape Then frm.DialogResult = DialogResult.Cancel
                                        End Sub
                ' Closing by the window's close button yields Cancel and so returns UserCancel. A
                ' grid with no current row also returns UserCancel rather than failing below.
                If frm.ShowDialog(Form.ActiveForm) <> DialogResult.OK OrElse grd.CurrentRow Is Nothing Then
                    Return ItsAppBase.SysConst.Returns_Search.UserCancel
                End If
                ' Because the grid is bound to a DataTable, DataBoundItem is a DataRowView. Its
                ' Row is the DataRow in dtt, which the caller reads after the form is disposed.
                dtrSelected = DirectCast(grd.CurrentRow.DataBoundItem, DataRowView).Row
                Return ItsAppBase.SysConst.Returns_Search.Success
            End Using
        End Function

        ''' <summary>
        ''' No state is held between calls, so Dispose has nothing to release. A Search can still be
        ''' used in a Using block.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
