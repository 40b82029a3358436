Namespace ItsAppBase

    ''' <summary>
    ''' データベース接続。ストアドプロシージャを実行して渡された表を埋める。
    ''' 接続先はどれも設定の接続文字列 ItsDB（MariaDB）。
    ''' </summary>
    Public Class DataAccess
        Implements IDisposable

        Public Enum DBConnection
            [Default]
            MSTDB
            ITSWEBDB
            SQLServer
        End Enum

        ''' <summary>
        ''' One connection per instance, opened on the first SP_GetData and kept open until Dispose,
        ''' so several procedures can run through it.
        ''' </summary>
        Private ReadOnly PobjConnection As MySqlConnector.MySqlConnection

        Public Sub New(Optional ByVal enmConnection As DBConnection = DBConnection.Default)
            PobjConnection = New MySqlConnector.MySqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ItsDB").ConnectionString)
        End Sub

        ''' <summary>
        ''' ストアドプロシージャを実行し、結果を dttData に追加する。出力パラメータは objParam に戻す。
        ''' </summary>
        ''' <returns>Success:行あり NotFound:行なし Err:エラー</returns>
        Public Function SP_GetData(ByVal strProcName As String, ByVal objParam As DataParam_SQLServer, ByVal dttData As DataTable) As SysConst.Returns
            Try
                ' Opens only when needed, so repeated calls reuse the open connection.
                If PobjConnection.State <> ConnectionState.Open Then PobjConnection.Open()
                Using cmd As New MySqlConnector.MySqlCommand(strProcName, PobjConnection)
                    cmd.CommandType = CommandType.StoredProcedure
                    For Each prm As MySqlConnector.MySqlParameter In objParam.Item.Values
                        ' Adds clones, so the caller's parameter objects are never attached to
                        ' this command and can be sent again.
                        cmd.Parameters.Add(prm.Clone())
                    Next
                    Using adp As New MySqlConnector.MySqlDataAdapter(cmd)
                        ' Fill appends to dttData, so rows already in the table also count toward
                        ' the Success result.
                        adp.Fill(dttData)
                    End Using
                    ' Output values land in the clones, so they are copied back by name into the
                    ' caller's parameters.
                    For Each prm As MySqlConnector.MySqlParameter In cmd.Parameters
                        If prm.Direction <> ParameterDirection.Input Then objParam.Item(prm.ParameterName).Value = prm.Value
                    Next
                End Using
                ' Empty after filling gives NotFound, which callers treat as a normal outcome, not
                ' an error.
                Return If(dttData.Rows.Count > 0, SysConst.Returns.Success, SysConst.Returns.NotFound)
            Catch ex As Exception
                ' Open, execution and fill errors all end here and come back as Err instead of an
                ' exception.
                Common.OutAppLog(ex)
                Return SysConst.Returns.Err
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Also closes the connection when it was opened by SP_GetData.
            PobjConnection.Dispose()
        End Sub

    End Class

End Namespace
