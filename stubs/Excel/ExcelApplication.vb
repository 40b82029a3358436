' Stand-in for the Excel host program (which can't be had here): the Application object
' that CreateObject("Excel.Application") finds by its ProgId. The export classes drive it
' late-bound through Object; every member below does its work through ClosedXML, so an
' export writes a real .xlsx file.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace ExcelStandIn

    ' The Excel Application object. One instance per CreateObject call, like a new Excel process.
    <ComVisible(True)>
    <ProgId("Excel.Application")>
    Public Class Application

        Private ReadOnly _workbooks As Workbooks

        ' Rows or cells taken by Range.Copy() with no destination ("copy mode"); Range.Insert
        ' inserts them. Nothing when copy mode is off.
        Friend Clipboard As Range

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        ' The open workbooks.
        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ' Screen drawing switch. Nothing is drawn here, so the value is only kept.
        Public Property ScreenUpdating As Boolean = True

        ' Whether Excel would ask before deleting a sheet or overwriting a file. No prompts are
        ' ever shown here, so the value is only kept.
        Public Property DisplayAlerts As Boolean = True

        ' Ends the program: every workbook still open is closed without saving.
        Public Sub Quit()
            Clipboard = Nothing
            _workbooks.CloseAll()
        End Sub

    End Class

End Namespace
