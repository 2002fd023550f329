' Lets the user choose, for six download targets, between a first and a second option, and saves
' each choice to N_DensoEx.ini in the application folder. On load, the form reads each section's
' flag and selects the matching option button. On Run, each choice is written back as "1" or "0"
' in a fixed order: KAA01, NKA01, NCA01, NSA01, NBA01, NPA01. After each successful write, the
' matching entry of the shared g_tblDownloadSoft table (indexes 1 to 6) is updated, so the
' in-memory table follows the file. The first failed write stops the sequence.
Option Strict Off
Option Explicit On

Imports System.Text

Friend Class NAAG61

    ''' <summary>
    ''' Reads six flags from the same ini file and turns each into an option button state. A missing
    ''' file, section or key behaves like any value other than "1".
    ''' </summary>
    Private Sub NAAG61_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim strMessage As String = ""
        Dim strKAA01DownloadUse As String
        Dim strNKA01DownloadUse As String
        Dim strNCA01DownloadUse As String

        Dim strNSA01DownloadUse As String

        Dim strNBA01DownloadUse As String
        ' One buffer is reused for every read, and its Capacity is passed as the size limit. Each
        ' read overwrites the buffer, so its text is taken right after each call.
        Dim strBuf As StringBuilder = New StringBuilder(512)
        Dim retINIValue As String = String.Empty

        ' Centres the form on the primary screen. For example, a 1920-pixel-wide screen and a
        ' 600-pixel form give Left = 660. With Option Strict Off, the Double result of / is
        ' converted to Integer on assignment.
        Try

            'フォームの起動位置をセンタリングする
            Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
            'メインIniファイルから情報を取得する
            GetPrivateProfileString("KAA01 Information", "DownloadUse", "", strBuf, strBuf.Capacity, My.Application.Info.DirectoryPath & "\N_DensoEx.ini")
            ' The empty-string default is what comes back when the key is absent, so a fresh
            ' install selects the second option.
            strKAA01DownloadUse = NullTrim(strBuf.ToString)

            ' Only the exact text "1" selects the first option. "0", "", "01" or " 1" all select
            ' the second.
            If strKAA01DownloadUse = "1" Then
                optKAA01_1.Checked = True
            Else
                optKAA01_2.Checked = True
            End If

            GetPrivateProfileString("NKA01 Information", "DownloadUse", "", strBuf, strBuf.Capacity, My.Application.Info.DirectoryPath & "\N_DensoEx.ini")
            strNKA01DownloadUse = NullTrim(strBuf.ToString)

            If strNKA01DownloadUse = "1" Then
                optNKA01_1.Checked = True
            Else
                optNKA01_2.Checked = True
            End If

            GetPrivateProfileString("NCA01 Information", "DownloadUse", "", strBuf, strBuf.Capacity, My.Application.Info.DirectoryPath & "\N_DensoEx.ini")
            strNCA01DownloadUse = NullTrim(strBuf.ToString)

            If strNCA01DownloadUse = "1" Then
                optNCA01_1.Checked = True
            Else
                optNCA01_2.Checked = True
            End If

            GetPrivateProfileString("NSA01 Information", "DownloadUse", "", strBuf, strBuf.Capacity, My.Application.Info.DirectoryPath & "\N_DensoEx.ini")
            strNSA01DownloadUse = NullTrim(strBuf.ToString)

            If strNSA01DownloadUse = "1" Then
                optNSA01_1.Checked = True
            Else
                optNSA01_2.Checked = True
            End If

            GetPrivateProfileString("NBA01 Information", "DownloadUse", "", strBuf, strBuf.Capacity, My.Application.Info.DirectoryPath & "\N_DensoEx.ini")
            strNBA01DownloadUse = NullTrim(strBuf.ToString)

            If strNBA01DownloadUse = "1" Then
                optNBA01_1.Checked = True
            Else
                optNBA01_2.Checked = True
            End If

            'メインIniファイルから情報を取得する
            GetPrivateProfileString("NPA01 Information", "DownloadUse1", "", strBuf, strBuf.Capacity, My.Application.Info.DirectoryPath & "\N_DensoEx.ini")
            ' NPA01 is read from the key DownloadUse1, not DownloadUse. The save in cmdGoRun_Click
            ' writes to that same key.
            retINIValue = NullTrim(strBuf.ToString)

            If retINIValue = "1" Then
                optNPA01_1.Checked = True
            Else
                optNPA01_2.Checked = True
            End If

        Catch ex As Exception

            ' Inside a Catch block VB fills the Err object, so its number and description describe
            ' the exception. The form stays open with whatever options were set before the
            ' failure.
            strMessage = "NAAG61(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf _
                    & " Code=" & Err.Number & vbCrLf _
                    & " Reason=" & Err.Description

            MsgBox(strMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub

        End Try

    End Sub

    Private Sub NAAG61_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        'フォームを再アクティブ

    End Sub

    ''' <summary>
    ''' Closes the form without writing anything. Option changes that were not saved with Run are
    ''' lost.
    ''' </summary>
    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the six choices one section at a time, with the same pattern each time. It builds "1"
    ''' or "0", writes it, checks the Win32 return value, and only then updates the
    ''' g_tblDownloadSoft entry.
    ''' </summary>
    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click

        Dim intRtn As Integer
        Dim strMessage As String
        Dim strKAA01DownloadUse As String
        Dim strNKA01DownloadUse As String
        Dim strNCA01DownloadUse As String

        Dim strNSA01DownloadUse As String

        Dim strNBA01DownloadUse As String
        Dim retINIValue As String = String.Empty

        Try

            'KAAiNIファイル書き込み

            If optKAA01_1.Checked Then
                ' The file only ever receives "1" or "0" from this form. This matches the "1" test
                ' used in NAAG61_Load.
                strKAA01DownloadUse = "1"
            Else
                strKAA01DownloadUse = "0"
            End If

            ' WritePrivateProfileString returns 0 when the write fails. It creates the section and
            ' key if they are not there yet.
            intRtn = WritePrivateProfileString _
                    ("KAA01 Information" _
                    , "DownloadUse" _
                    , strKAA01DownloadUse _
                    , My.Application.Info.DirectoryPath & "\N_DensoEx.ini")

            ' On failure, the method exits at once. Sections written earlier in this click stay
            ' written and their table entries stay updated. Later sections keep their old file and
            ' table values.
            If intRtn = 0 Then
                strMessage = "伝送通信ソフト拡張iniファイルの書き込みに失敗しました。" & vbCrLf & vbCrLf _
                        & " Code=-1" & vbCrLf _
                        & " Reason=N_DensoEx.iniファイルに書き込みができません。"

                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If optKAA01_1.Checked Then
                    ' Table indexes follow the save order: 1 KAA01, 2 NKA01, 3 NCA01, 4 NSA01, 5
                    ' NBA01, 6 NPA01. The entry is set only after its write has succeeded.
                    g_tblDownloadSoft(1).strDownloadUse = "1"
                Else
                    g_tblDownloadSoft(1).strDownloadUse = "0"
                End If
            End If

            'NKA01iniファイル書き込み

            If optNKA01_1.Checked Then
                strNKA01DownloadUse = "1"
            Else
                strNKA01DownloadUse = "0"
            End If

            intRtn = WritePrivateProfileString _
                    ("NKA01 Information" _
                    , "DownloadUse" _
                    , strNKA01DownloadUse _
                    , My.Application.Info.DirectoryPath & "\N_DensoEx.ini")

            If intRtn = 0 Then
                strMessage = "伝送通信ソフト拡張iniファイルの書き込みに失敗しました。" & vbCrLf & vbCrLf _
                        & " Code=-1" & vbCrLf _
                        & " Reason=N_DensoEx.iniファイルに書き込みができません。"

                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If optNKA01_1.Checked Then
                    g_tblDownloadSoft(2).strDownloadUse = "1"
                Else
                    g_tblDownloadSoft(2).strDownloadUse = "0"
                End If
            End If

            'NCA01iniファイル書き込み

            If optNCA01_1.Checked Then
                strNCA01DownloadUse = "1"
            Else
                strNCA01DownloadUse = "0"
            End If

            intRtn = WritePrivateProfileString _
                    ("NCA01 Information" _
                    , "DownloadUse" _
                    , strNCA01DownloadUse _
                    , My.Application.Info.DirectoryPath & "\N_DensoEx.ini")

            If intRtn = 0 Then
                strMessage = "伝送通信ソフト拡張iniファイルの書き込みに失敗しました。" & vbCrLf & vbCrLf _
                        & " Code=-1" & vbCrLf _
                        & " Reason=N_DensoEx.iniファイルに書き込みができません。"

                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If optNCA01_1.Checked Then
                    g_tblDownloadSoft(3).strDownloadUse = "1"
                Else
                    g_tblDownloadSoft(3).strDownloadUse = "0"
                End If
            End If

            'NSA01iniファイル書き込み

            If optNSA01_1.Checked Then
                strNSA01DownloadUse = "1"
            Else
                strNSA01DownloadUse = "0"
            End If

            intRtn = WritePrivateProfileString _
                    ("NSA01 Information" _
                    , "DownloadUse" _
                    , strNSA01DownloadUse _
                    , My.Application.Info.DirectoryPath & "\N_DensoEx.ini")

            If intRtn = 0 Then
                strMessage = "伝送通信ソフト拡張iniファイルの書き込みに失敗しました。" & vbCrLf & vbCrLf _
                        & " Code=-1" & vbCrLf _
                        & " Reason=N_DensoEx.iniファイルに書き込みができません。"

                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If optNSA01_1.Checked Then
                    g_tblDownloadSoft(4).strDownloadUse = "1"
                Else
                    g_tblDownloadSoft(4).strDownloadUse = "0"
                End If
            End If

            'NBA01iniファイル書き込み

            If optNBA01_1.Checked Then
                strNBA01DownloadUse = "1"
            Else
                strNBA01DownloadUse = "0"
            End If

            intRtn = WritePrivateProfileString _
                    ("NBA01 Information" _
                    , "DownloadUse" _
                    , strNBA01DownloadUse _
                    , My.Application.Info.DirectoryPath & "\N_DensoEx.ini")

            If intRtn = 0 Then
                strMessage = "伝送通信ソフト拡張iniファイルの書き込みに失敗しました。" & vbCrLf & vbCrLf _
                        & " Code=-1" & vbCrLf _
                        & " Reason=N_DensoEx.iniファイルに書き込みができません。"

                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If optNBA01_1.Checked Then
                    g_tblDownloadSoft(5).strDownloadUse = "1"
                Else
                    g_tblDownloadSoft(5).strDownloadUse = "0"
                End If
            End If

            'NPA01iniファイル書き込み
            If optNPA01_1.Checked Then
                retINIValue = "1"
            Else
                retINIValue = "0"
            End If

            ' As in the load, NPA01 uses the key DownloadUse1. Writing it under DownloadUse would
            ' leave the value the form reads unchanged.
            intRtn = WritePrivateProfileString _
                    ("NPA01 Information" _
                    , "DownloadUse1" _
                    , retINIValue _
                    , My.Application.Info.DirectoryPath & "\N_DensoEx.ini")

            If intRtn = 0 Then
                strMessage = "伝送通信ソフト拡張iniファイルの書き込みに失敗しました。" & vbCrLf & vbCrLf _
                        & " Code=-1" & vbCrLf _
                        & " Reason=N_DensoEx.iniファイルに書き込みができません。" & vbCrLf
                MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If optNPA01_1.Checked Then
                    ' Index 6 is the last entry this form updates. It is kept in step with the
                    ' DownloadUse1 key, not a DownloadUse key.
                    g_tblDownloadSoft(6).strDownloadUse = "1"
                Else
                    g_tblDownloadSoft(6).strDownloadUse = "0"
                End If
            End If

            ' Reached only when all six writes returned non-zero.
            strMessage = "選択されたプログラム更新選択情報を正しく設定しました。"
            MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)

            ' The form closes only on full success. After a write failure or an exception, the
            ' user stays on the form and can retry.
            Me.Close()

        Catch ex As Exception

            ' Turns the form and the Run button back on so the user can try again after an
            ' unexpected exception. Writes already made before the exception are not undone.
            Me.Enabled = True
            Me.cmdGoRun.Enabled = True

            strMessage = "NAAG61(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf _
                    & " Code=" & Err.Number & vbCrLf _
                    & " Reason=" & Err.Description

            MsgBox(strMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub

        End Try

    End Sub

End Class
