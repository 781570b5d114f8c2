' Holds a graph cursor's X position, color and line width. The color setter always forces alpha to
' 150, so the cursor color is semi-transparent, and a width of zero or less is ignored.
Imports System.Drawing

Public Class ClassCursor

    Private _lineThick As Integer = 2

    ''' <summary>
    ''' Starts at -1 until a position is assigned.
    ''' </summary>
    Private _curPosition As Integer = -1

    Private _lineColor As Color

    Property CursorPointX() As Integer
        Get
            Return _curPosition
        End Get
        Set(ByVal Value As Integer)
            _curPosition = Value
        End Set
    End Property

    Property CursorColor() As Color
        Get
            Return _lineColor
        End Get
        Set(ByVal Value As Color)
            _lineColor = Color.FromArgb(150, Value.R, Value.G, Value.B)
        End Set
    End Property

    Property LineThick() As Integer
        Get
            Return _lineThick
        End Get
        Set(ByVal Value As Integer)
            If Value > 0 Then
                _lineThick = Value
            End If
        End Set
    End Property

End Class
