Namespace ItsAppBase

    ''' <summary>
    ''' ストアドプロシージャのパラメータ（名前 → パラメータ）
    ''' </summary>
    Public Class DataParam_SQLServer
        Implements IDisposable

        ''' <summary>
        ''' Keyed by parameter name; SP_GetData sends clones of these and writes output values back
        ''' through the same keys.
        ''' </summary>
        Public ReadOnly Property Item As New Dictionary(Of String, MySqlConnector.MySqlParameter)

        ''' <summary>
        ''' With the Variant default no MySQL type is set, so the connector infers it from objValue.
        ''' </summary>
        Public Sub Add_In(ByVal strName As String, ByVal objValue As Object, Optional ByVal enmType As SqlDbType = SqlDbType.Variant)
            Add(strName, objValue, enmType, ParameterDirection.Input)
        End Sub

        Public Sub Add_Out(ByVal strName As String, ByVal objValue As Object, ByVal enmType As SqlDbType)
            ' objValue is only the initial value; after SP_GetData the returned value is in
            ' Item(strName).Value.
            Add(strName, objValue, enmType, ParameterDirection.Output)
        End Sub

        Private Sub Add(ByVal strName As String, ByVal objValue As Object, ByVal enmType As SqlDbType, ByVal enmDirection As ParameterDirection)
            Dim prm As New MySqlConnector.MySqlParameter(strName, objValue) With {.Direction = enmDirection}
            ' Maps SQL Server types onto MySQL ones: Date and DateTime both become DateTime, all
            ' four character types become VarChar, and any other type leaves the type inferred.
            Select Case enmType
                Case SqlDbType.Int : prm.MySqlDbType = MySqlConnector.MySqlDbType.Int32
                Case SqlDbType.BigInt : prm.MySqlDbType = MySqlConnector.MySqlDbType.Int64
                Case SqlDbType.Decimal : prm.MySqlDbType = MySqlConnector.MySqlDbType.Decimal
                Case SqlDbType.Date, SqlDbType.DateTime : prm.MySqlDbType = MySqlConnector.MySqlDbType.DateTime
                Case SqlDbType.Char, SqlDbType.VarChar, SqlDbType.NChar, SqlDbType.NVarChar : prm.MySqlDbType = MySqlConnector.MySqlDbType.VarChar
            End Select
            ' Assigning by key replaces an earlier parameter with the same name instead of
            ' throwing.
            Item(strName) = prm
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only empties the dictionary; the parameter objects are not disposed.
            Item.Clear()
        End Sub

    End Class

End Namespace
