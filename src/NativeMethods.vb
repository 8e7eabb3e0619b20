''' <summary>
''' The Windows API calls that the hook and the starter make. Declare sets SetLastError, so
''' Common.GetLastError can follow a failing call.
''' </summary>
Friend NotInheritable Class NativeMethods
    ''' <summary>
    ''' Signature of the WH_KEYBOARD_LL callback; the delegate handed to SetWindowsHookEx must stay
    ''' referenced while hooked, since native code keeps only a function pointer.
    ''' </summary>
    Friend Delegate Function LowLevelKeyboardProc(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' The high bit marks a held key, so a negative result means down; the Ctrl check in the hook
    ''' test relies on this.
    ''' </summary>
    Friend Declare Function GetKeyState Lib "user32.dll" (nVirtKey As Integer) As Short
    Friend Declare Function CallNextHookEx Lib "user32.dll" (hhk As IntPtr, nCode As Integer,
        wParam As IntPtr, lParam As IntPtr) As IntPtr
    Friend Declare Sub keybd_event Lib "user32.dll" (bVk As Byte, bScan As Byte, dwFlags As Integer,
        dwExtraInfo As IntPtr)
    Friend Declare Function SetWindowsHookEx Lib "user32.dll" Alias "SetWindowsHookExW" (idHook As Integer,
        lpfn As LowLevelKeyboardProc, hMod As IntPtr, dwThreadId As Integer) As IntPtr
    Friend Declare Function UnhookWindowsHookEx Lib "user32.dll" (hhk As IntPtr) As Boolean
    Friend Declare Function AddClipboardFormatListener Lib "user32.dll" (hwnd As IntPtr) As Boolean
    ''' <summary>
    ''' Declare Unicode marshals the name as UTF-16 to match the W entry point; passing Nothing
    ''' returns the running exe's handle.
    ''' </summary>
    Friend Declare Unicode Function GetModuleHandle Lib "kernel32.dll" Alias "GetModuleHandleW" (lpModuleName As String) As IntPtr
End Class

Friend NotInheritable Class NativeConstants
    Friend Const VK_SHIFT As Integer = &H10
    Friend Const VK_LWIN As Integer = &H5B
    Friend Const VK_RWIN As Integer = &H5C
    Friend Const WM_KEYDOWN As Integer = &H100
    Friend Const WM_SYSKEYDOWN As Integer = &H104
    Friend Const WH_KEYBOARD_LL As Integer = 13
End Class
