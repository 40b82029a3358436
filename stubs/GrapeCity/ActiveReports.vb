' Stand-in for GrapeCity ActiveReports' SectionReport (a report renderer, which can't be had here).
Namespace GrapeCity.ActiveReports

    Public Class SectionReport
        Implements IDisposable

        Public Sub LoadLayout(ByVal reader As System.Xml.XmlReader)
            Throw New NotImplementedException()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
