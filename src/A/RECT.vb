' Stores a rectangle as four integer edges in Win32 RECT order.
Namespace A

Friend Structure RECT

    Friend Left As Integer

    Friend Top As Integer

    Friend Right As Integer

    Friend Bottom As Integer

    ''' <summary>
    ''' Takes edge coordinates, not a width and height.
    ''' </summary>
    Friend Sub New(ByVal aLeft As Integer, ByVal aTop As Integer, ByVal aRight As Integer, ByVal aBottom As Integer)
        Left = aLeft
        Top = aTop
        Right = aRight
        Bottom = aBottom
    End Sub

End Structure

End Namespace
