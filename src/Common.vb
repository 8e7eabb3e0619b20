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

End Module
