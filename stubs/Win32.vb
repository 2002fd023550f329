' Stand-in for the Windows API (kernel32 / user32 / shell32) that PELTANO declares: INI profile
' read/write, Sleep, process wait, FindWindow and ShellExecute, done in managed code.
Option Strict Off
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Text

Public Module Win32Api

    Public Const STILL_ACTIVE As Integer = 259

    Private ReadOnly m_IniLock As New Object
    Private ReadOnly m_SJIS As Encoding = Encoding.GetEncoding(932)

    ' Windows のパスをこの機械のものに（Unix では \ を / に直し、ドライブ名を落とす）。スタブ共通
    Friend Function FixPath(ByVal strPath As String) As String
        If strPath Is Nothing Then Return ""
        If Path.DirectorySeparatorChar <> "/"c Then Return strPath
        strPath = strPath.Replace("\"c, "/"c)
        If strPath.Length >= 2 AndAlso strPath(1) = ":"c AndAlso Char.IsLetter(strPath(0)) Then strPath = strPath.Substring(2)
        Return strPath
    End Function

    '-------------------------------------------------
    '   INI ファイル（ANSI = Shift_JIS、CRLF）
    '-------------------------------------------------
    Private Class IniFile
        Public Lines As New List(Of String)
        Public Enc As Encoding
        Public Bom As Boolean
    End Class

    Private Function IniLoad(ByVal strFile As String) As IniFile
        Dim ini As New IniFile
        ini.Enc = m_SJIS
        If Not File.Exists(strFile) Then Return ini
        Dim b() As Byte = File.ReadAllBytes(strFile)
        Dim start As Integer = 0
        If b.Length >= 3 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF Then
            ini.Enc = New UTF8Encoding(True) : ini.Bom = True : start = 3
        ElseIf b.Length >= 2 AndAlso b(0) = &HFF AndAlso b(1) = &HFE Then
            ini.Enc = New UnicodeEncoding(False, True) : ini.Bom = True : start = 2
        End If
        Dim text As String = ini.Enc.GetString(b, start, b.Length - start)
        text = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        If text.EndsWith(vbLf) Then text = text.Substring(0, text.Length - 1)
        If text.Length > 0 Then ini.Lines.AddRange(text.Split(ChrW(10)))
        Return ini
    End Function

    Private Sub IniSave(ByVal ini As IniFile, ByVal strFile As String)
        Dim sb As New StringBuilder
        For Each s As String In ini.Lines
            sb.Append(s).Append(vbCrLf)
        Next
        Dim body() As Byte = ini.Enc.GetBytes(sb.ToString)
        Using fs As New FileStream(strFile, FileMode.Create, FileAccess.Write)
            If ini.Bom Then
                Dim pre() As Byte = ini.Enc.GetPreamble()
                fs.Write(pre, 0, pre.Length)
            End If
            fs.Write(body, 0, body.Length)
        End Using
    End Sub

    ' "[name]" なら name、それ以外は Nothing
    Private Function SectionOf(ByVal strLine As String) As String
        Dim t As String = strLine.Trim()
        If t.StartsWith("[") Then
            Dim p As Integer = t.IndexOf("]"c)
            If p > 0 Then Return t.Substring(1, p - 1).Trim()
        End If
        Return Nothing
    End Function

    ' "key=value" なら key（コメント行・= の無い行は Nothing）
    Private Function KeyOf(ByVal strLine As String) As String
        Dim t As String = strLine.Trim()
        If t = "" OrElse t.StartsWith(";") Then Return Nothing
        Dim p As Integer = t.IndexOf("="c)
        If p < 0 Then Return Nothing
        Return t.Substring(0, p).Trim()
    End Function

    Private Function ValueOf(ByVal strLine As String) As String
        Dim v As String = strLine.Substring(strLine.IndexOf("="c) + 1).Trim()
        If v.Length >= 2 AndAlso (v(0) = """"c OrElse v(0) = "'"c) AndAlso v(v.Length - 1) = v(0) Then
            v = v.Substring(1, v.Length - 2)
        End If
        Return v
    End Function

    ' セクションの範囲 (見出し行, 次の見出し行) を返す。無ければ -1
    Private Function FindSection(ByVal ini As IniFile, ByVal strApp As String, ByRef iEnd As Integer) As Integer
        For i As Integer = 0 To ini.Lines.Count - 1
            Dim s As String = SectionOf(ini.Lines(i))
            If s IsNot Nothing AndAlso String.Equals(s, strApp.Trim(), StringComparison.OrdinalIgnoreCase) Then
                iEnd = ini.Lines.Count
                For j As Integer = i + 1 To ini.Lines.Count - 1
                    If SectionOf(ini.Lines(j)) IsNot Nothing Then iEnd = j : Exit For
                Next
                Return i
            End If
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal ini As IniFile, ByVal iSec As Integer, ByVal iEnd As Integer, ByVal strKey As String) As Integer
        For i As Integer = iSec + 1 To iEnd - 1
            Dim k As String = KeyOf(ini.Lines(i))
            If k IsNot Nothing AndAlso String.Equals(k, strKey.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ' 名前の一覧（各名前の後に NUL、最後にもう一つ NUL）をバッファに入れる
    Private Function PutList(ByVal names As List(Of String), ByVal sb As StringBuilder, ByVal nSize As Integer) As Integer
        Dim buf As New StringBuilder
        For Each s As String In names
            buf.Append(s).Append(ChrW(0))
        Next
        Dim text As String = buf.ToString()
        If nSize < 2 Then
            If sb IsNot Nothing Then sb.Length = 0
            Return 0
        End If
        Dim cut As Boolean = (text.Length + 1 > nSize)
        If cut Then text = text.Substring(0, nSize - 2) & ChrW(0)
        If sb IsNot Nothing Then
            sb.Length = 0
            sb.Append(text).Append(ChrW(0))
        End If
        Return If(cut, nSize - 2, text.Length)
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim ini As IniFile
        SyncLock m_IniLock
            ' A file name without a folder is taken relative to the current directory here, after
            ' FixPath; Windows looks for such a file in the Windows directory instead.
            ini = IniLoad(FixPath(lpFileName))
        End SyncLock

        ' セクション名一覧
        If lpApplicationName Is Nothing Then
            Dim names As New List(Of String)
            For Each l As String In ini.Lines
                Dim s As String = SectionOf(l)
                If s IsNot Nothing Then names.Add(s)
            Next
            Return PutList(names, lpReturnedString, nSize)
        End If

        Dim iEnd As Integer
        Dim iSec As Integer = FindSection(ini, lpApplicationName, iEnd)

        ' キー名一覧
        If lpKeyName Is Nothing Then
            Dim names As New List(Of String)
            If iSec >= 0 Then
                For i As Integer = iSec + 1 To iEnd - 1
                    Dim k As String = KeyOf(ini.Lines(i))
                    If k IsNot Nothing Then names.Add(k)
                Next
            End If
            Return PutList(names, lpReturnedString, nSize)
        End If

        Dim strValue As String = Nothing
        If iSec >= 0 Then
            Dim iKey As Integer = FindKey(ini, iSec, iEnd, lpKeyName)
            If iKey >= 0 Then strValue = ValueOf(ini.Lines(iKey))
        End If
        If strValue Is Nothing Then strValue = If(lpDefault, "").TrimEnd(" "c)

        If nSize <= 0 Then Return 0
        If strValue.Length > nSize - 1 Then strValue = strValue.Substring(0, nSize - 1)
        If lpReturnedString IsNot Nothing Then
            lpReturnedString.Length = 0
            lpReturnedString.Append(strValue)
        End If
        Return strValue.Length
    End Function

    Public Function GetPrivateProfileInt(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim sb As New StringBuilder(256)
        Dim marker As String = ChrW(1) & "nokey"
        GetPrivateProfileString(lpApplicationName, lpKeyName, marker, sb, 256, lpFileName)
        Dim v As String = sb.ToString()
        If v = marker Then Return nDefault
        ' 先頭の数字部分のみ（atoi 相当、0x は16進）
        v = v.Trim()
        If v.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
            Dim h As Integer = 0
            For Each c As Char In v.Substring(2)
                If Uri.IsHexDigit(c) Then h = h * 16 + Convert.ToInt32(c.ToString(), 16) Else Exit For
            Next
            Return h
        End If
        Dim n As Long = 0
        Dim sign As Integer = 1
        Dim p As Integer = 0
        If p < v.Length AndAlso (v(p) = "-"c OrElse v(p) = "+"c) Then
            If v(p) = "-"c Then sign = -1
            p += 1
        End If
        Do While p < v.Length AndAlso Char.IsDigit(v(p)) AndAlso AscW(v(p)) < 128
            n = n * 10 + (AscW(v(p)) - 48)
            If n > Integer.MaxValue Then Exit Do
            p += 1
        Loop
        Return CInt(Math.Max(Math.Min(sign * n, Integer.MaxValue), Integer.MinValue))
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        ' 全て Nothing はキャッシュのフラッシュ（何もしない）
        If lpApplicationName Is Nothing Then
            ' Returns 1 for the all-Nothing flush call, where Windows documents that this call
            ' always returns FALSE.
            Return If(lpKeyName Is Nothing AndAlso lpString Is Nothing, 1, 0)
        End If
        Dim strFile As String = FixPath(lpFileName)
        Try
            SyncLock m_IniLock
                Dim ini As IniFile = IniLoad(strFile)
                Dim iEnd As Integer
                Dim iSec As Integer = FindSection(ini, lpApplicationName, iEnd)

                If lpKeyName Is Nothing Then
                    ' セクション削除
                    If iSec < 0 Then Return 1
                    ini.Lines.RemoveRange(iSec, iEnd - iSec)
                ElseIf lpString Is Nothing Then
                    ' キー削除
                    If iSec < 0 Then Return 1
                    Dim iKey As Integer = FindKey(ini, iSec, iEnd, lpKeyName)
                    If iKey < 0 Then Return 1
                    ini.Lines.RemoveAt(iKey)
                Else
                    Dim strLine As String = lpKeyName.Trim() & "=" & lpString
                    If iSec < 0 Then
                        ini.Lines.Add("[" & lpApplicationName.Trim() & "]")
                        ini.Lines.Add(strLine)
                    Else
                        Dim iKey As Integer = FindKey(ini, iSec, iEnd, lpKeyName)
                        If iKey >= 0 Then
                            ini.Lines(iKey) = strLine
                        Else
                            ' セクション末尾（後ろの空行の手前）に追加
                            Dim iAt As Integer = iEnd
                            Do While iAt - 1 > iSec AndAlso ini.Lines(iAt - 1).Trim() = ""
                                iAt -= 1
                            Loop
                            ini.Lines.Insert(iAt, strLine)
                        End If
                    End If
                End If
                IniSave(ini, strFile)
            End SyncLock
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' 結果は "k=v" NUL "k=v" NUL NUL。渡されたバッファの残りはそのまま残す
    Public Function GetPrivateProfileSection(ByVal lpAppName As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim ini As IniFile
        SyncLock m_IniLock
            ini = IniLoad(FixPath(lpFileName))
        End SyncLock
        Dim entries As New List(Of String)
        Dim iEnd As Integer
        Dim iSec As Integer = If(lpAppName Is Nothing, -1, FindSection(ini, lpAppName, iEnd))
        If iSec >= 0 Then
            For i As Integer = iSec + 1 To iEnd - 1
                Dim k As String = KeyOf(ini.Lines(i))
                If k IsNot Nothing Then entries.Add(k & "=" & ValueOf(ini.Lines(i)))
            Next
        End If
        Dim sb As New StringBuilder
        Dim nRet As Integer = PutList(entries, sb, nSize)
        Dim text As String = sb.ToString()
        If entries.Count = 0 AndAlso nSize >= 2 Then text = ChrW(0) & ChrW(0) : nRet = 0
        Dim old As String = If(lpReturnedString, "")
        If old.Length > text.Length Then text &= old.Substring(text.Length)
        lpReturnedString = text
        Return nRet
    End Function

    '-------------------------------------------------
    '   Sleep
    '-------------------------------------------------
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    '-------------------------------------------------
    '   プロセス待ち（ハンドルは Process を引く番号）
    '-------------------------------------------------
    Private ReadOnly m_Handles As New Dictionary(Of Integer, Process)
    Private m_NextHandle As Integer = 1000

    ''' <summary>
    ''' dwDesiredAccess and bInheritHandle are ignored, so no access check can fail as it can in
    ''' Windows. Handles are counters from 1004 upward in steps of 4, known only to
    ''' GetExitCodeProcess and CloseHandle here.
    ''' </summary>
    Public Function OpenProcess(ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
        Try
            Dim p As Process = Process.GetProcessById(dwProcessId)
            SyncLock m_Handles
                m_NextHandle += 4
                m_Handles(m_NextHandle) = p
                Return m_NextHandle
            End SyncLock
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GetExitCodeProcess(ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
        Dim p As Process = Nothing
        SyncLock m_Handles
            If Not m_Handles.TryGetValue(hProcess, p) Then Return 0
        End SyncLock
        Try
            p.Refresh()
            If Not p.HasExited Then
                lpExitCode = STILL_ACTIVE
            Else
                ' If the exit code cannot be read, here or in the outer Catch, 0 is reported with
                ' a success result. On Windows, an open handle keeps the real exit code readable.
                Try
                    lpExitCode = p.ExitCode
                Catch ex As Exception
                    lpExitCode = 0
                End Try
            End If
            Return 1
        Catch ex As Exception
            ' 既に終わって回収されたプロセス
            lpExitCode = 0
            Return 1
        End Try
    End Function

    Public Function CloseHandle(ByVal hObject As Integer) As Integer
        Dim p As Process = Nothing
        SyncLock m_Handles
            ' Only handles issued by OpenProcess here are known; CloseHandle on any other handle
            ' returns 0, whereas Windows closes any valid kernel handle.
            If Not m_Handles.TryGetValue(hObject, p) Then Return 0
            m_Handles.Remove(hObject)
        End SyncLock
        p.Dispose()
        Return 1
    End Function

    '-------------------------------------------------
    '   FindWindow: このプロセスの開いているフォームをタイトルで探す
    '-------------------------------------------------
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        ' lpClassName is ignored, and only this process's open forms are searched, by exact title.
        ' Windows FindWindow searches the top-level windows of every process, matches the class
        ' name, and with a Nothing title matches on class alone.
        If lpWindowName Is Nothing Then Return 0
        For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If f.Text = lpWindowName Then Return f.Handle.ToInt32()
        Next
        Return 0
    End Function

    '-------------------------------------------------
    '   ShellExecute: 関連付けで開く（xdg-open があればそれに渡す）
    '-------------------------------------------------
    Public Function ShellExecute(ByVal hwnd As Integer, ByRef lpOperation As String, ByRef lpFile As String, ByRef lpParameters As String, ByRef lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Const SE_ERR_FNF As Integer = 2
        Const SE_ERR_NOASSOC As Integer = 31
        ' lpOperation and nShowCmd are ignored, so a verb such as print still just opens the file;
        ' on the xdg-open path lpParameters is dropped too. Success returns 42, a value above 32
        ' as Windows promises for success.
        If String.IsNullOrEmpty(lpFile) Then Return SE_ERR_FNF
        Dim strFile As String = lpFile
        Dim isUrl As Boolean = strFile.Contains("://")
        If Not isUrl Then
            strFile = FixPath(strFile)
            If Not String.IsNullOrEmpty(lpDirectory) AndAlso Not Path.IsPathRooted(strFile) Then
                strFile = Path.Combine(FixPath(lpDirectory), strFile)
            End If
            If Not File.Exists(strFile) AndAlso Not Directory.Exists(strFile) Then Return SE_ERR_FNF
        End If
        Try
            Dim psi As ProcessStartInfo
            Dim opener As String = FindOnPath("xdg-open")
            If opener IsNot Nothing Then
                psi = New ProcessStartInfo(opener, """" & strFile & """")
                psi.UseShellExecute = False
            ElseIf Path.DirectorySeparatorChar = "\"c Then
                psi = New ProcessStartInfo(strFile, If(lpParameters, ""))
                psi.UseShellExecute = True
            Else
                Return SE_ERR_NOASSOC
            End If
            If Not String.IsNullOrEmpty(lpDirectory) Then psi.WorkingDirectory = FixPath(lpDirectory)
            Process.Start(psi)
            Return 42
        Catch ex As Exception
            Return SE_ERR_NOASSOC
        End Try
    End Function

    ' PATH 上のプログラム（無ければ Nothing）
    Friend Function FindOnPath(ByVal strName As String) As String
        Dim pathVar As String = Environment.GetEnvironmentVariable("PATH")
        If pathVar Is Nothing Then Return Nothing
        For Each d As String In pathVar.Split(Path.PathSeparator)
            If d = "" Then Continue For
            Dim f As String = Path.Combine(d, strName)
            If File.Exists(f) Then Return f
        Next
        Return Nothing
    End Function

End Module
