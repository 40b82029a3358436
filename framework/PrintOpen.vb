Namespace ItsPrint_AR

    ''' <summary>
    ''' 帳票のプレビュー・印刷
    ''' </summary>
    Public Class PrintOpen

        Public Enum PrintMode
            Preview
            Print
        End Enum

        ''' <summary>
        ''' 帳票にデータを渡して実行し、プレビューなら呼出し元の上にプレビュー画面を開き（閉じるまで待つ）、
        ''' 印刷なら既定のプリンタに送る（印刷設定は起動時には渡されない）。
        ''' </summary>
        ''' <param name="blnPrintDialog">印刷時に印刷ダイアログを出す</param>
        ''' <param name="blnProgressDialog">印刷時に進行状況を出す</param>
        Public Shared Function PrintAction(ByVal enmMode As PrintMode, ByVal strTitle As String, ByVal objReport As GrapeCity.ActiveReports.SectionReport, ByVal objSetting As ItsEntity.W印刷設定, ByVal dttData As DataTable, ByVal frmOwner As Form, ByVal blnPrintDialog As Boolean, ByVal blnProgressDialog As Boolean) As ItsAppBase.SysConst.Returns
            ' The data is bound and the report is run before either branch, so preview and print
            ' both use the same generated document.
            objReport.DataSource = dttData
            objReport.Document.Name = strTitle
            objReport.Run(False)

            Select Case enmMode
                Case PrintMode.Preview
                    ' The preview form is shown modally over frmOwner and is disposed by Using
                    ' once it closes, together with the viewer it holds.
                    Using frmPreview As New Form With {.Text = strTitle, .Size = New Size(1000, 700), .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False}
                        frmPreview.Controls.Add(New GrapeCity.ActiveReports.Viewer.Win.Viewer With {.Dock = DockStyle.Fill, .Document = objReport.Document})
                        frmPreview.ShowDialog(frmOwner)
                    End Using
                Case PrintMode.Print
                    ' Only the two Boolean arguments choose whether a print dialog and a progress
                    ' window appear. Print goes to the default printer with the document built
                    ' above.
                    objReport.Document.Print(blnPrintDialog, blnProgressDialog)
            End Select

            ' Success is returned in both modes, whatever Document.Print reports. Exceptions from
            ' Run or Print reach the caller.
            Return ItsAppBase.SysConst.Returns.Success
        End Function

    End Class

End Namespace
