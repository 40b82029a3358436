' Stand-in for the GrapeCity InputMan / PlusPak button and label controls (outside code that
' can't be had here). Written from what the callers in this repository set and call: plain
' WinForms Label / Button / RadioButton with the extra designer properties.

Imports GrapeCity.Win.Common

Namespace GrapeCity.Win.Buttons

    ''' <summary>A Label whose text placement is given as separate horizontal and vertical parts.</summary>
    Public Class GcLabel
        Inherits Label

        Private _hAlign As TextHAlign = Global.GrapeCity.Win.Common.TextHAlign.Left
        Private _vAlign As TextVAlign = Global.GrapeCity.Win.Common.TextVAlign.Top

        Public Property TextHAlign As TextHAlign
            Get
                Return _hAlign
            End Get
            Set(value As TextHAlign)
                _hAlign = value
                Me.TextAlign = ToContentAlignment(_hAlign, _vAlign)
            End Set
        End Property

        Public Property TextVAlign As TextVAlign
            Get
                Return _vAlign
            End Get
            Set(value As TextVAlign)
                _vAlign = value
                Me.TextAlign = ToContentAlignment(_hAlign, _vAlign)
            End Set
        End Property

        ''' <summary>Text colour while disabled (appearance only here).</summary>
        Public Property DisabledForeColor As Color = SystemColors.GrayText
    End Class

    ''' <summary>A Button that can ignore clicks arriving while its own Click handler still runs.</summary>
    Public Class GcButton
        Inherits Button

        Private _inClick As Boolean

        ''' <summary>When True, a click (mouse, keyboard or PerformClick) that arrives while the
        ''' previous Click handler has not returned yet is dropped.</summary>
        Public Property PreventMultipleClick As Boolean

        Protected Overrides Sub OnClick(e As EventArgs)
            If PreventMultipleClick AndAlso _inClick Then Return
            _inClick = True
            Try
                MyBase.OnClick(e)
            Finally
                _inClick = False
            End Try
        End Sub
    End Class

    ''' <summary>A RadioButton with the separate text placement properties.</summary>
    Public Class GcRadioButton
        Inherits RadioButton

        Private _hAlign As TextHAlign = Global.GrapeCity.Win.Common.TextHAlign.Left
        Private _vAlign As TextVAlign = Global.GrapeCity.Win.Common.TextVAlign.Middle

        Public Property TextHAlign As TextHAlign
            Get
                Return _hAlign
            End Get
            Set(value As TextHAlign)
                _hAlign = value
                Me.TextAlign = ToContentAlignment(_hAlign, _vAlign)
            End Set
        End Property

        Public Property TextVAlign As TextVAlign
            Get
                Return _vAlign
            End Get
            Set(value As TextVAlign)
                _vAlign = value
                Me.TextAlign = ToContentAlignment(_hAlign, _vAlign)
            End Set
        End Property

        ''' <summary>Text colour while disabled (appearance only here).</summary>
        Public Property DisabledForeColor As Color = SystemColors.GrayText
    End Class

End Namespace
