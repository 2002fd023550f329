Imports System.IO

' 起動・ログイン・設定・ユーザ情報
<TestFixture>
Public Class StartTests

    ''' <summary>
    ''' Gives only a fresh environment; each test adds and logs in users itself.
    ''' </summary>
    <SetUp>
    Public Sub SetUp()
        FreshStart()
    End Sub

    <Test>
    Public Sub ReadIni_ShippedFiles_PointAtThisMachine()
        ' Checks values already loaded when the test starts; nothing is read here.
        Assert.AreEqual(25, NAAP01.g_lngSmtpPortNo)
        Assert.AreEqual(110, NAAP01.g_lngPopPortNo)
        Assert.AreEqual("PELTANO", NAAP01.g_tblDownloadSoft(0).strRegistryPath)
    End Sub

    <Test>
    Public Sub Login_WrongPasswordRefused_RightOneSetsSession()
        AddUser("S00001234567")
        ' Cleared first, so the failed login is shown to leave the flag false rather than
        ' inheriting it.
        NAAP01.g_LoginIn = False
        Assert.IsFalse(NAAGIN.NAAGIN_Login(0, "wrong"))
        Assert.IsFalse(NAAP01.g_LoginIn)
        Assert.IsTrue(NAAGIN.NAAGIN_Login(0, "pass1234"))
        Assert.IsTrue(NAAP01.g_LoginIn)
        ' Index 0 is the user just added. The owner number is the first ten characters of the ID,
        ' so "S00001234567" gives "S000123456".
        Assert.AreEqual("S000123456", NAAP01.g_strOwnNo)
        Assert.AreEqual("7", NAAP01.g_strOwnNoSeq)
        Assert.AreEqual("127.0.0.1", NAAP01.g_strConnIpAddr)
        Assert.AreEqual(110, NAAP01.g_lng_PopPortNo)
        Assert.IsFalse(NAAP01.g_IsNumUser)
    End Sub

    <Test>
    Public Sub UserNameUpdate_AddEditDelete()
        Dim lngErr As Integer, strMsg As String = ""
        AddUser("H00001234567")
        Assert.AreEqual("H00001234567", NAAP01.g_UserIdTbl(0).strTblUserID)
        ' The switch picks the update mode. With 2, the call is expected to change the password
        ' and encryption flag, read back through UserID_Get; with 3 below, the entry is expected
        ' to be cleared.
        NAAP01.g_lngNAAG91_SW = 2
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserName_Update("H00001234567", "newpass", "", "s", "p", "k", "d", "n", "nd", 1, "enc", lngErr, strMsg,
            "1", "1", 15, "0", "25", "110", "0", "127.0.0.1"), strMsg)
        NAAP01.NAAP01_N2010_UserID_Get(lngErr, strMsg)
        Assert.AreEqual("newpass", NAAP01.g_UserIdTbl(0).strTblUserPassword)
        Assert.AreEqual(1, NAAP01.g_UserIdTbl(0).lngTblEncSW)
        NAAP01.g_lngNAAG91_SW = 3
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserName_Update("H00001234567", "", "", "", "", "", "", "", "", 0, "", lngErr, strMsg,
            "1", "", 0, "", "", "", "", ""), strMsg)
        NAAP01.NAAP01_N2010_UserID_Get(lngErr, strMsg)
        Assert.IsTrue(String.IsNullOrEmpty(NAAP01.g_UserIdTbl(0).strTblUserID))
    End Sub

    <Test>
    Public Sub KakuNoGet_NumbersFromOwnNoSeqYearAndDay()
        Dim strKakuNo As String = "", lngErr As Integer, strMsg As String = ""
        AddUser("S00001234567")
        NAAGIN.NAAGIN_Login(0, "pass1234")
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Get(strKakuNo, lngErr, strMsg), strMsg)
        ' The number is OwnNoSeq, a two-digit year, a three-digit day of year and a four-digit
        ' counter, so with OwnNoSeq "7" the counter starts at character 6.
        Assert.AreEqual("7" & Now.ToString("yy") & Now.DayOfYear.ToString("000") & "0001", strKakuNo)
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Let(2, lngErr, strMsg), strMsg)
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Get(strKakuNo, lngErr, strMsg), strMsg)
        ' After KakuNo_Let(2), the next number is expected to end in "0003".
        Assert.AreEqual("0003", strKakuNo.Substring(6))
    End Sub

    <Test>
    Public Sub WriteIni_SavedSettingsAreReadAtNextStart()
        Dim strIni As String = AppDir & "\N_Denso.ini"
        ' The shipped file is saved here and written back in Finally so later tests still start
        ' from it. WriteIni and ReadIni get the backslash path, and the File calls get the slash
        ' one.
        Dim strSave As String = File.ReadAllText(strIni.Replace("\", "/"))
        Dim lngErr As Integer, strMsg As String = ""
        Try
            NAAP01.g_lngTraceLogSW = 1
            Assert.IsTrue(NAAP01.NAAP01_WriteIni(strIni, lngErr, strMsg), strMsg)
            NAAP01.g_lngTraceLogSW = 0
            ' The value is reset to 0 before reading, so reading 1 back proves it came from the
            ' file.
            Assert.IsTrue(NAAP01.NAAP01_ReadIni(strIni, lngErr, strMsg), strMsg)
            Assert.AreEqual(1, NAAP01.g_lngTraceLogSW)
        Finally
            File.WriteAllText(strIni.Replace("\", "/"), strSave)
        End Try
    End Sub

    <Test>
    Public Sub VersionInformation_FromRegistry()
        Assert.AreEqual("1.0.0", NAAGHP.NAAGHP_Version_Get())
    End Sub

    <Test>
    Public Sub LogDisplay_ShowsTodaysLog()
        Dim strLog As String = AppDir & "/System/Log/Log_" & Now.ToString("yyyyMMdd") & ".txt"
        Directory.CreateDirectory(Path.GetDirectoryName(strLog))
        ' The file name carries today's date, and the text is written in Shift_JIS.
        File.WriteAllText(strLog, "メール送信：開始" & vbCrLf, Text.Encoding.GetEncoding(932))
        ' Using disposes the form even if the assertion fails.
        Using f As New NAAG41
            f.Show()
            Assert.That(f.txtLog.Text, Does.Contain("メール送信：開始"))
        End Using
    End Sub

End Class
