' Stand-in for the FontAwesome.Sharp library, which no registry here serves. Only what the
' program calls: the icon controls draw their glyph from Debian's fonts-font-awesome
' (Font Awesome 4.7, font family FontAwesome) as the control's image.
Namespace FontAwesome.Sharp

    ''' <summary>
    ''' The glyphs the program names, each valued at its code point in Font Awesome 4.7.
    ''' </summary>
    Public Enum IconChar
        None = 0
        Search = &HF002
        PowerOff = &HF011
        Home = &HF015
        Download = &HF019
        ''' <summary>
        ''' The real FontAwesome.Sharp values SyncAlt at F2F1. Here it is F021, so the icon drawn is
        ''' Font Awesome 4.7's glyph at that code point.
        ''' </summary>
        SyncAlt = &HF021
        QuestionCircle = &HF059
        Key = &HF084
        Save = &HF0C7
        StopCircle = &HF28D
    End Enum

    ''' <summary>
    ''' The real library also offers Solid, Regular and Brands. This stub has only Auto.
    ''' </summary>
    Public Enum IconFont
        Auto
    End Enum

    Friend Module IconDrawing
        ''' <summary>
        ''' The glyph in color, centred on a square of size pixels; Nothing for no glyph.
        ''' </summary>
        Friend Function Draw(glyph As IconChar, color As Color, size As Integer) As Image
            If glyph = IconChar.None OrElse size <= 0 Then Return Nothing
            Dim image As New Bitmap(size, size)
            Using graphics As Graphics = Graphics.FromImage(image),
                  font As New Font("FontAwesome", size * 0.8F, GraphicsUnit.Pixel),
                  brush As New SolidBrush(color),
                  format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                graphics.TextRenderingHint = Text.TextRenderingHint.AntiAlias
                graphics.DrawString(ChrW(glyph), font, brush, New RectangleF(0, 0, size, size), format)
            End Using
            Return image
        End Function
    End Module

    Public Class IconButton
        Inherits Button

        Private _iconChar As IconChar
        Private _iconColor As Color = Color.Black
        Private _iconSize As Integer = 48

        ''' <summary>
        ''' This stub stores IconFont and never reads it, unlike the real controls, which use it to
        ''' choose the font style.
        ''' </summary>
        Public Property IconFont As IconFont

        Public Property IconChar As IconChar
            Get
                Return _iconChar
            End Get
            Set(value As IconChar)
                _iconChar = value
                Image = IconDrawing.Draw(_iconChar, _iconColor, _iconSize)
            End Set
        End Property

        Public Property IconColor As Color
            Get
                Return _iconColor
            End Get
            Set(value As Color)
                _iconColor = value
                Image = IconDrawing.Draw(_iconChar, _iconColor, _iconSize)
            End Set
        End Property

        Public Property IconSize As Integer
            Get
                Return _iconSize
            End Get
            Set(value As Integer)
                _iconSize = value
                Image = IconDrawing.Draw(_iconChar, _iconColor, _iconSize)
            End Set
        End Property
    End Class

    Public Class IconPictureBox
        Inherits PictureBox

        Private _iconChar As IconChar
        Private _iconColor As Color = Color.Black
        Private _iconSize As Integer = 32

        Public Property IconFont As IconFont

        Public Property IconChar As IconChar
            Get
                Return _iconChar
            End Get
            Set(value As IconChar)
                _iconChar = value
                Image = IconDrawing.Draw(_iconChar, _iconColor, _iconSize)
            End Set
        End Property

        Public Property IconColor As Color
            Get
                Return _iconColor
            End Get
            Set(value As Color)
                _iconColor = value
                Image = IconDrawing.Draw(_iconChar, _iconColor, _iconSize)
            End Set
        End Property

        Public Property IconSize As Integer
            Get
                Return _iconSize
            End Get
            Set(value As Integer)
                _iconSize = value
                Image = IconDrawing.Draw(_iconChar, _iconColor, _iconSize)
            End Set
        End Property
    End Class

End Namespace
