' Holds four margins scaled by the horizontal HiDPI factor and tests whether a point lies in the
' area they leave inside a given size. Margins negative on every side count as unset, and then
' every point is reported as outside.
Namespace A

''' <summary>
''' Setters multiply by GraphicsFX.HidpiScalingW before storing, so getters return the scaled value
''' rather than the one assigned.
''' </summary>
Friend Structure ScaledMargins

    Private mLeft As Integer

    Private mRight As Integer

    Private mTop As Integer

    Private mBottom As Integer

    Friend Property Left() As Integer
        Get
            Return mLeft
        End Get
        Set(ByVal value As Integer)
            ' CInt rounds half to even, so with a factor of 1.25, setting 10 stores 12; assigning
            ' Left its own getter value scales it a second time.
            mLeft = CInt(value * GraphicsFX.HidpiScalingW)
        End Set
    End Property

    Friend Property Right() As Integer
        Get
            Return mRight
        End Get
        Set(ByVal value As Integer)
            mRight = CInt(value * GraphicsFX.HidpiScalingW)
        End Set
    End Property

    Friend Property Top() As Integer
        Get
            Return mTop
        End Get
        Set(ByVal value As Integer)
            mTop = CInt(value * GraphicsFX.HidpiScalingW)
        End Set
    End Property

    Friend Property Bottom() As Integer
        Get
            Return mBottom
        End Get
        Set(ByVal value As Integer)
            mBottom = CInt(value * GraphicsFX.HidpiScalingW)
        End Set
    End Property

    Friend Function IsOutside(ByVal aLocation As Point, ByVal aSize As Size) As Boolean
        ' Edges are inclusive: with Left and Right both 10 and a width of 100, an X of 10 or 90 is
        ' inside and 91 is outside.
        Return IsUnset OrElse aLocation.X < Left OrElse aLocation.X > aSize.Width - Right OrElse aLocation.Y < Top OrElse aLocation.Y > aSize.Height - Bottom
    End Function

    Friend ReadOnly Property IsUnset() As Boolean
        Get
            ' Any non-negative side makes the margins set, so the default all-zero structure is
            ' set and accepts every point from 0 up to the size.
            If Left >= 0 OrElse Right >= 0 OrElse Top >= 0 OrElse Bottom >= 0 Then
                Return False
            End If
            Return True
        End Get
    End Property

End Structure

End Namespace
