Namespace A

''' <summary>
''' IntPtr fields follow the process pointer size, so this structure is larger in 64-bit processes.
''' </summary>
Friend Structure EN

    Friend X As IntPtr

    Friend hWND As IntPtr

    Friend Param As Integer

End Structure

End Namespace
