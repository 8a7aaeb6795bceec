Imports System.Runtime.InteropServices

Namespace A
''' <summary>
''' Native methods of user32 that ListViewEx calls.
''' </summary>
Friend Module NativeMethods
    ''' <summary>
    ''' GetWindowLong: reads the window value at index, e.g. GWL_STYLE.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetWindowLong")>
    Friend Function GetWindowLong(ByVal hWnd As IntPtr, ByVal index As Integer) As Integer
    End Function

    ''' <summary>
    ''' SendMessage: sends msg to the window and waits for its answer.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Friend Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
    End Function
End Module
End Namespace
