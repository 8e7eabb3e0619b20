Imports System.Diagnostics, System.IO, System.Runtime.InteropServices
Imports System.Windows.Forms.Control

''' <summary>
''' Runs on every key the low-level hook sees. A Caps Lock key-down copies the selection, converts
''' its case, pastes the result and puts the earlier clipboard text back.
''' </summary>
Module Hook
    Private Const KEYS_CAPS_LOCK As Integer = 20
    Private Const KEYS_CONTROL As Integer = 17
    Private IsAppUpdatingClipboard, CtrlKeyDown As Boolean
    Private CaseOption As Integer
    Private Backup As String
    ' Prevent the ClipboardUpdated sub from being triggered multiple times
    Friend WithEvents TimeoutTimer As New Timer With {.Interval = 200}

    Function IsWinKeyPressed() As Boolean
        Return NativeMethods.GetKeyState(NativeConstants.VK_LWIN) < 0 OrElse
            NativeMethods.GetKeyState(NativeConstants.VK_RWIN) < 0
    End Function
    Function IsCtrlKeyPressed() As Boolean
        Return NativeMethods.GetKeyState(KEYS_CONTROL) < 0
    End Function
    Function IsShiftKeyPressed() As Boolean
        Return NativeMethods.GetKeyState(NativeConstants.VK_SHIFT) < 0
    End Function

    ''' <summary>
    ''' The hook sees the key before the system handles it, so a locked state here means this press
    ''' turns Caps Lock off. Win beats Ctrl and Ctrl beats Shift when several are held.
    ''' </summary>
    Function GetCaseOption() As Integer
        With PreferencesForm
            If IsKeyLocked(Keys.CapsLock) Then
                If IsWinKeyPressed() Then Return .cbCapsLockOffWin.SelectedIndex
                If IsCtrlKeyPressed() Then Return .cbCapsLockOffCtrl.SelectedIndex
                If IsShiftKeyPressed() Then Return .cbCapsLockOffShift.SelectedIndex
                Return .cbCapsLockOff.SelectedIndex
            Else
                If IsWinKeyPressed() Then Return .cbCapsLockOnWin.SelectedIndex
                If IsCtrlKeyPressed() Then Return .cbCapsLockOnCtrl.SelectedIndex
                If IsShiftKeyPressed() Then Return .cbCapsLockOnShift.SelectedIndex
                Return .cbCapsLockOn.SelectedIndex
            End If
        End With
    End Function

    Public Sub HandleEvent(nCode As Integer, wParam As IntPtr, lParam As IntPtr)
        ' if the event was not skipped
        If nCode >= 0 AndAlso Marshal.ReadInt32(lParam) = KEYS_CAPS_LOCK Then
            ' if the user just pressed the caps lock
            Dim KeyEvent As Long = wParam.ToInt64()
            If KeyEvent = NativeConstants.WM_KEYDOWN OrElse
            KeyEvent = NativeConstants.WM_SYSKEYDOWN Then
                CaseOption = GetCaseOption()
                ' Index 0 means no conversion, so the selection is not copied.
                If CaseOption > 0 Then
                    GetClipboardText()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passing every event on lets Caps Lock still toggle and reach the focused application.
    ''' </summary>
    Public Function KeyboardHook(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        ' Handle the caps lock event and let it pass to the other apps
        HandleEvent(nCode, wParam, lParam)
        ' Pass the event to the other apps
        Return NativeMethods.CallNextHookEx(IntPtr.Zero, nCode, wParam, lParam)
    End Function

    Public Sub GetClipboardText()
        Backup = Clipboard.GetText
        ' Ctrl state is read before sending ^c, because sending the keys releases it; it is
        ' pressed again after pasting.
        CtrlKeyDown = IsCtrlKeyPressed()
        ' Set before the copy so the clipboard notification it causes triggers the conversion. The
        ' timer clears it after 200 ms, so later copies by the user are left alone.
        IsAppUpdatingClipboard = True
        SendKeys.SendWait("^c")
        TimeoutTimer.Enabled = True
    End Sub

    Public Sub ClipboardUpdated()
        If IsAppUpdatingClipboard Then SetClipboardText()
    End Sub

    Public Sub TimeoutTimer_Tick() Handles TimeoutTimer.Tick
        IsAppUpdatingClipboard = False
        TimeoutTimer.Enabled = False
    End Sub

    Sub SetClipboardText()
        ' Clears the flag first so our own clipboard writes below do not convert again.
        TimeoutTimer_Tick()
        Dim sel As String = Clipboard.GetText
        Dim result As String = ConvertStringCase(sel, CaseOption)
        ' An unchanged or empty result pastes nothing and leaves the selection as it was.
        If sel <> result AndAlso Not String.IsNullOrEmpty(result) Then
            Clipboard.SetDataObject(result, True)
            SendKeys.SendWait("^v")
        End If
        ' The focused application reads the clipboard when it handles the paste keys, in its own
        ' time, so the clipboard is restored only after a pause in which messages are still pumped.
        Dim RestoreAt As Date = Now.AddMilliseconds(200)
        Do While Now < RestoreAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        If Not String.IsNullOrEmpty(Backup) Then Clipboard.SetDataObject(Backup, True)
        ' Flags 0 sends a key-down, restoring the held Ctrl.
        If CtrlKeyDown Then NativeMethods.keybd_event(KEYS_CONTROL, 0, 0, IntPtr.Zero)
    End Sub

End Module
