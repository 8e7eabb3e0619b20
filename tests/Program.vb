Imports System.Collections.Concurrent, System.Runtime.ExceptionServices
Imports Xunit.Runners

''' <summary>
''' Runs the tests in this process, so that the program's config file is this exe's, and lends
''' them the main thread for window work: the program does all of it on one thread, and the
''' default PreferencesForm and the starter's mutex belong to the thread that makes them.
''' </summary>
Module Program
    Private ReadOnly UiWork As New BlockingCollection(Of Action)

    Sub OnUiThread(Work As Action)
        Dim Failure As ExceptionDispatchInfo = Nothing
        Using Done As New Threading.ManualResetEventSlim()
            UiWork.Add(Sub()
                           Try
                               Work()
                           Catch ex As Exception
                               Failure = ExceptionDispatchInfo.Capture(ex)
                           End Try
                           Done.Set()
                       End Sub)
            Done.Wait()
        End Using
        Failure?.Throw()
    End Sub

    ''' <summary>
    ''' The program's own PreferencesForm, which it makes for the thread that asks.
    ''' </summary>
    Function DefaultPreferences() As PreferencesForm
        Return Global.SmartCapsLock.My.MyProject.Forms.PreferencesForm
    End Function

    ''' <summary>
    ''' The values written for Key in the config file.
    ''' </summary>
    Function SavedValues(Key As String) As IEnumerable(Of String)
        Return From el In XDocument.Load(Common.AppExePath & ".config").<configuration>.<appSettings>.<add>
               Where el.@key = Key Select el.@value
    End Function

    <STAThread>
    Function Main() As Integer
        ' Each run starts from the config file as the program ships it.
        Dim ConfigPath As String = Application.ExecutablePath & ".config"
        Dim Config As XDocument = XDocument.Load(ConfigPath)
        Config.<configuration>.<appSettings>.<add>.Remove()
        Config.Save(ConfigPath)

        Dim Failed, Errors As Integer
        Dim Runner = AssemblyRunner.WithoutAppDomain(GetType(Program).Assembly.Location)
        Runner.OnTestFailed = Sub(i) Console.WriteLine($"FAIL {i.TestDisplayName}: {i.ExceptionMessage}{vbLf}{i.ExceptionStackTrace}")
        Runner.OnErrorMessage = Sub(i)
                                    Errors += 1
                                    Console.WriteLine($"ERROR {i.ExceptionMessage}{vbLf}{i.ExceptionStackTrace}")
                                End Sub
        Runner.OnExecutionComplete = Sub(i)
                                         Failed = i.TestsFailed
                                         Console.WriteLine($"{i.TotalTests - i.TestsFailed - i.TestsSkipped} passed, {i.TestsFailed} failed")
                                         UiWork.CompleteAdding()
                                     End Sub
        Runner.Start(parallel:=False)
        For Each Work In UiWork.GetConsumingEnumerable()
            Work()
        Next
        Return Failed + Errors
    End Function
End Module
