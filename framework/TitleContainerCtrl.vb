Namespace ItsV8Tools

    ''' <summary>
    ''' 画面上部のタイトル帯
    ''' </summary>
    Public Class TitleContainerCtrl
        Inherits UserControl

        Private ReadOnly PlblTitle As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .BackColor = Color.Navy, .ForeColor = Color.White}

        Public Sub New()
            Controls.Add(PlblTitle)
        End Sub

        Public Property TitleText As String
            Get
                Return PlblTitle.Text
            End Get
            Set(value As String)
                PlblTitle.Text = value
            End Set
        End Property

    End Class

End Namespace
