' Stand-in for the GrapeCity InputMan / PlusPak common enums (outside code that can't be had here).
' Written from what the callers in this repository use: the designer lines name these members.

Namespace GrapeCity.Win.Common

    ''' <summary>Horizontal placement of a caption or label text.</summary>
    Public Enum TextHAlign
        Left = 0
        Center = 1
        Right = 2
        ' Spread over the whole width; drawn as Left by these stand-ins.
        Justify = 3
    End Enum

    ''' <summary>Vertical placement of a caption or label text. The designer files use both
    ''' Middle and Center for the same placement, so both names are kept.</summary>
    Public Enum TextVAlign
        Top = 0
        Middle = 1
        Center = 1
        Bottom = 2
    End Enum

    ''' <summary>Text drawing effect; the stand-ins draw plain text.</summary>
    Public Enum TextEffect
        None = 0
    End Enum

    Public Enum TextWrapMode
        [Default] = 0
        None = 1
        MultiLine = 2
    End Enum

    ''' <summary>Maps the two alignment enums onto WinForms' ContentAlignment.</summary>
    Friend Module TextAlignHelper
        Friend Function ToContentAlignment(h As TextHAlign, v As TextVAlign) As ContentAlignment
            Select Case v
                Case TextVAlign.Top
                    If h = TextHAlign.Center Then Return ContentAlignment.TopCenter
                    If h = TextHAlign.Right Then Return ContentAlignment.TopRight
                    Return ContentAlignment.TopLeft
                Case TextVAlign.Bottom
                    If h = TextHAlign.Center Then Return ContentAlignment.BottomCenter
                    If h = TextHAlign.Right Then Return ContentAlignment.BottomRight
                    Return ContentAlignment.BottomLeft
                Case Else
                    If h = TextHAlign.Center Then Return ContentAlignment.MiddleCenter
                    If h = TextHAlign.Right Then Return ContentAlignment.MiddleRight
                    Return ContentAlignment.MiddleLeft
            End Select
        End Function
    End Module

End Namespace
