' Loads one XML config file when the module is first used and serves string and integer settings
' from its appSettings add elements by key. Edits change only the in-memory document until
' SaveSettings writes it back to the same path. The path is the executable's own .config, else an
' app-named .config beside it; if neither exists, the process exits.
Imports System.IO, System.Xml.Linq, System.Xml.XPath
Imports System.Environment.SpecialFolder

Module Settings
    ''' <summary>
    ''' Field initializers run in order, so the path is resolved before ConfigXML loads it.
    ''' </summary>
    Private ReadOnly ConfigXMLPath As String = GetConfigXMLPath()
    Private ReadOnly ConfigXML As XDocument = XDocument.Load(ConfigXMLPath)

    Function GetConfigXMLPath() As String
        Dim path As String = Common.AppExePath & ".config"
        If Not File.Exists(path) Then
            path = IO.Path.Combine(IO.Path.GetDirectoryName(Common.AppExePath),
                                Common.APP_NAME & ".config")
        End If
        If Not File.Exists(path) Then
            MessageBox.Show($"{IO.Path.GetFileName(Common.AppExePath)}.config " &
                            $"file is missing! Please download {Common.APP_NAME} " &
                            "again from lantevan.com")
            Environment.Exit(1)
        End If
        Return path
    End Function

    Property Setting(Key As String, Optional DefaultValue As String = Nothing) As String
        Get
            ' With duplicate keys, the first match wins.
            For Each el In ConfigXML.<configuration>.<appSettings>.<add>
                If el.@key = Key Then Return el.@value
            Next
            Return DefaultValue
        End Get
        Set(Value As String)
            For Each el In ConfigXML.<configuration>.<appSettings>.<add>
                If el.@key = Key Then
                    el.@value = Value
                    Return
                End If
            Next
            ' An unknown key is appended to the first appSettings element.
            ConfigXML.<configuration>.<appSettings>(0).Add(<add key=<%= Key %> value=<%= Value %>/>)
        End Set
    End Property

    Property IntegerSetting(Key As String, Optional DefaultValue As Integer = Nothing) As Integer
        Get
            ' The default goes through as text and is parsed back, so a stored non-integer value
            ' makes CInt throw; the default of Nothing gives 0.
            Return CInt(Setting(Key, CStr(DefaultValue)))
        End Get
        Set(Value As Integer)
            Setting(Key) = CStr(Value)
        End Set
    End Property

    Sub SaveSettings()
        ConfigXML.Save(ConfigXMLPath)
    End Sub

End Module
