' Lets the user pick a case-conversion option in each combo box and save it, and controls whether
' the app starts at sign-in through the current user's Run registry key. When the form receives
' WM_CLIPBOARDUPDATE it calls Hook.ClipboardUpdated, and a user close only hides the form.
Partial Friend Class PreferencesForm

    Private Shared ReadOnly StartupKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
    ''' <summary>
    ''' Order matters because the saved setting is the index, so 2 means "Upper Case".
    ''' </summary>
    Private ReadOnly CaseOptions() As String = {"Do Nothing",
                                                "Reverse Case",
                                                "Upper Case",
                                                "Lower Case",
                                                "Capitalized Case",
                                                "Sentence Case"}

    Public Sub New()

        InitializeComponent()

        For Each cb In Me.Controls.OfType(Of ComboBox)
            cb.Items.AddRange(CaseOptions)
            cb.SelectedIndex = Settings.IntegerSetting(cb.Name, cb.Tag)

            ' The handler is attached after the saved index is loaded, so loading never writes the
            ' setting back.
            AddHandler cb.SelectedIndexChanged, AddressOf cb_SelectedIndexChanged
        Next

        ' The box is checked only when the stored value matches this executable's path exactly.
        cbStartup.Checked = (DirectCast(StartupKey.GetValue(Common.APP_NAME, ""), String) = Common.AppExePath)

        AddHandler llWebsite.LinkClicked, Sub() Common.OpenURL(Common.DRADERIX_LINK)
    End Sub

    Private Sub cbStartup_CheckedChanged() Handles cbStartup.CheckedChanged
        If cbStartup.Checked Then
            StartupKey.SetValue(Common.APP_NAME, Common.AppExePath)
        Else
            ' Passing False means no exception is thrown if the value is already absent.
            StartupKey.DeleteValue(Common.APP_NAME, False)
        End If
    End Sub

    Private Shared Sub cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        With DirectCast(sender, ComboBox)
            Settings.IntegerSetting(.Name) = .SelectedIndex
        End With
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        'WM_CLIPBOARDUPDATE
        If m.Msg = &H31D Then Hook.ClipboardUpdated()
    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only user closes are cancelled; Windows shutdown or Application.Exit still close the
        ' form.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
