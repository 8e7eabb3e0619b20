Imports System.Diagnostics, System.ComponentModel, System.Runtime.InteropServices

Module Common
    Friend Const APP_NAME As String = "SmartCapsLock"
    Friend Const APP_VERSION As String = "1.2"
    Friend Const DRADERIX_LINK As String = "http://www.lantevan.com/"

    Friend ReadOnly AppExePath As String = Application.ExecutablePath

    ''' <summary>
    ''' If the default handler fails, Internet Explorer is tried. A second failure is ignored.
    ''' </summary>
    Public Sub OpenURL(URL As String)
        Try
            Process.Start(URL)
        Catch Win32Ex As Win32Exception
            Try
                Process.Start("iexplore", URL)
            Catch Ex2 As Win32Exception
            End Try
        End Try
    End Sub

    Public Function GetLastError() As String
        ' Must follow the failing native call directly, or another call may replace the error
        ' code.
        Return New Win32Exception(Marshal.GetLastWin32Error()).Message
    End Function

    Public Sub PopupError(Message As String)
        MessageBox.Show(Message, APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' CaseOption is an index into PreferencesForm.CaseOptions. Capitalized Case starts a word
    ''' after anything but a letter, digit or apostrophe; Sentence Case starts a sentence at the
    ''' beginning and after ".", "!" or "?".
    ''' </summary>
    Public Function ConvertStringCase(Text As String, CaseOption As Integer) As String
        Select Case CaseOption
            Case 1 ' Reverse Case
                Return New String(Text.Select(Function(c) If(Char.IsUpper(c), Char.ToLower(c), Char.ToUpper(c))).ToArray())
            Case 2 ' Upper Case
                Return Text.ToUpper()
            Case 3 ' Lower Case
                Return Text.ToLower()
            Case 4, 5 ' Capitalized Case, Sentence Case
                Dim Chars() As Char = Text.ToLower().ToCharArray()
                Dim AtStart As Boolean = True
                For i = 0 To Chars.Length - 1
                    If Char.IsLetterOrDigit(Chars(i)) Then
                        If AtStart Then Chars(i) = Char.ToUpper(Chars(i))
                        AtStart = False
                    ElseIf CaseOption = 4 Then
                        AtStart = Chars(i) <> "'"c
                    ElseIf ".!?".Contains(Chars(i)) Then
                        AtStart = True
                    End If
                Next
                Return New String(Chars)
            Case Else ' Do Nothing
                Return Text
        End Select
    End Function

End Module
