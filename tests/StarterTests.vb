Public Class StarterTests

    <Fact>
    Sub ExitSavesTheChoicesMadeInTheWindow()
        OnUiThread(
            Sub()
                Dim Later As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler Later.Tick,
                    Sub()
                        Later.Dispose()
                        Global.SmartCapsLock.My.MyProject.Forms.PreferencesForm.cbCapsLockOnWin.SelectedIndex = 3
                        ' What the "Exit SmartCapsLock" menu item does.
                        Application.Exit()
                    End Sub
                Starter.Main()
            End Sub)
        Dim Saved = XDocument.Load(Common.AppExePath & ".config").<configuration>.<appSettings>.<add>
        Assert.Equal({"3"}, From el In Saved Where el.@key = "cbCapsLockOnWin" Select el.@value)
    End Sub

End Class
