' Stand-in replacement, written from TELLERA.NET's callers: the element tree a control's hit testing
' answers with. Each element covers a rectangle of the control, knows its parent and carries the
' object it shows (a grid cell, a row...), which GetContext hands back.
Namespace Infragistics.Win

    Public Class UIElement
        Private ReadOnly _parent As UIElement
        Private ReadOnly _rect As Rectangle
        Private ReadOnly _context As Object

        Friend Sub New(parent As UIElement, rect As Rectangle, context As Object)
            _parent = parent
            _rect = rect
            _context = context
        End Sub

        Friend ReadOnly Property Parent As UIElement
            Get
                Return _parent
            End Get
        End Property

        Friend ReadOnly Property Rect As Rectangle
            Get
                Return _rect
            End Get
        End Property

        ''' <summary>
        ''' The deepest element at the point, in the coordinates of the control, or Nothing when the
        ''' point is outside this element.
        ''' </summary>
        Public Overridable Function ElementFromPoint(point As Point) As UIElement
            If _rect.Contains(point) Then Return Me
            Return Nothing
        End Function

        ''' <summary>
        ''' The object of the given type that this element or one of its ancestors shows, or Nothing.
        ''' </summary>
        Public Function GetContext(type As Type) As Object
            Dim element As UIElement = Me
            While element IsNot Nothing
                If element._context IsNot Nothing AndAlso type.IsInstanceOfType(element._context) Then
                    Return element._context
                End If
                element = element._parent
            End While
            Return Nothing
        End Function

        ''' <summary>The nearest ancestor (not this element) of the given type, or Nothing.</summary>
        Public Function GetAncestor(type As Type) As UIElement
            Dim element As UIElement = _parent
            While element IsNot Nothing
                If type.IsInstanceOfType(element) Then Return element
                element = element._parent
            End While
            Return Nothing
        End Function
    End Class

End Namespace
