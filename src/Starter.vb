Imports System.Threading
Imports System.Timers

Module Starter
    Private WithEvents NotifyIcon As New NotifyIcon With {.Text = Common.APP_NAME,
        .Icon = Resources.TrayIcon}
    Private WithEvents miPreferences As New MenuItem With {
        .DefaultItem = True, .Text = "Preferences"}

    Sub InitNotifyIcon()
        ' Prepare the NotifyIcon context menu
        NotifyIcon.ContextMenu = New ContextMenu()
        ' Fill the MenuItems collection
        NotifyIcon.ContextMenu.MenuItems.Add(miPreferences)
        NotifyIcon.ContextMenu.MenuItems.Add("Exit SmartCapsLock", Sub() Application.Exit())
        ' Show the tray icon
        NotifyIcon.Visible = True
        ' Handle NotifyIcon clicks
        AddHandler NotifyIcon.MouseClick,
            Sub(s As Object, e As MouseEventArgs)
                If e.Button = MouseButtons.Left Then ShowForm()
            End Sub
    End Sub

    ''' <summary>
    ''' Named after the app so a second instance finds it already held. WaitOne with a zero timeout
    ''' then returns False at once.
    ''' </summary>
    Private ReadOnly Mutex As New Mutex(True, Common.APP_NAME)
    ' Held here so the hook's delegate lives as long as the hook that calls it.
    Private ReadOnly KeyboardHookProc As NativeMethods.LowLevelKeyboardProc = AddressOf KeyboardHook

    Function GetKeyboardHookID() As IntPtr
        Using curProcess As Process = Process.GetCurrentProcess()
            Using curModule As ProcessModule = curProcess.MainModule
                ' Thread id 0 with WH_KEYBOARD_LL hooks every desktop thread. Callbacks arrive
                ' through this thread's message loop, so Application.Run must be pumping.
                Return NativeMethods.SetWindowsHookEx(
                    NativeConstants.WH_KEYBOARD_LL, KeyboardHookProc,
                    NativeMethods.GetModuleHandle(curModule.ModuleName), 0)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Clipboard and SendKeys need a single-threaded apartment.
    ''' </summary>
    <STAThread>
    Sub Main()
        Dim HookID As IntPtr
        ' ReleaseMutex throws unless this thread owns the mutex, so the flag guards it.
        Dim OwnsMutex As Boolean
        Try
            ' Handle multiple instances
            If Mutex.WaitOne(TimeSpan.Zero, True) Then
                OwnsMutex = True

                ' Init the keyboard hook
                HookID = GetKeyboardHookID()
                If HookID = IntPtr.Zero Then
                    ' Read the error straight away, before another call overwrites it.
                    PopupError("SetWindowsHookEx failed: " & GetLastError())
                    Return
                End If

                ' Init the ClipBoardUpdated handler
                If Not NativeMethods.AddClipboardFormatListener(PreferencesForm.Handle) Then
                    PopupError("AddClipboardFormatListener failed: " & GetLastError())
                    Return
                End If

                InitNotifyIcon()
                ' Main Loop
                Application.Run()

                ' Form gets closed
                PreferencesForm.Close()
                ' Settings are written only when the message loop ends normally.
                SaveSettings()
            Else
                MessageBox.Show($"{Common.APP_NAME} is already running! Click the caps " &
                "lock icon in the system tray/notification area to open the prefs window.",
                Common.APP_NAME, MessageBoxButtons.OK)
            End If
        Finally
            If OwnsMutex Then Mutex.ReleaseMutex()
            ' Free the event resources
            TimeoutTimer.Dispose()
            NotifyIcon.Dispose()
            miPreferences.Dispose()
            ' Free the Hook
            NativeMethods.UnhookWindowsHookEx(HookID)
        End Try
    End Sub

    Sub ShowForm() Handles miPreferences.Click
        ' Show the form and restore it if minimized
        ' the .Focus() call does not focus windows 7 windows
        With PreferencesForm
            .WindowState = FormWindowState.Normal
            .Show()
            .WindowState = FormWindowState.Normal
            .Activate()
        End With
    End Sub

End Module
