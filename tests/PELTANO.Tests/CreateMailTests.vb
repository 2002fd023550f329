Imports System.IO
Imports System.Windows.Forms

' 新規ﾒｰﾙ作成 (NAAG10 登録), ﾃｽﾄﾒｰﾙ作成 (NAAG12), ﾒｰﾙ削除 (NAAG20) and the rules they
' rest on: 整理番号 (N1010), NAAP01_DensoTbl_Add, EncryptProc/DecryptProc.
<TestFixture>
Public Class CreateMailTests

    ''' <summary>
    ''' PWD is set as the registered encryption password in Login and is also the key given to
    ''' EncryptProc and DecryptProc, so an encrypted zip queued by a form must decrypt with this
    ''' same value.
    ''' </summary>
    Private Const PWD As String = "pass1234"
    ''' <summary>
    ''' Temporary folder under the system temp path, deleted and recreated empty before every test;
    ''' it holds the input files made by WorkFile and the decrypted or extracted outputs.
    ''' </summary>
    Private m_Work As String
    ''' <summary>
    ''' Created fresh for each test in Login; tests read m_Box.Texts to check which messages were
    ''' shown, and an empty list means no message box appeared.
    ''' </summary>
    Private m_Box As MsgBoxAnswerer

    ' K ユーザ（連絡電文も作れる）を登録して NAAGIN でログインする
    <SetUp>
    Public Sub Login()
        ' The user must be registered before NAAGIN_Login. The mail globals below are assigned
        ' after login, so the tests run with these values whatever login loaded.
        FreshStart()
        AddUser("K00002345678")
        Assert.IsTrue(NAAGIN.NAAGIN_Login(0, "pass1234"))
        NAAP01.g_strKUserName = "center"
        NAAP01.g_strKDomain = "localhost"
        NAAP01.g_lngEncSW = 0
        NAAP01.g_strEncPassword = PWD
        ' g_strOwnNo is only known after login. Removing that owner's mail folder means WaitList
        ' and MailDir see only mails made by the current test.
        If Directory.Exists(AppDir & "/System/MailData/" & NAAP01.g_strOwnNo) Then Directory.Delete(AppDir & "/System/MailData/" & NAAP01.g_strOwnNo, True)
        m_Work = Path.Combine(Path.GetTempPath(), "CreateMailTests")
        If Directory.Exists(m_Work) Then Directory.Delete(m_Work, True)
        Directory.CreateDirectory(m_Work)
        ' Every message box shown during a test is answered with OK.
        m_Box = New MsgBoxAnswerer(DialogResult.OK)
    End Sub

    ''' <summary>
    ''' Releases the answerer made in Login; Login creates a new one for the next test.
    ''' </summary>
    <TearDown>
    Public Sub StopTimer()
        m_Box.Dispose()
    End Sub

    Private Shared Sub Run(ByVal frm As Object, ByVal strHandler As String)
        CallHandler(frm, strHandler)
    End Sub

    ''' <summary>
    ''' The send-mail folder is built from the owner number read at call time, so it is valid only
    ''' after Login. For example, a number 2501230001 gives
    ''' .../MailData/&lt;owner&gt;/S_Mail/S_2501230001.
    ''' </summary>
    Private Function MailDir(ByVal strKakuNo As String) As String
        Return AppDir & "/System/MailData/" & NAAP01.g_strOwnNo & "/S_Mail/S_" & strKakuNo
    End Function

    ''' <summary>
    ''' The file is written through the unconverted path, but the path returned has backslashes, the
    ''' form the mail forms receive in their text fields.
    ''' </summary>
    Private Function WorkFile(ByVal strName As String, ByVal strText As String) As String
        File.WriteAllText(Path.Combine(m_Work, strName), strText)
        Return Path.Combine(m_Work, strName).Replace("/", "\")
    End Function

    ' NAAG10 を開いた状態（整理番号・電文種別）にして電文種別を選ぶ
    Private Function NewMail(ByVal strDenbnNm As String) As NAAG10
        ' Activated is run first because it fills txtSeirNo and the type combo. A type name not in
        ' the combo makes IndexOf return -1, which leaves nothing selected.
        Dim frm As New NAAG10
        Run(frm, "NAAG10_Activated")
        frm.cmbDembnSbtNm.SelectedIndex = frm.cmbDembnSbtNm.Items.IndexOf(strDenbnNm)
        Return frm
    End Function

    ' NAAG00 のボックスの一覧（送信待ち）
    Private Function WaitList(ByVal strNode As String) As ListView
        ' A single node keyed by the box name is made the selected node before the view call, so
        ' the view fills NAAG00's list for that box only.
        Forms.NAAG00.tvTreeView.Nodes.Clear()
        Forms.NAAG00.tvTreeView.SelectedNode = Forms.NAAG00.tvTreeView.Nodes.Add(strNode, strNode)
        Dim lngErr As Integer, strMsg As String = ""
        ' R1C1M1 is filled by NAAP01_SendWait_View and any other key by NAAP01_SendWait_N_View;
        ' both fill NAAG00.lstListView, which is returned.
        Assert.IsTrue(If(strNode = "R1C1M1", NAAP01.NAAP01_SendWait_View(lngErr, strMsg), NAAP01.NAAP01_SendWait_N_View(lngErr, strMsg)), strMsg)
        Return Forms.NAAG00.lstListView
    End Function

    <Test>
    Public Sub CsvDataMail_QueuedEncrypted_AsTheSendStepReadsIt()
        ' With encryption switched on, the zip under Files is the encrypted copy and the one under
        ' WorkFiles is the plain one; the checks below compare the two.
        NAAP01.g_lngEncSW = 1
        Dim frm As NAAG10 = NewMail("データ送信")
        Dim strKakuNo As String = frm.txtSeirNo.Text
        frm.txtDataFile.Text = WorkFile("KYUFU202501.csv", "1,2,3,4,H11,6,7,8,9,10,11,12" & vbCrLf & "a,b" & vbCrLf)
        frm.txtConvCsvFile.Text = "KYUFU202.csv"
        frm.txtDataSbt.Text = "H11"
        Run(frm, "cmdGoRun_Click")

        ' No message at all means registration ran without errors or confirmations.
        CollectionAssert.IsEmpty(m_Box.Texts)
        Dim item As ListViewItem = WaitList("R1C1M1").Items(0)
        Assert.AreEqual({"データ送信", strKakuNo, "KYUFU202.csv", "H11", "21"}, {item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(6).Text, item.SubItems(7).Text, item.SubItems(10).Text})
        ' 送信用の Files の zip は登録パスワードで復号すると WorkFiles の zip になる
        Dim strDir As String = MailDir(strKakuNo)
        ' DecryptProc returns 0 on success. The decrypted Files zip must equal the WorkFiles zip
        ' byte for byte.
        Assert.AreEqual(0, NAAP01.DecryptProc(strDir & "/Files/KYUFU202.zip", m_Work & "/dec.zip", PWD))
        CollectionAssert.AreEqual(File.ReadAllBytes(strDir & "/WorkFiles/KYUFU202.zip"), File.ReadAllBytes(m_Work & "/dec.zip"))
        Dim lngErr As Integer, strMsg As String = ""
        ' HanyoSB01_CheckContactFolder reads the queued folder and fills g_sSubject, g_sHeaderAd
        ' and g_lFileCt. The header expected is "X-IFArea: 0000234567", then the mail number, then
        ' ",00001" and CRLF.
        Assert.IsTrue(HanyoSB01.HanyoSB01_CheckContactFolder(strDir, lngErr, strMsg), strMsg)
        Assert.AreEqual({"Transmit DataSend", "X-IFArea: 0000234567" & strKakuNo & ",00001" & vbCrLf, "1"},
                        {HanyoSB01.g_sSubject, HanyoSB01.g_sHeaderAd, CStr(HanyoSB01.g_lFileCt)})
        ' 次の整理番号
        Dim strNext As String = ""
        ' NAAP01_KakuNo_Get does not advance the counter by itself (see the KakuNo test), so a
        ' value one higher shows that registering the mail advanced it. For example, 2501230001 is
        ' followed by 2501230002.
        NAAP01.NAAP01_KakuNo_Get(strNext, lngErr, strMsg)
        Assert.AreEqual(CLng(strKakuNo) + 1, CLng(strNext))
        ' 一度目に開けなかった Subject.txt も再試行で読めれば成功
        HanyoSB01.g_lRetry = 2 : HanyoSB01.g_lRetrySleep = 500
        File.Move(strDir & "/Subject.txt", strDir & "/Subject.tmp")
        Threading.Tasks.Task.Delay(200).ContinueWith(Sub(t) File.Move(strDir & "/Subject.tmp", strDir & "/Subject.txt"))
        Assert.IsTrue(HanyoSB01.HanyoSB01_CheckContactFolder(strDir, lngErr, strMsg), strMsg)
        ' 空の to.txt は前のフォルダの宛先を残さずエラー
        File.WriteAllText(strDir & "/to.txt", "")
        Assert.IsFalse(HanyoSB01.HanyoSB01_CheckContactFolder(strDir, lngErr, strMsg))
    End Sub

    <Test>
    Public Sub FixedLengthFile_SentAsCsv()
        Dim frm As NAAG10 = NewMail("データ送信")
        frm.txtDataFile.Text = WorkFile("FIX.txt", "0000000001 1234567890 H11 202501" & vbCrLf & "0000000002 12         X   1     " & vbCrLf)
        frm.txtConvCsvFile.Text = "FIX.csv"
        frm.txtDataSbt.Text = "H11"
        ' The conversion switch is a private field with no control behind it, so it is set through
        ' reflection. The value 1 makes the space-separated fixed-length lines be sent as CSV.
        frm.GetType().GetField("m_lngInputConvSW", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, 1)
        Run(frm, "cmdGoRun_Click")

        Dim zip As New NDL020.NDLC020
        ' Encryption is off here (Login sets g_lngEncSW to 0), so the Files zip extracts directly
        ' with an empty password. zip.OutPut serves as the failure message.
        Assert.AreEqual(0, zip.ExtractFileZip(MailDir(frm.txtSeirNo.Text) & "/Files/FIX.zip", m_Work & "/out", "", 0), zip.OutPut)
        ' Blank runs become single commas and trailing blanks are dropped. For example,
        ' "0000000002 12         X   1     " becomes "0000000002,12,X,1".
        Assert.AreEqual("0000000001,1234567890,H11,202501" & vbCrLf & "0000000002,12,X,1" & vbCrLf, File.ReadAllText(m_Work & "/out/FIX.csv"))
    End Sub

    <Test>
    Public Sub ContactMailWithTwoAttachments_InContactWaitBox()
        Dim frm As NAAG10 = NewMail("連絡送信")
        Dim strKakuNo As String = frm.txtSeirNo.Text
        frm.lstTempFile.Items.Add(WorkFile("a.txt", "A"))
        frm.lstTempFile.Items.Add(WorkFile("b.pdf", "B"))
        frm.txtNoboriSubject.Text = "照会"
        frm.txtNoboriText.Text = "本文です"
        frm.txtParam.Text = "P01"
        Run(frm, "cmdGoRun_Click")

        ' Contact mails are listed under R1C2M1, not R1C1M1. The expected row holds both
        ' attachment names joined by a comma, their count of 2, the parameter P01 and A1 in column
        ' 10.
        Dim item As ListViewItem = WaitList("R1C2M1").Items(0)
        Assert.AreEqual({strKakuNo, "照会", "a.txt,b.pdf", "2", "P01", "A1"}, {item.SubItems(3).Text, item.SubItems(5).Text, item.SubItems(6).Text, item.SubItems(7).Text, item.SubItems(8).Text, item.SubItems(10).Text})
        Dim zip As New NDL020.NDLC020, n As Short
        ' Both attachments go into one zip named after the mail number; SearchArcFileZip returns
        ' the entry count in n.
        zip.SearchArcFileZip(MailDir(strKakuNo) & "/Files/" & strKakuNo & ".zip", n)
        Assert.AreEqual(2, n)
        ' body.txt is written in code page 932, with the subject line first and the body text
        ' after it.
        StringAssert.StartsWith("照会" & vbCrLf & "本文です", File.ReadAllText(MailDir(strKakuNo) & "/body.txt", Text.Encoding.GetEncoding(932)))
    End Sub

    <Test>
    Public Sub ZeroByteFileAndTooManyAttachments_Refused()
        Dim frm As NAAG10 = NewMail("データ送信")
        frm.txtDataFile.Text = WorkFile("EMPTY.csv", "")
        frm.txtConvCsvFile.Text = "EMPTY.csv"
        Run(frm, "cmdGoRun_Click")
        frm = NewMail("連絡送信")
        For i As Integer = 1 To 6
            frm.lstTempFile.Items.Add(WorkFile(i & ".txt", "x"))
        Next
        Run(frm, "cmdGoRun_Click")

        ' Both refusals are shown in order. The second gives the limit of 5 attachments, so six
        ' files are refused.
        Assert.AreEqual({"０バイトのファイルは添付できません。", "メールに添付するファイル数が上限を超えています。" & vbCrLf & "ファイル添付可能数は、5ファイルです。"}, m_Box.Texts.ToArray())
        ' Neither refused attempt may create even the S_Mail folder.
        Assert.IsFalse(Directory.Exists(AppDir & "/System/MailData/" & NAAP01.g_strOwnNo & "/S_Mail"))
    End Sub

    <Test>
    Public Sub TestMail_Queued()
        Dim frm As New NAAG12
        Run(frm, "NAAG12_Activated")
        frm.txtTextSubject.Text = "疎通確認"
        Run(frm, "cmdGoRun_Click")

        Dim item As ListViewItem = WaitList("R1C1M1").Items(0)
        ' A test mail queues like a data mail, with type 21 in column 10 and MailTest.txt as its
        ' file.
        Assert.AreEqual({frm.txtSeirNo.Text, "MailTest.txt", "21"}, {item.SubItems(3).Text, item.SubItems(6).Text, item.SubItems(10).Text})
        Assert.IsTrue(File.Exists(MailDir(frm.txtSeirNo.Text) & "/Files/MailTest.txt"))
    End Sub

    <Test>
    Public Sub DeleteWaitingMail_RemovesRowsAndFolder()
        Dim frmTest As New NAAG12
        Run(frmTest, "NAAG12_Activated")
        Run(frmTest, "cmdGoRun_Click")
        ' FocusedItem は Mono ではハンドル作成後に効く
        Dim lst As ListView = WaitList("R1C1M1")
        ' Reading Handle forces the list view's window handle to be created, so the FocusedItem
        ' assignment below takes effect.
        lst.Handle.ToInt32()
        ' The row NAAG20 deletes is chosen through the focused item of NAAG00's list.
        lst.FocusedItem = lst.Items(0)

        Dim frm As New NAAG20
        Run(frm, "NAAG20_Load")
        Run(frm, "cmdGoRun_Click")

        ' Deletion must clear three things: the list row, every row of N0005_SENDTBL, and the mail
        ' folder on disk.
        Assert.AreEqual(0, WaitList("R1C1M1").Items.Count)
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM N0005_SENDTBL", NAAP01.g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.IsTrue(rs.EOF)
        rs.Close()
        Assert.IsFalse(Directory.Exists(MailDir(frmTest.txtSeirNo.Text)))
    End Sub

    <Test>
    Public Sub KakuNo_NumbersRunOnWithinADayAndRestartAfterADayChange()
        Dim strNo As String = "", lngErr As Integer, strMsg As String = ""
        ' A number is g_strOwnNoSeq, then the two-digit year, the three-digit day of the year and
        ' a four-digit sequence. For example, on day 32 of 2025 the first number is
        ' <seq>250320001.
        Dim strToday As String = NAAP01.g_strOwnNoSeq & Now.ToString("yy") & Now.DayOfYear.ToString("000")
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Get(strNo, lngErr, strMsg), strMsg)
        Assert.AreEqual(strToday & "0001", strNo)
        ' Get only reads the current number, while Let(1) moves the sequence on by one, so 0001
        ' becomes 0002.
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Let(1, lngErr, strMsg), strMsg)
        NAAP01.NAAP01_KakuNo_Get(strNo, lngErr, strMsg)
        Assert.AreEqual(strToday & "0002", strNo)

        ' 前日の番号が残っていれば、今日の 0001 から
        NAAP01.g_objADOCn.Execute("UPDATE N1010_KAKUNOTBL SET N1010_KAKUDAY='" & NAAP01.g_strOwnNoSeq & "00001', N1010_KAKUSEQ='0042'")
        NAAP01.NAAP01_KakuNo_Get(strNo, lngErr, strMsg)
        Assert.AreEqual(strToday & "0001", strNo)
        ' 番号を取った後に日付が変わっても、Let は今日の 0001 にする
        NAAP01.g_objADOCn.Execute("UPDATE N1010_KAKUNOTBL SET N1010_KAKUDAY='" & NAAP01.g_strOwnNoSeq & "00001', N1010_KAKUSEQ='0042'")
        ' Let after a day change must not give 0043; it must reset to today's 0001.
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Let(1, lngErr, strMsg), strMsg)
        NAAP01.NAAP01_KakuNo_Get(strNo, lngErr, strMsg)
        Assert.AreEqual(strToday & "0001", strNo)
    End Sub

    <Test>
    Public Sub DensoTblAdd_SendTypeInsertsResultRow_ReplyUpdatesIt()
        Dim tbl As New NAAP01.N0010MAILTBL With {.strTblKakuNo = "K1", .strTblSeirNo = "S1", .dteTblSrDate = Now, .strTblDenbnSbt = "21", .strTblAnserKbn = "1", .strTblNewMailKbn = "●"}
        Dim lngErr As Integer, strMsg As String = ""
        Assert.IsTrue(NAAP01.NAAP01_DensoTbl_Add(tbl, lngErr, strMsg), strMsg)
        ' Adding the same record a second time fails with lngErr -2.
        Assert.IsFalse(NAAP01.NAAP01_DensoTbl_Add(tbl, lngErr, strMsg))
        Assert.AreEqual(-2, lngErr)
        ' 受理通知（応答区分 3）は同じ整理番号の送信結果を更新する
        tbl.strTblKakuNo = "K2" : tbl.strTblDenbnSbt = "41" : tbl.strTblAnserKbn = "3"
        ' A reply with answer code 3 and the same number S1 is added, and it sets N0005_ACCKBN of
        ' the send row to "1".
        Assert.IsTrue(NAAP01.NAAP01_DensoTbl_Add(tbl, lngErr, strMsg), strMsg)
        ' 送信結果の無い整理番号への応答は登録されない
        tbl.strTblKakuNo = "K3" : tbl.strTblSeirNo = "S9"
        ' S9 has no send row, so this reply is refused. N0010_DENSOTBL ends with the K1 and K2
        ' rows only, and N0005_SENDTBL with a single row.
        Assert.IsFalse(NAAP01.NAAP01_DensoTbl_Add(tbl, lngErr, strMsg))

        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM N0005_SENDTBL", NAAP01.g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.AreEqual({1, "S1", "K1", "1"}, {rs.RecordCount, rs.Fields("N0005_SEIRNO").Value, rs.Fields("N0005_KAKUNO").Value, rs.Fields("N0005_ACCKBN").Value})
        rs.Close()
        rs.Open("SELECT * FROM N0010_DENSOTBL", NAAP01.g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.AreEqual(2, rs.RecordCount)
        rs.Close()
    End Sub

    <TestCase("0")>
    <TestCase("1")>
    Public Sub EncryptDecrypt_RoundTrip_WrongPasswordFails(ByVal strAES As String)
        ' Runs once with the AES flag "0" and once with "1"; the round trip must hold for each.
        NAAP01.g_strAESFlag = strAES
        Dim strErr As String = ""
        Dim strPlain As String = WorkFile("plain.csv", "1,2,3")
        Assert.AreEqual(0, NAAP01.EncryptProc(strPlain, m_Work & "/enc", PWD, strErr), strErr)
        CollectionAssert.AreNotEqual(File.ReadAllBytes(strPlain), File.ReadAllBytes(m_Work & "/enc"))
        Assert.AreEqual(0, NAAP01.DecryptProc(m_Work & "/enc", m_Work & "/dec", PWD))
        Assert.AreEqual("1,2,3", File.ReadAllText(m_Work & "/dec"))
        ' A wrong password must make DecryptProc return -1 instead of writing output that only
        ' looks decrypted.
        Assert.AreEqual(-1, NAAP01.DecryptProc(m_Work & "/enc", m_Work & "/dec2", "wrong"))
    End Sub

End Class
