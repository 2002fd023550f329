Imports System.IO

' テスト共通: アプリフォルダ（PELTANO.exe の隣）に新しいデータベースを作り、起動処理と同じ順で
' INI と DB を開く。
Public Module TestEnv

    Public ReadOnly Property AppDir As String
        Get
            Return My.Application.Info.DirectoryPath
        End Get
    End Property

    ' データベースを作り直し、Main と同じ順で設定を読み込む
    Public Sub FreshStart()
        If NAAP01.g_objADOCn IsNot Nothing Then
            Try
                NAAP01.g_objADOCn.Close()
            Catch
            End Try
        End If
        For Each f In Directory.GetFiles(AppDir, "*.db")
            File.Delete(f)
        Next
        Dim lngErr As Integer, strMsg As String = ""
        Assert.IsTrue(NAAP01.NAAP01_ReadIni(AppDir & "\N_Denso.ini", lngErr, strMsg), strMsg)
        Assert.IsTrue(NAAP01.NAAP01_ReadExIni(AppDir & "\N_DensoEx.ini", lngErr, strMsg), strMsg)
        NAAP01.NAAP01_JoutaiKbn_Set()
        NAAP01.g_objADOCn = New ADODB.Connection
        NAAP01.g_objADOCn.Open("DSN=N_DensoDB")
    End Sub

    ' NAAG91 の追加と同じ呼び出しでユーザを登録し、Main と同じく g_UserIdTbl を読み直す
    Public Sub AddUser(ByVal strUserID As String, Optional ByVal strPassword As String = "pass1234")
        Dim lngErr As Integer, strMsg As String = ""
        NAAP01.g_lngNAAG91_SW = 1
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserName_Update(strUserID, strPassword, "", "mail.hoken.01.kokuho", "mail.hoken.01.kokuho",
            "transmits", "hoken.01.kokuho", "info_hanyos", "hoken.01.kokuho", 0, "", lngErr, strMsg, "1", "1", 15, "0", "25", "110", "0", "127.0.0.1"), strMsg)
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserID_Get(lngErr, strMsg), strMsg)
    End Sub

End Module
