Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' テスト共通: アプリフォルダ（PELTANO.exe の隣）に新しいデータベースを作り、起動処理と同じ順で
' INI と DB を開く。
Public Module TestEnv

    ''' <summary>
    ''' Every INI, database and Download path in the tests is built from this folder, so all
    ''' fixtures read and write beside the program files.
    ''' </summary>
    Public ReadOnly Property AppDir As String
        Get
            Return My.Application.Info.DirectoryPath
        End Get
    End Property

    ' データベースを作り直し、Main と同じ順で設定を読み込む
    Public Sub FreshStart()
        ' The old connection is closed first so the .db files are not held open when they are
        ' deleted, and any error from Close is ignored so that an already closed or broken
        ' connection does not stop the reset.
        If NAAP01.g_objADOCn IsNot Nothing Then
            Try
                NAAP01.g_objADOCn.Close()
            Catch
            End Try
        End If
        ' Removing every .db file in the folder means the DSN opened below finds no database left
        ' over from an earlier test.
        For Each f In Directory.GetFiles(AppDir, "*.db")
            File.Delete(f)
        Next
        Dim lngErr As Integer, strMsg As String = ""
        ' The strMsg text from each read becomes the assertion message, so a failed read shows its
        ' own error. The extended INI is read after the main INI, the state setup runs after both,
        ' and the connection is opened last.
        Assert.IsTrue(NAAP01.NAAP01_ReadIni(AppDir & "\N_Denso.ini", lngErr, strMsg), strMsg)
        Assert.IsTrue(NAAP01.NAAP01_ReadExIni(AppDir & "\N_DensoEx.ini", lngErr, strMsg), strMsg)
        NAAP01.NAAP01_JoutaiKbn_Set()
        ' A new Connection object replaces the global one on each call, so no two tests share a
        ' connection.
        NAAP01.g_objADOCn = New ADODB.Connection
        NAAP01.g_objADOCn.Open("DSN=N_DensoDB")
    End Sub

    ' NAAG91 の追加と同じ呼び出しでユーザを登録し、Main と同じく g_UserIdTbl を読み直す
    Public Sub AddUser(ByVal strUserID As String, Optional ByVal strPassword As String = "pass1234")
        Dim lngErr As Integer, strMsg As String = ""
        NAAP01.g_lngNAAG91_SW = 1
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserName_Update(strUserID, strPassword, "", "mail.hoken.01.kokuho", "mail.hoken.01.kokuho",
            "transmits", "hoken.01.kokuho", "info_hanyos", "hoken.01.kokuho", 0, "", lngErr, strMsg, "1", "1", 15, "0", "25", "110", "0", "127.0.0.1"), strMsg)
        ' The user table is read again after the insert so that code reading g_UserIdTbl sees the
        ' new user.
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserID_Get(lngErr, strMsg), strMsg)
    End Sub

    ' プログラムの既定のフォームインスタンス（My.Forms: NAAG00 や NAAG40 が使うもの）
    Public ReadOnly Property Forms As Object
        Get
            ' The value is typed as Object, so callers such as Forms.NAAG00 are resolved by late
            ' binding at run time.
            Return Global.PELTANO.My.MyProject.Forms
        End Get
    End Property

    ' 画面のイベント処理（Private のハンドラ）を呼ぶ
    Public Sub CallHandler(ByVal frm As Object, ByVal strHandler As String)
        ' The handler is found by name among public and non-public instance methods and called
        ' with the form as sender and EventArgs.Empty. A misspelled name makes GetMethod return
        ' Nothing, and the Invoke call then throws NullReferenceException.
        frm.GetType().GetMethod(strHandler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

End Module

' メッセージボックスの自動応答: 表示されたもの（Mono の MessageBoxForm）の本文を記録し、Answer で閉じる
Public Class MsgBoxAnswerer
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly m_Answer As DialogResult
    ''' <summary>
    ''' A Windows Forms timer ticks only while a message loop is running, as it is while a modal box
    ''' waits. That is why it can answer boxes shown during PerformClick.
    ''' </summary>
    Private WithEvents m_Timer As New Timer With {.Interval = 50}

    Public Sub New(ByVal answer As DialogResult)
        m_Answer = answer
        ' The timer starts here, so the answerer must exist before the code that shows a box runs.
        m_Timer.Start()
    End Sub

    Public ReadOnly Property All As String
        Get
            ' For example, boxes reading "A" and then "B" give "A|B". If no box was shown, the
            ' result is an empty string.
            Return String.Join("|", Texts)
        End Get
    End Property

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        ' The open forms are copied to a list first because closing a box changes
        ' Application.OpenForms during the loop.
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' A box that has already been given a result but is still visible is skipped, so each
            ' box is recorded only once.
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible AndAlso box.DialogResult = DialogResult.None Then
                Texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                ' Setting DialogResult on a modal form closes it, and the code that showed the box
                ' receives m_Answer.
                box.DialogResult = m_Answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' After disposal the timer stops, and any later box is left unanswered.
        m_Timer.Dispose()
    End Sub
End Class
