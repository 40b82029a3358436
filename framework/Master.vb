Namespace ItsCustom

    ''' <summary>
    ''' マスタの読込。渡されたエンティティに、同じ名前の列の値を入れる。
    ''' </summary>
    Public Class Master
        Implements IDisposable

        Public Enum パラメータ取得区分
            通常 = 0
            固定値 = 1
            桁数なし = 2
        End Enum

        Public Function GetFDPARAF(ByVal enm区分 As パラメータ取得区分, ByVal objEntity As ItsEntity.FDPARAF) As ItsAppBase.SysConst.Returns
            ' Sends no input parameters; the first row the procedure returns fills the entity.
            Return GetEntity("MasterGetFDPARAF", New ItsAppBase.DataParam_SQLServer, objEntity)
        End Function

        Public Function GetFDSCHOOLHD(ByVal intCode As Integer, ByVal objEntity As ItsEntity.FDSCHOOLHD) As ItsAppBase.SysConst.Returns
            Dim objParam As New ItsAppBase.DataParam_SQLServer
            ' Added with the Variant default, so the connector infers the parameter type from the
            ' Integer.
            objParam.Add_In("@iSCHCODE", intCode)
            Return GetEntity("MasterGetFDSCHOOLHD", objParam, objEntity)
        End Function

        Public Function GetFDHOUKOK(ByVal int報告書区分 As Integer, ByVal intCode As Integer, ByVal objEntity As ItsEntity.FDHOUKOK) As ItsAppBase.SysConst.Returns
            Dim objParam As New ItsAppBase.DataParam_SQLServer
            objParam.Add_In("@iHOUKBN", int報告書区分)
            objParam.Add_In("@iHOUCODE", intCode)
            Return GetEntity("MasterGetFDHOUKOK", objParam, objEntity)
        End Function

        Public Function GetFDSIRMST(ByVal intCode As Integer, ByVal objEntity As ItsEntity.FDSIRMST) As ItsAppBase.SysConst.Returns
            Dim objParam As New ItsAppBase.DataParam_SQLServer
            objParam.Add_In("@iSIRCODE", intCode)
            Return GetEntity("MasterGetFDSIRMST", objParam, objEntity)
        End Function

        ''' <summary>
        ''' Looks up by program ID and key, both sent as inputs, so the entity receives the report
        ''' file for that pair.
        ''' </summary>
        Public Function getC帳票管理(ByVal strProgramID As String, ByVal intKey As Integer, ByVal objEntity As ItsEntity.AppC帳票管理) As ItsAppBase.SysConst.Returns
            Dim objParam As New ItsAppBase.DataParam_SQLServer
            objParam.Add_In("@iプログラムID", strProgramID)
            objParam.Add_In("@iキー", intKey)
            Return GetEntity("MasterGetC帳票管理", objParam, objEntity)
        End Function

        ''' <summary>
        ''' 1行を読み、列と同じ名前のプロパティに入れる。
        ''' </summary>
        Private Function GetEntity(ByVal strProcName As String, ByVal objParam As ItsAppBase.DataParam_SQLServer, ByVal objEntity As Object) As ItsAppBase.SysConst.Returns
            ' Each lookup gets its own DataAccess, so each call opens and then disposes a separate
            ' connection.
            Using objDA As New ItsAppBase.DataAccess(), dtt As New DataTable
                Dim enmRet = objDA.SP_GetData(strProcName, objParam, dtt)
                ' NotFound and Err pass through unchanged and leave the entity as it was.
                If enmRet <> ItsAppBase.SysConst.Returns.Success Then Return enmRet
                ' Only the first row is read; any further rows are ignored.
                SetEntity(dtt.Rows(0), objEntity)
                Return ItsAppBase.SysConst.Returns.Success
            End Using
        End Function

        ''' <summary>
        ''' 行の値を、列と同じ名前のプロパティに入れる。
        ''' </summary>
        Friend Shared Sub SetEntity(ByVal dtr As DataRow, ByVal objEntity As Object)
            ' Columns without a matching public property, and null values, are skipped, so those
            ' properties keep their earlier values.
            For Each col As DataColumn In dtr.Table.Columns
                ' GetProperty matches names case-sensitively by default, so a column must match
                ' the property's exact spelling.
                Dim prop = objEntity.GetType().GetProperty(col.ColumnName)
                If prop IsNot Nothing AndAlso Not IsDBNull(dtr(col)) Then
                    ' Convert.ChangeType turns, for example, a decimal column 3 into Integer 3; a
                    ' failed conversion throws out of GetEntity, because only SP_GetData catches
                    ' exceptions.
                    prop.SetValue(objEntity, Convert.ChangeType(dtr(col), prop.PropertyType))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Holds no resources; connections are disposed inside each lookup.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
