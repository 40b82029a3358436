Namespace ItsPrint_AR

    ''' <summary>
    ''' 帳票のプレビュー・印刷
    ''' </summary>
    Public Class PrintOpen

        Public Enum PrintMode
            Preview
            Print
        End Enum

        Public Shared Function PrintAction(ByVal enmMode As PrintMode, ByVal strTitle As String, ByVal objReport As GrapeCity.ActiveReports.SectionReport, ByVal objSetting As ItsEntity.W印刷設定, ByVal dttData As DataTable, ByVal frmOwner As Form, ByVal blnFlag1 As Boolean, ByVal blnFlag2 As Boolean) As ItsAppBase.SysConst.Returns
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
