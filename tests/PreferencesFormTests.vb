''' <summary>
''' Drives PreferencesForm on the UI thread and checks it against the settings store and the
''' registry. Pickers must open at their saved value or Tag default and write a change back at once.
''' Closing must hide rather than dispose. Toggling cbStartup across three forms must add and then
''' remove the Run key entry.
''' </summary>
Public Class PreferencesFormTests
    Private ReadOnly CaseOptions() As String = {"Do Nothing", "Reverse Case", "Upper Case", "Lower Case",
                                                "Capitalized Case", "Sentence Case"}

    <Fact>
    Sub PickersShowTheSavedChoiceOrTheirDefaultAndStoreANewOne()
        OnUiThread(
            Sub()
                ' Saved before the form is built, so index 3 shows that a stored value wins over
                ' the picker's Tag default.
                Settings.IntegerSetting("cbCapsLockOff") = 3
                Using Form As New PreferencesForm()
                    Dim Pickers = Form.Controls.OfType(Of ComboBox).ToList()
                    Assert.Equal(8, Pickers.Count)
                    For Each cb In Pickers
                        Assert.Equal(CaseOptions, cb.Items.Cast(Of String))
                        Dim Saved As String = Settings.Setting(cb.Name)
                        ' Setting returns Nothing for a key never saved, so If falls back to the
                        ' picker's Tag.
                        Assert.Equal(CInt(If(Saved, cb.Tag)), cb.SelectedIndex)
                    Next
                    Assert.Equal(3, Form.cbCapsLockOff.SelectedIndex)

                    Form.cbCapsLockOffWin.SelectedIndex = 1
                    ' The index is stored as its string as soon as the selection changes, with the
                    ' form still open.
                    Assert.Equal("1", Settings.Setting("cbCapsLockOffWin"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Sub ClosingTheWindowHidesAndKeepsIt()
        OnUiThread(
            Sub()
                Using Form As New PreferencesForm()
                    Form.Show()
                    Form.Close()
                    Assert.False(Form.Visible)
                    Assert.False(Form.IsDisposed)
                End Using
            End Sub)
    End Sub

    <Fact>
    Sub StartAtLoginWritesAndRemovesThisProgramUnderTheRunKey()
        OnUiThread(
            Sub()
                Dim RunKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                Using Form As New PreferencesForm()
                    Form.cbStartup.Checked = True
                End Using
                Assert.Equal(Common.AppExePath, RunKey.GetValue("SmartCapsLock"))
                Using Form As New PreferencesForm()
                    Assert.True(Form.cbStartup.Checked)
                    Form.cbStartup.Checked = False
                End Using
                Assert.Null(RunKey.GetValue("SmartCapsLock"))
                Using Form As New PreferencesForm()
                    Assert.False(Form.cbStartup.Checked)
                End Using
            End Sub)
    End Sub

End Class
