' Stand-in for the COM object InternetExplorer.Application (SHDocVw): a plain browser stand-in.
' Navigate records the URL (LastUrl and a line in InternetExplorer.log in the app folder) and
' hands it to xdg-open where present.
Option Strict Off
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices

Namespace SHDocVw

    <ComVisible(True), ProgId("InternetExplorer.Application")>
    Public Class InternetExplorer

        ' 最後に開いた URL（実行の確認用）
        Public Shared Property LastUrl As String = ""

        Public Property FullScreen As Boolean
        Public Property MenuBar As Boolean
        Public Property ToolBar As Boolean
        Public Property Visible As Boolean

        Public Sub Navigate(ByVal url As String)
            LastUrl = url
            Try
                File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InternetExplorer.log"),
                                   Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & "Navigate" & vbTab & url & vbCrLf)
            Catch ex As Exception
            End Try
            Dim opener As String = Win32Api.FindOnPath("xdg-open")
            If opener IsNot Nothing Then
                Try
                    Dim psi As New ProcessStartInfo(opener, """" & url & """")
                    psi.UseShellExecute = False
                    Process.Start(psi)
                Catch ex As Exception
                End Try
            End If
        End Sub

    End Class

End Namespace
