Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' 取込: エントリー機能の作成済CSV（NAAG30: S/T ユーザ, NAAG31: H ユーザ）
<TestFixture>
Public Class EntryImportTests

    ' コントロールレコード（S: 項目5=ユーザID 6桁目から6桁, 8="1", 9=処理年月 / H: 0="1", 4=種別, 6=ユーザID, 9="1", 10=処理年月）
    Private Const CTL_S As String = "1,00001,01,20250101,S11,234567,X,56,1,202501"
    ''' <summary>
    ''' In both records the user ID is 234567 and the month is 202501. Tests swap 234567 for another
    ''' value to make a file that belongs to another user.
    ''' </summary>
    Private Const CTL_H As String = "1,00001,01,20250101,H31,X,234567,X,X,1,202501"

    ''' <summary>
    ''' Answers Yes, so delete confirmations and the error-list question go ahead.
    ''' </summary>
    Private m_Box As MsgBoxAnswerer

    ' メッセージは「はい」（OK）で閉じる
    <SetUp>
    Public Sub SetUp()
        m_Box = New MsgBoxAnswerer(DialogResult.Yes)
    End Sub

    <TearDown>
    Public Sub TearDown()
        m_Box.Dispose()
    End Sub

    ' --- 取込（S ユーザ、起動時と同じ）: 出力フォルダのCSVのうちコントロールレコードが合うものだけ一覧する
    <Test>
    Public Sub Import_SUser_ListsCsvWithOwnControlRecord()
        ' The folder comes back as a relative Windows-style path read from the S user's settings.
        Dim strDir = StartAs("S00002345678")
        Assert.AreEqual(".\NSA01\OutCsv", strDir)
        WriteCsv(strDir, "SDATA01.csv", CTL_S, "2,A001,100")
        WriteCsv(strDir, "OTHER.csv", CTL_S.Replace("234567", "999999"), "2,A001,100")
        ' Mode 1 is the startup listing. Only SDATA01 passes the user ID check, and the month
        ' 202501 is shown as "2025年01月".
        Using f = OpenNAAG30(1)
            Assert.AreEqual(1, f.lstListView.Items.Count)
            Assert.AreEqual("SDATA01.csv", f.lstListView.Items(0).SubItems(2).Text)
            Assert.AreEqual("障害者総合支援給付費請求情報", f.lstListView.Items(0).SubItems(6).Text)
            Assert.AreEqual("2025年01月", f.lstListView.Items(0).SubItems(7).Text)
        End Using
    End Sub

    ' --- メール作成（S ユーザ）: 2件で送信待ちに2通、CSVはﾒｰﾙ登録済へ、○
    <Test>
    Public Sub MakeMail_SUser_TwoCsvQueueTwoMails()
        Dim strDir = StartAs("S00002345678")
        WriteCsv(strDir, "SDATA01.csv", CTL_S, "2,A001,100")
        WriteCsv(strDir, "SDATA02.csv", CTL_S, "2,B001,200")
        ' Mode 2 opens with the listed files selected; the NothingSelected test has to clear item
        ' 0 explicitly.
        Using f = OpenNAAG30()
            f.cmdMakeMail.PerformClick()
            AssertMailsMade(f, strDir, 2)
        End Using
    End Sub

    ' --- 簡易チェック: 形式誤りのCSVは × で止まり、エラーリストを印刷できる
    <Test>
    Public Sub MakeMail_MalformedCsv_OffersErrorListAndSkips()
        Dim strDir = StartAs("S00002345678")
        ' The second data row has fewer fields than the first, which the simple check rejects with
        ' ×.
        WriteCsv(strDir, "SBAD01.csv", CTL_S, "2,C001,100", "2,C002")
        ' The print log is removed first, so the ChkErrXml check sees only this run's output.
        Dim strLog = Path.Combine(AppDir, "System/Spool/print.log")
        If File.Exists(strLog) Then File.Delete(strLog)
        Using f = OpenNAAG30()
            f.cmdMakeMail.PerformClick()
            Assert.AreEqual("×", f.lstListView.Items(0).SubItems(1).Text)
        End Using
        ' The Yes answer to this question is what leads to the error list being printed.
        Assert.Contains("送信ファイルにエラーがあります。エラーリストを表示しますか？", m_Box.Texts)
        StringAssert.Contains("ChkErrXml", File.ReadAllText(strLog))
        ' A rejected file stays in the output folder, and no mail is queued. Paths are turned to
        ' forward slashes before use with System.IO.
        Assert.IsTrue(File.Exists(Path.Combine(strDir.Replace("\", "/"), "SBAD01.csv")))
        Assert.AreEqual(0, SendWaitCount())
    End Sub

    ' --- 選択なし
    <Test>
    Public Sub MakeMail_NothingSelected_SaysSo()
        Dim strDir = StartAs("S00002345678")
        WriteCsv(strDir, "SDATA01.csv", CTL_S, "2,A001,100")
        Using f = OpenNAAG30()
            ' With the only file deselected, making mail shows just the "not selected" message.
            f.lstListView.Items(0).Selected = False
            f.cmdMakeMail.PerformClick()
        End Using
        Assert.AreEqual({"送信可能ファイルが選択されていません。" & vbCrLf & "送信可能ファイルを選択して下さい。"}, m_Box.Texts)
    End Sub

    ' --- 削除（S ユーザ）
    <Test>
    Public Sub Delete_SUser_RemovesFileAfterPrompt()
        Dim strDir = StartAs("S00002345678")
        WriteCsv(strDir, "SDEL01.csv", CTL_S, "2,A001,100")
        Using f = OpenNAAG30()
            f.cmdDelete.PerformClick()
            Assert.AreEqual(0, f.lstListView.Items.Count)
        End Using
        ' The prompt counts the selected files (1 here). Yes confirms it, and a completion message
        ' follows.
        Assert.AreEqual({"選択された送信可能ファイル（1件）を削除します。よろしいですか？", "削除処理が終了しました。"}, m_Box.Texts)
        Assert.IsFalse(File.Exists(Path.Combine(strDir.Replace("\", "/"), "SDEL01.csv")))
    End Sub

    ' --- 取込・メール作成（H ユーザ、暗号化あり）
    <Test>
    Public Sub MakeMail_HUser_TwoCsvQueueTwoEncryptedMails()
        ' Encryption 1 is given to the H user; the H output folder is NKA01, not NSA01.
        Dim strDir = StartAs("H00002345678", 1)
        Assert.AreEqual(".\NKA01\OutCsv", strDir)
        WriteCsv(strDir, "HDATA01.csv", CTL_H, "2,A001,100")
        WriteCsv(strDir, "HDATA02.csv", CTL_H, "2,B001,200")
        WriteCsv(strDir, "OTHER.csv", CTL_H.Replace("234567", "999999"), "2,A001,100")
        Using f = OpenNAAG31()
            ' The OTHER file's control record has a different user ID, so only two of the three
            ' files are listed.
            Assert.AreEqual(2, f.lstListView.Items.Count)
            f.cmdMakeMail.PerformClick()
            AssertMailsMade(f, strDir, 2)
        End Using
        Dim strMailDir = Path.Combine(AppDir, "System/MailData/" & NAAP01.g_strOwnNo & "/S_Mail")
        For Each strZip In Directory.GetFiles(strMailDir, "*.zip", SearchOption.AllDirectories).Where(Function(s) s.Contains("/Files/"))
            ' Every Files zip differs from its WorkFiles twin, which shows the H path encrypts
            ' when the switch is 1.
            Assert.AreNotEqual(File.ReadAllBytes(strZip.Replace("/Files/", "/WorkFiles/")), File.ReadAllBytes(strZip))
        Next
    End Sub

    ' --- 作成途中の実行時エラー（作業フォルダ Conv がない）: 作りかけのメールフォルダを残さない
    <Test>
    Public Sub MakeMail_RuntimeError_LeavesNoMailFolder()
        For Each strUser In {"S00002345678", "H00002345678"}
            Dim strDir = StartAs(strUser)
            WriteCsv(strDir, "DATA01.csv", If(strUser.StartsWith("S"), CTL_S, CTL_H), "2,A001,100")
            ' Deleting the Conv work folder makes mail creation fail partway for both user types.
            Directory.Delete(Path.Combine(AppDir, "System/Temp/Conv"), True)
            Using f As Form = If(strUser.StartsWith("S"), OpenNAAG30(), OpenNAAG31())
                CType(f.Controls.Find("cmdMakeMail", True)(0), Button).PerformClick()
            End Using
            ' Conv is recreated before the check, so the next user in this loop and later tests
            ' have it again.
            Directory.CreateDirectory(Path.Combine(AppDir, "System/Temp/Conv"))
            ' S_Mail itself must exist, since GetDirectories throws otherwise, but no mail
            ' subfolder may be left in it.
            Assert.AreEqual(0, Directory.GetDirectories(Path.Combine(AppDir, "System/MailData/" & NAAP01.g_strOwnNo & "/S_Mail")).Length)
        Next
    End Sub

    ' --- 削除（H ユーザ）
    <Test>
    Public Sub Delete_HUser_RemovesFileAfterPrompt()
        Dim strDir = StartAs("H00002345678")
        WriteCsv(strDir, "HDEL01.csv", CTL_H, "2,A001,100")
        Using f = OpenNAAG31()
            f.cmdDelete.PerformClick()
            Assert.AreEqual(0, f.lstListView.Items.Count)
        End Using
        ' The H prompt speaks of exchange-information files, where the S prompt speaks of sendable
        ' files.
        Assert.AreEqual({"選択された交換情報ファイル（1件）を削除します。よろしいですか？", "削除処理が終了しました。"}, m_Box.Texts)
        Assert.IsFalse(File.Exists(Path.Combine(strDir.Replace("\", "/"), "HDEL01.csv")))
    End Sub

    ' --- 起動（H ユーザ、出力フォルダが空）: NAAG00 の起動処理は NAAG31 を開いてすぐ閉じ、メッセージなしで本画面に戻る
    <Test>
    Public Sub Start_HUserEmptyFolder_ReachesMainWindowWithoutBox()
        StartAs("H00002345678")
        ' With the update switch 0 and the refresh switch 1, Activated runs the startup path. The
        ' switch must end at 1, with intMessageShowK back at 0 and no message shown.
        NAAP01.g_lngPGKousin_SW = 0
        NAAP01.g_lngRefresh_SW = 1
        Forms.NAAG00.tvTreeView.Nodes.Clear()
        Forms.NAAG00.tvTreeView.SelectedNode = Forms.NAAG00.tvTreeView.Nodes.Add("R1C1M1", "R1C1M1")
        CallHandler(Forms.NAAG00, "NAAG00_Activated")
        Assert.AreEqual(1, NAAP01.g_lngPGKousin_SW)
        Assert.AreEqual(0, NAAP01.intMessageShowK)
        Assert.IsEmpty(m_Box.Texts)
    End Sub

    ' --- コントロールレコードの読込
    <TestCase(CTL_S, True)>
    <TestCase("1,00001,01,20250101,S11,234567,X,56,2,202501", False)>
    <TestCase("1,00001,01,20250101,S11,234567,X,56,1,2025", False)>
    <TestCase("1,00001,01,20250101,S11,111111,X,56,1,202501", False)>
    <TestCase("1,00001,01,20250101,S11,234567,X,56,1", False)>
    Public Sub ControlRecordReadCsv_ChecksControlRecord(ByVal strCtl As String, ByVal blnOk As Boolean)
        Dim strDir = StartAs("S00002345678")
        WriteCsv(strDir, "CTL.csv", strCtl, "2,A001,100")
        Dim strDate = "", strSbt = "", strSbtNm = ""
        ' Each variant above fails: field 8 not "1", a four-digit month, another user ID, or a
        ' record cut before the month. On success the month, type code and type name are returned.
        Assert.AreEqual(blnOk, NAAP01.ControlRecordReadCsv(strDir & "\CTL.csv", strDate, strSbt, strSbtNm))
        If blnOk Then Assert.AreEqual({"202501", "S11", "障害者総合支援給付費請求情報"}, {strDate, strSbt, strSbtNm})
    End Sub

    ''' <summary>
    ''' For H the first field must be "1", the month must be six digits, the type must be known (XYZ
    ''' fails), the ID must match, and all eleven fields must be present.
    ''' </summary>
    <TestCase(CTL_H, True)>
    <TestCase("2,00001,01,20250101,H31,X,234567,X,X,1,202501", False)>
    <TestCase("1,00001,01,20250101,H31,X,234567,X,X,1,20250", False)>
    <TestCase("1,00001,01,20250101,XYZ,X,234567,X,X,1,202501", False)>
    <TestCase("1,00001,01,20250101,H31,X,111111,X,X,1,202501", False)>
    <TestCase("1,00001,01,20250101,H31,X,234567,X,X,1", False)>
    Public Sub ControlRecordReadCsvH_ChecksControlRecord(ByVal strCtl As String, ByVal blnOk As Boolean)
        Dim strDir = StartAs("H00002345678")
        WriteCsv(strDir, "CTL.csv", strCtl, "2,A001,100")
        Dim strDate = "", strSbt = "", strSbtNm = ""
        Assert.AreEqual(blnOk, NAAP01.ControlRecordReadCsvH(strDir & "\CTL.csv", strDate, strSbt, strSbtNm))
        If blnOk Then Assert.AreEqual({"202501", "H31", "高額合算（国保）情報"}, {strDate, strSbt, strSbtNm})
    End Sub

    '----------------------------------------------------------------------------------------------

    ' 新しいDBでログインし（NAAGIN と同じ）、エントリーの出力フォルダを読む（NAAG00 と同じ）。フォルダは空にする。
    Private Function StartAs(ByVal strUserID As String, Optional ByVal lngEncSW As Integer = 0) As String
        FreshStart()
        Dim lngErr As Integer, strMsg As String = ""
        ' Runs before the user table is filled, on the fresh database.
        Assert.IsTrue(NAAP01.NAAP01_FileCreate_Proc(lngErr, strMsg), strMsg)
        ' ReDim leaves exactly one entry, so login index 0 below picks this user. The K user name
        ' is "transmit" for H users and "transmits" otherwise.
        ReDim NAAP01.g_UserIdTbl(0)
        With NAAP01.g_UserIdTbl(0)
            .strTblUserID = strUserID
            .strTblUserPassword = "pass1234"
            .strTblKUserName = If(strUserID.StartsWith("H"), "transmit", "transmits")
            .strTblKDomain = "hoken.01.kokuho"
            .strConnType = "1"
            .lngTblEncSW = lngEncSW
            .strTblEncPassword = "enc12345"
        End With
        Assert.IsTrue(NAAGIN.NAAGIN_Login(0, "pass1234"))
        Dim strMailDir = Path.Combine(AppDir, "System/MailData/" & NAAP01.g_strOwnNo)
        ' Mail left from earlier runs for this owner is removed, so the counts in AssertMailsMade
        ' start at 0.
        If Directory.Exists(strMailDir) Then Directory.Delete(strMailDir, True)

        Dim strDir As String = ""
        If strUserID.StartsWith("H") Then
            ' H users read their folder through OutCsvReadIniH with the NKA path, other users
            ' through OutCsvReadIni. Each must return 0.
            Assert.AreEqual(0, NAAP01.OutCsvReadIniH(strDir, NAAP01.strNkaExePath))
        Else
            Assert.AreEqual(0, NAAP01.OutCsvReadIni(strDir))
        End If
        ' strCsvOutPath is set to the folder read, and the forms list files from it.
        NAAP01.strCsvOutPath = strDir
        Dim strLocal = strDir.Replace("\", "/")
        ' The moved-files subfolder and every CSV are removed, so each test starts with an empty
        ' output folder.
        If Directory.Exists(strLocal & "/ﾒｰﾙ登録済") Then Directory.Delete(strLocal & "/ﾒｰﾙ登録済", True)
        For Each strFile In Directory.GetFiles(strLocal, "*.csv")
            File.Delete(strFile)
        Next
        Return strDir
    End Function

    ' intShow: 1 = 起動時, 2 = ﾌｧｲﾙ→取込
    Private Function OpenNAAG30(Optional ByVal intShow As Integer = 2) As NAAG30
        ' intMessageShow must be set before construction, since Show raises Load.
        NAAP01.intMessageShow = intShow
        Dim f As New NAAG30
        f.Show()
        Return f
    End Function

    Private Function OpenNAAG31() As NAAG31
        ' NAAG31 reads intMessageShowK instead, fixed here to 2, the import mode.
        NAAP01.intMessageShowK = 2
        Dim f As New NAAG31
        f.Show()
        Return f
    End Function

    Private Sub AssertMailsMade(ByVal f As Form, ByVal strDir As String, ByVal intCount As Integer)
        Dim lst = CType(f.Controls.Find("lstListView", True)(0), ListView)
        For Each item As ListViewItem In lst.Items
            ' The failure text joins all message texts, so a × row shows why it failed.
            Assert.AreEqual("○", item.SubItems(1).Text, String.Join(" / ", m_Box.Texts))
        Next
        Assert.AreEqual("メール作成処理が終了しました。", m_Box.Texts.Last())
        Assert.AreEqual(intCount, SendWaitCount())
        Dim strLocal = strDir.Replace("\", "/")
        ' Only OTHER files may remain, because each made mail moves its CSV into ﾒｰﾙ登録済.
        Assert.AreEqual(0, Directory.GetFiles(strLocal, "*.csv").Count(Function(s) Not Path.GetFileName(s).StartsWith("OTHER")))
        Assert.AreEqual(intCount, Directory.GetFiles(strLocal & "/ﾒｰﾙ登録済", "*.csv").Length)
        Dim strMailDir = Path.Combine(AppDir, "System/MailData/" & NAAP01.g_strOwnNo & "/S_Mail")
        ' One zip under a Files folder is expected per mail made.
        Assert.AreEqual(intCount, Directory.GetFiles(strMailDir, "*.zip", SearchOption.AllDirectories).Count(Function(s) s.Contains("/Files/")))
    End Sub

    ' NAAG00 の送信待ちボックスの件数
    Private Function SendWaitCount() As Integer
        Dim lngErr As Integer, strMsg As String = ""
        ' Fills NAAG00's list with the send-wait box and counts its rows.
        Assert.IsTrue(NAAP01.NAAP01_SendWait_View(lngErr, strMsg), strMsg)
        Return PELTANO.My.MyProject.Forms.NAAG00.lstListView.Items.Count
    End Function

    Private Sub WriteCsv(ByVal strFolder As String, ByVal strName As String, ParamArray lines() As String)
        ' Lines are joined with CRLF, a final CRLF is added, and the file is written as Shift_JIS.
        File.WriteAllText(Path.Combine(strFolder.Replace("\", "/"), strName), String.Join(vbCrLf, lines) & vbCrLf, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub

End Class
