' Stand-in for the Infragistics.Win part of the commercial Infragistics grid library, which no
' registry serves. It holds only the members that OCTM's forms use.
Namespace Infragistics.Win

    ''' <summary>
    ''' Colours and text settings for a part of a grid. A grid shows a cell's BackColor and
    ''' ForeColor once they are set; the other settings are kept but not drawn.
    ''' </summary>
    Public Class Appearance
        Private mBackColor As Color = Color.Empty
        Private mForeColor As Color = Color.Empty

        ''' <summary>Raised when BackColor or ForeColor is set, so that the grid repaints.</summary>
        Friend Event Changed As EventHandler

        Public Property BackColor() As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return mForeColor
            End Get
            Set(ByVal value As Color)
                mForeColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BorderColor As Color
        Public Property TextTrimming As TextTrimming
        Public Property TextHAlignAsString As String
    End Class

    Public Enum UIElementBorderStyle
        Solid
        Dotted
    End Enum

    Public Enum DefaultableBoolean
        [True]
        [False]
    End Enum

    Public Enum GradientStyle
        Horizontal
        Vertical
    End Enum

    Public Enum GradientAlignment
        Element
    End Enum

    Public Enum HeaderStyle
        WindowsXPCommand
    End Enum

    Public Enum TextTrimming
        EllipsisCharacter
    End Enum

End Namespace
