''' <summary>
''' Runs Starter.Main's message loop on the UI thread. A one-shot 100 ms timer changes a picker,
''' then ends the loop. The config file must then hold that choice.
''' </summary>
Public Class StarterTests

    <Fact>
    Sub ExitSavesTheChoicesMadeInTheWindow()
        OnUiThread(
            Sub()
                Dim Later As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler Later.Tick,
                    Sub()
                        Later.Dispose()
                        DefaultPreferences().cbCapsLockOnWin.SelectedIndex = 3
                        ' What the "Exit SmartCapsLock" menu item does.
                        Application.Exit()
                    End Sub
                Starter.Main()
            End Sub)
        Assert.Equal({"3"}, SavedValues("cbCapsLockOnWin"))
    End Sub

End Class
