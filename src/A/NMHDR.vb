' Fields follow Win32's NMHDR notification header order, with pointer-sized handle and identifier.
Namespace A

Friend Structure NMHDR

    Friend hwndFrom As IntPtr

    Friend idFrom As IntPtr

    Friend code As Integer

End Structure

End Namespace
