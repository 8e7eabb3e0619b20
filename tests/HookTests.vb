''' <summary>
''' A Caps Lock press through the stand-in's keybd_event, with a form's TextBox as the focused
''' application. Needs a window manager, since Mono's SendKeys goes only to the active form.
''' </summary>
Public Class HookTests
    Private Const VK_CAPITAL As Byte = &H14, VK_CONTROL As Byte = &H11, KEYEVENTF_KEYUP As Integer = 2

    ''' <summary>
    ''' As Starter.Main does it.
    ''' </summary>
    Private Shared Sub InstallHookAndListener()
        Assert.NotEqual(IntPtr.Zero, Starter.GetKeyboardHookID())
        Assert.True(NativeMethods.AddClipboardFormatListener(DefaultPreferences().Handle))
    End Sub

    Private Shared Sub PressCapsLock(Expected As String, Optional HeldKey As Byte = 0,
                                     Optional Check As Action = Nothing)
        Using Other As New Form(), Box As New TextBox With {.Text = "hello World. bye now", .Dock = DockStyle.Fill}
            Other.Controls.Add(Box)
            ' Like another process, the focused application pastes in its own time.
            Box.ShortcutsEnabled = False
            Dim Paste As New Timer With {.Interval = 50}
            AddHandler Paste.Tick, Sub()
                                       Paste.Stop()
                                       Box.Paste()
                                   End Sub
            AddHandler Box.KeyDown, Sub(s, e)
                                        If e.KeyData = (Keys.Control Or Keys.C) Then Box.Copy()
                                        If e.KeyData = (Keys.Control Or Keys.V) Then Paste.Start()
                                    End Sub
            Other.Show()
            Box.Select(6, 10)
            Clipboard.SetText("earlier")
            ' Under twm the window under the pointer is the active one. Waiting a little longer
            ' lets the clipboard notices of SetText pass before the key is pressed.
            Dim Settled As Date = Now.AddSeconds(0.5)
            Pump(Function()
                     Cursor.Position = Box.PointToScreen(New Drawing.Point(5, 5))
                     Return Form.ActiveForm Is Other AndAlso Now > Settled
                 End Function)

            If HeldKey <> 0 Then NativeMethods.keybd_event(HeldKey, 0, 0, IntPtr.Zero)
            NativeMethods.keybd_event(VK_CAPITAL, 0, 0, IntPtr.Zero)
            NativeMethods.keybd_event(VK_CAPITAL, 0, KEYEVENTF_KEYUP, IntPtr.Zero)
            Pump(Function() Box.Text <> "hello World. bye now")
            Check?.Invoke()
            If HeldKey <> 0 Then NativeMethods.keybd_event(HeldKey, 0, KEYEVENTF_KEYUP, IntPtr.Zero)

            Assert.Equal(Expected, Box.Text)
            Assert.Equal("earlier", Clipboard.GetText())
        End Using
    End Sub

    Private Shared Sub Pump(Done As Func(Of Boolean))
        Dim GiveUp As Date = Now.AddSeconds(3)
        While Not Done() AndAlso Now < GiveUp
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Sub CapsLockConvertsTheSelectionByThePickerForTheKeysHeld()
        OnUiThread(
            Sub()
                InstallHookAndListener()
                DefaultPreferences().cbCapsLockOn.SelectedIndex = 2
                DefaultPreferences().cbCapsLockOnShift.SelectedIndex = 4
                DefaultPreferences().cbCapsLockOnCtrl.SelectedIndex = 1
                PressCapsLock("hello WORLD. BYE now")
                PressCapsLock("hello World. Bye now", NativeConstants.VK_SHIFT)
                PressCapsLock("hello wORLD. BYE now", VK_CONTROL,
                              Sub() Assert.True(NativeMethods.GetKeyState(VK_CONTROL) < 0))
            End Sub)
    End Sub

    <Fact>
    Sub DoNothingLeavesTheTextAndTheClipboard()
        OnUiThread(
            Sub()
                InstallHookAndListener()
                DefaultPreferences().cbCapsLockOn.SelectedIndex = 0
                PressCapsLock("hello World. bye now")
            End Sub)
    End Sub

End Class
