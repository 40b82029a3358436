Namespace ItsEditFile

    ''' <summary>
    ''' Excel 操作の補助
    ''' </summary>
    Public Class Excel
        Implements IDisposable

        ''' <summary>
        ''' Release calls ReleaseComObject once; either other value calls FinalReleaseComObject.
        ''' </summary>
        Public Enum ReleaseCOM
            Release
            FinalRelease
            FinalReleaseComObject
        End Enum

        ''' <summary>保存するファイルの拡張子（小文字、ドット付き）</summary>
        Public ReadOnly Property ExcelFileExtension As String = ".xlsx"

        ''' <summary>
        ''' Excel が使えるか確かめる。
        ''' </summary>
        Public Function StartUp() As ItsAppBase.SysConst.Returns
            Try
                ' Late-bound COM creation succeeds only where Excel is registered; the instance is
                ' quit right away.
                Dim objApp As Object = CreateObject("Excel.Application")
                objApp.Quit()
                Return ItsAppBase.SysConst.Returns.Success
            Catch ex As Exception
                ItsAppBase.Common.OutAppLog(ex)
                Return ItsAppBase.SysConst.Returns.Err
            End Try
        End Function

        ''' <summary>
        ''' ファイルが他で開かれていれば True。無いファイルは False。
        ''' </summary>
        Public Function CheckFileUsing(ByVal strPath As String) As Boolean
            ' A missing file counts as not in use.
            If Not System.IO.File.Exists(strPath) Then Return False
            Try
                ' An exclusive read-write open fails with IOException while another process holds
                ' the file; when it succeeds the handle closes at once.
                Using System.IO.File.Open(strPath, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None)
                End Using
                Return False
            Catch ex As System.IO.IOException
                ' Only IOException is caught, so other failures such as access denial reach the
                ' caller.
                Return True
            End Try
        End Function

        ''' <summary>
        ''' 上書き保存する。
        ''' </summary>
        Public Function ExcelSaveAs(ByVal objApp As Object, ByVal objBook As Object, ByVal strPath As String) As ItsAppBase.SysConst.Returns
            Try
                ' Called through late binding on the workbook; failures are logged and returned as
                ' Err.
                objBook.SaveAs(strPath)
                Return ItsAppBase.SysConst.Returns.Success
            Catch ex As Exception
                ItsAppBase.Common.OutAppLog(ex)
                Return ItsAppBase.SysConst.Returns.Err
            End Try
        End Function

        ''' <summary>
        ''' COM オブジェクトを解放する（COM でなければ参照を外すだけ）。
        ''' </summary>
        Public Sub Fnc_Release_Object(Of T)(ByRef obj As T, Optional ByVal enmMode As ReleaseCOM = ReleaseCOM.Release)
            ' Nothing and non-COM objects skip the release step and are only cleared.
            If obj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(obj) Then
                If enmMode = ReleaseCOM.Release Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
                Else
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(obj)
                End If
            End If
            ' ByRef, so the caller's variable is cleared as well.
            obj = Nothing
        End Sub

        ''' <summary>
        ''' ファイルを既定のアプリケーションで開く。開くものが無ければログに残す。
        ''' </summary>
        Public Sub FileStart(ByVal strPath As String)
            Try
                ' Quotes the path so names with spaces reach xdg-open as one argument; a start
                ' failure is logged with the path and not shown.
                Process.Start("xdg-open", """" & strPath & """")
            Catch ex As Exception
                ItsAppBase.Common.OutAppLog(New Exception("ファイルを開けません: " & strPath, ex))
            End Try
        End Sub

        ''' <summary>
        ''' Holds no resources, so nothing is released.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
