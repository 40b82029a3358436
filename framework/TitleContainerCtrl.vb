Namespace ItsV8Tools

    ''' <summary>
    ''' 画面上部のタイトル帯
    ''' </summary>
    Public Class TitleContainerCtrl
        Inherits UserControl

        Private PstrTitleText As String = ""

        Public Sub New()
            ' The navy and white set here are only starting values; a caller or the designer can
            ' still change BackColor and ForeColor.
            BackColor = Color.Navy
            ForeColor = Color.White
        End Sub

        Public Property TitleText As String
            Get
                Return PstrTitleText
            End Get
            Set(value As String)
                PstrTitleText = value
                ' Invalidate makes the control repaint with the new text.
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' 使用不可のときも同じ色で描く。
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Without a WordBreak flag the title is drawn on one line, and any part beyond
            ' ClientRectangle is clipped.
            TextRenderer.DrawText(e.Graphics, PstrTitleText, Font, ClientRectangle, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub

    End Class

End Namespace
