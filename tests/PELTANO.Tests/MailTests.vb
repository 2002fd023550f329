Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' 取消ﾒｰﾙ作成, ﾒｰﾙ送信, ﾒｰﾙ受信・送受信, 自動受信, ﾒｰﾙ選択受信, 送受信ログ(NAAG41):
' 実サーバ(postfix 127.0.0.1:25 / dovecot :110)に対して、プログラム自身の処理を通す。
' センターの返信は SMTP で利用者のメールボックスに入れる。
<TestFixture>
Public Class MailTests

    ''' <summary>
    ''' Used as the registered user ID, the POP3 login name and the local part of the address
    ''' Deliver writes to.
    ''' </summary>
    Private Const USER_ID As String = "S00001234567"
    ''' <summary>
    ''' Mail sent through SMTP to the center user transmits lands in MAILROOT &amp; "transmits/new",
    ''' where the send tests look for it.
    ''' </summary>
    Private Const MAILROOT As String = "/tmp/peltano-srv/mail/"
    ''' <summary>
    ''' Created by Login with a 100 ms interval. Tests that skip Login leave it untouched.
    ''' </summary>
    Private WithEvents m_Timer As Timer
    ''' <summary>
    ''' Forms already given Activated. HashSet.Add returns False for a repeat, so each form gets one
    ''' call; Login clears the set.
    ''' </summary>
    Private ReadOnly m_Activated As New HashSet(Of Form)

    ' Activated で動くダイアログ(HanyoSG02/HanyoRG/RI/RJ/RK/POPAuth)へ、ウィンドウマネージャの無い
    ' Xvfb でも一度だけ Activated を届ける
    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        ' OpenForms is copied to an array first, because an Activated handler may open or close
        ' forms while the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.Visible AndAlso m_Activated.Add(f) Then
                ' OnActivated is protected, so it is reached through reflection; it raises the
                ' form's Activated handlers.
                GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
            End If
        Next
    End Sub

    ' 利用者登録(NAAG91 が書く行)とログイン、メールボックスとメールフォルダを空にする
    Private Sub Login(Optional password As String = "pass1234")
        FreshStart()
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM N2010_USERIDTBL", NAAP01.g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        ' The field list holds name and value pairs, read two at a time by the loop below. Only
        ' N2010_USERPASSWORD takes the password argument.
        Dim f() As String = {"N2010_USERID", USER_ID, "N2010_USERPASSWORD", password, "N2010_K_USERNAME", "transmits",
            "N2010_K_DOMAIN", "hoken.13.kokuho", "N2010_USEENCSW", "1", "N2010_ENCPASSWORD", "encpass1", "N2010_CONNTYPE", "1",
            "N2010_USEAUTORCV", "1", "N2010_AUTORCVTERM", "30", "N2010_LOGONRCV", "0", "N2010_SMTPPORTNO", "25",
            "N2010_POP3PORTNO", "110", "N2010_CONNINFOCHANGE", "0", "N2010_CONNIPADDR", "127.0.0.1",
            "N2010_ENTRYNAME", "", "N2010_SMTPSERVER", "", "N2010_POP3SERVER", "", "N2010_N_USERNAME", "", "N2010_N_DOMAIN", ""}
        For i As Integer = 0 To f.Length - 1 Step 2
            rs.Fields(f(i)).Value = f(i + 1)
        Next
        rs.Update()
        rs.Close()
        Dim lngErr As Integer, strMsg As String = ""
        ' The user table is loaded from the new row before NAAGIN_Login uses it.
        Assert.IsTrue(NAAP01.NAAP01_N2010_UserID_Get(lngErr, strMsg), strMsg)
        Assert.IsTrue(NAAGIN.NAAGIN_Login(0, password))
        ' Created here because the startup step that makes it is not run.
        Directory.CreateDirectory(AppDir & "/System/Log")      '起動処理が作るログフォルダ
        If Directory.Exists(AppDir & "/System/MailData/" & NAAP01.g_strOwnNo) Then Directory.Delete(AppDir & "/System/MailData/" & NAAP01.g_strOwnNo, True)
        Using pop As New MailKit.Net.Pop3.Pop3Client
            pop.Connect("127.0.0.1", 110, MailKit.Security.SecureSocketOptions.None)
            ' The mailbox is always emptied with pass1234, even when Login is given a wrong
            ' password.
            pop.Authenticate(USER_ID, "pass1234")
            If pop.Count > 0 Then pop.DeleteMessages(0, pop.Count)
            pop.Disconnect(True)
        End Using
        NAAP01.g_strTxtStatus = Nothing
        m_Activated.Clear()
        ' Started after login, so dialogs opened later by the send and receive procedures receive
        ' Activated.
        m_Timer = New Timer With {.Interval = 100, .Enabled = True}
    End Sub

    <TearDown>
    Public Sub TearDown()
        If m_Timer IsNot Nothing Then m_Timer.Dispose()
    End Sub

    ' ﾃｽﾄﾒｰﾙ作成(NAAG12 の登録)。整理番号を返す
    Private Function CreateTestMail() As String
        Dim strKakuNo As String = "", lngErr As Integer, strMsg As String = ""
        ' Get reads the next number without advancing it. The number goes straight into txtSeirNo
        ' because NAAG12's Activated is not run here.
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Get(strKakuNo, lngErr, strMsg), strMsg)
        Using frm As New NAAG12
            frm.txtSeirNo.Text = strKakuNo
            CallHandler(frm, "cmdGoRun_Click")
        End Using
        Return strKakuNo
    End Function

    Private Shared Sub SendAll()
        Dim lngErr As Integer, strMsg As String = ""
        ' On failure, g_strTxtStatus is added to the message.
        Assert.AreEqual(0, NAAP01.NAAP01_MailSnd_Proc(lngErr, strMsg), strMsg & NAAP01.g_strTxtStatus)
    End Sub

    ' センターの返信を利用者のメールボックスへ入れる
    Private Shared Sub Deliver(subject As String, headers As String(,), Optional attachment As String = Nothing, Optional body As String = "")
        ' The reply comes from the center address transmits and goes to USER_ID in the same
        ' domain. Each row of headers is one name and value pair.
        Using msg As New System.Net.Mail.MailMessage("transmits@hoken.13.kokuho", USER_ID & "@hoken.13.kokuho", subject, body)
            For i As Integer = 0 To headers.GetUpperBound(0)
                msg.Headers.Add(headers(i, 0), headers(i, 1))
            Next
            If attachment IsNot Nothing Then msg.Attachments.Add(New System.Net.Mail.Attachment(attachment))
            Using smtp As New System.Net.Mail.SmtpClient("127.0.0.1", 25)
                smtp.Send(msg)
            End Using
        End Using
    End Sub

    ' 審査結果の zip を INI の方式(AESActivate=1: .aes、以外: .rc4)で暗号化した添付
    Private Shared Function EncryptedZip() As String
        Dim dir As String = AppDir & "/System/Temp/MailTests/"
        Directory.CreateDirectory(dir)
        File.WriteAllText(dir & "KEKKA.csv", "1,2,3")
        Assert.AreEqual(0, New NDL020.NDLC020().ArchivePackFilesZip(dir & "KEKKA.csv", dir & "KEKKA.zip", dir, 0))
        Dim strErr As String = "", strJob As String = ""
        ' "1" selects EncryptProcAES with a .aes file; any other value selects EncryptProc with
        ' .rc4. encpass1 matches the N2010_ENCPASSWORD registered in Login.
        If NAAP01.g_strAESFlag = "1" Then
            Assert.IsTrue(NDL050.NDLC050.EncryptProcAES(dir & "KEKKA.zip", dir & "KEKKA.zip.aes", "encpass1", strErr, strJob), strErr)
            Return dir & "KEKKA.zip.aes"
        End If
        Assert.AreEqual(0, NAAP01.EncryptProc(dir & "KEKKA.zip", dir & "KEKKA.zip.rc4", "encpass1"))
        Return dir & "KEKKA.zip.rc4"
    End Function

    Private Shared Function Scalar(sql As String) As String
        Dim rs As ADODB.Recordset = NAAP01.g_objADOCn.Execute(sql)
        ' Returns Nothing when the query finds no row, and otherwise the first column as a string.
        Scalar = If(rs.EOF, Nothing, Convert.ToString(rs.Fields(0).Value))
        rs.Close()
    End Function

    Private Shared Function PopCount() As Integer
        Using pop As New MailKit.Net.Pop3.Pop3Client
            pop.Connect("127.0.0.1", 110, MailKit.Security.SecureSocketOptions.None)
            pop.Authenticate(USER_ID, "pass1234")
            PopCount = pop.Count
            pop.Disconnect(True)
        End Using
    End Function

    <Test>
    Public Sub MailSend_TestMail_ArrivesWithIFAreaAndAttachment()
        Login()
        Dim strSeirNo As String = CreateTestMail()
        ' POPAuth_Auth returns 0 with the right password before sending.
        Assert.AreEqual(0, POPAuth.POPAuth_Auth())
        SendAll()
        ' The sent message is found by its X-IFArea value, "0000123456" followed by the mail
        ' number and ",00001".
        Dim strMail As String = Directory.GetFiles(MAILROOT & "transmits/new").Select(Function(f) File.ReadAllText(f)).LastOrDefault(Function(t) t.Contains("X-IFArea: 0000123456" & strSeirNo & ",00001"))
        Assert.IsNotNull(strMail)
        StringAssert.Contains("filename=MailTest.txt", strMail)
        ' After sending, N0005_JOUTAIKBN of the send row becomes "2".
        Assert.AreEqual("2", Scalar("SELECT N0005_JOUTAIKBN FROM N0005_SENDTBL WHERE N0005_SEIRNO='" & strSeirNo & "'"))
    End Sub

    <Test>
    Public Sub POPAuth_WrongPassword_IsAuthError()
        Login("wrong")
        Assert.AreEqual(-1, POPAuth.POPAuth_Auth())
    End Sub

    <Test>
    Public Sub MailSendReceive_CentreReplies_StoredDecryptedRegistered()
        ' The center replies with an accept with Success, a result carrying the encrypted zip, and
        ' a contact with a text body. All three must be received.
        Login()
        Dim strSeirNo As String = CreateTestMail()
        SendAll()
        Deliver("Transmit Accept", {{"X-IFArea", "0000123456" & strSeirNo & ",Success"}})
        Deliver("Transmit Result", {{"X-IFArea", "0000123456" & strSeirNo}}, EncryptedZip())
        Deliver("Transmit Contact", {{"X-IFArea", "0000123456"}, {"X-IFContactType", "0"}}, body:="お知らせ" & vbCrLf & "本文")
        Dim lngErr As Integer, strMsg As String = ""
        Assert.AreEqual(0, NAAP01.NAAP01_MailRcv_Proc(lngErr, strMsg), strMsg)
        Assert.AreEqual(3, NAAP01.g_lngMailRcvCnt, NAAP01.g_strTxtStatus)
        For Each sbt In {"41", "61", "71"}
            Assert.AreEqual("●", Scalar("SELECT N0010_NEWMAILKBN FROM N0010_DENSOTBL WHERE N0010_DENBNSBT='" & sbt & "'"), sbt)
        Next
        ' The result row is stored with answer code 3.
        Assert.AreEqual("3", Scalar("SELECT N0010_ANSERKBN FROM N0010_DENSOTBL WHERE N0010_DENBNSBT='61'"))
        ' The first body line becomes the contact's subject, and the rest becomes its text.
        Assert.AreEqual({"お知らせ", "本文" & vbCrLf}, {Scalar("SELECT N0010_TEXTSUBJECT FROM N0010_DENSOTBL WHERE N0010_DENBNSBT='71'"),
            Scalar("SELECT N0010_TEXT FROM N0010_DENSOTBL WHERE N0010_DENBNSBT='71'")})
        Dim strKakuNo As String = Scalar("SELECT N0010_KAKUNO FROM N0010_DENSOTBL WHERE N0010_DENBNSBT='61'")
        ' The result attachment is stored decrypted as KEKKA.zip under R_Mail/R_<number>.
        FileAssert.Exists(AppDir & "/System/MailData/" & NAAP01.g_strOwnNo & "/R_Mail/R_" & strKakuNo & "/Files/KEKKA.zip")
        ' The accept sets N0005_ACCKBN of the original send row to "1", and the mailbox is empty
        ' after the mails are received.
        Assert.AreEqual("1", Scalar("SELECT N0005_ACCKBN FROM N0005_SENDTBL WHERE N0005_SEIRNO='" & strSeirNo & "'"))
        Assert.AreEqual(0, PopCount())
    End Sub

    ' 保存されなかったメールが残した受信フォルダ（同じ管理番号）に、次のメールの本文・添付だけが入る
    <Test>
    Public Sub Receive_FolderLeftByUnstoredMail_HoldsOnlyTheNewMail()
        Login()
        Dim strKakuNo As String = "", lngErr As Integer, strMsg As String = ""
        ' Get does not advance the number, so the next received mail takes this same number and
        ' lands in the folder made below.
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Get(strKakuNo, lngErr, strMsg), strMsg)
        Dim strDir As String = AppDir & "/System/MailData/" & NAAP01.g_strOwnNo & "/R_Mail/R_" & strKakuNo
        Directory.CreateDirectory(strDir & "/Files")
        File.WriteAllText(strDir & "/body.txt", New String("x"c, 100))
        File.WriteAllText(strDir & "/Files/old.txt", "old")
        Deliver("Transmit Contact", {{"X-IFArea", "0000123456"}, {"X-IFContactType", "0"}}, body:="お知らせ" & vbCrLf & "本文")
        Assert.AreEqual(0, NAAP01.NAAP01_MailRcv_Proc(lngErr, strMsg), strMsg)
        Assert.AreEqual("本文" & vbCrLf, Scalar("SELECT N0010_TEXT FROM N0010_DENSOTBL WHERE N0010_KAKUNO='" & strKakuNo & "'"))
        ' body.txt is replaced by the new text, and the old attachment is removed; the new mail
        ' has no attachment, so Files ends empty.
        Assert.IsEmpty(Directory.GetFiles(strDir & "/Files"))
    End Sub

    <Test>
    Public Sub AutoReceive_ContactArrives_CountedAndLogged()
        Login()
        Deliver("Transmit Contact", {{"X-IFArea", "0000123456"}})
        NAAG42.NAAG42_MailAutoRcv_Proc()
        Assert.AreEqual(1, NAAP01.g_lngMailRcvCnt)
        Using frm As New NAAG41
            frm.Show()
            ' The count of 1 is also written to the log that NAAG41 shows.
            StringAssert.Contains("1件(正常=1件,エラー=0件)のメールを受信しました。", frm.txtLog.Text)
        End Using
    End Sub

    <Test>
    Public Sub SelectReceive_ListReceiveOneDeleteOther()
        Login()
        Deliver("Transmit Contact", {{"X-IFArea", "0000123456"}}, body:="一通目")
        Deliver("Transmit Contact", {{"X-IFArea", "0000123456"}}, body:="二通目")
        NAAP02.NAAPC1 = New NAAPC1
        Assert.IsTrue(NAAP02.NAAP02_MailLists_Proc(), HanyoRB.g_strErrMsg)
        Dim tbl As DataTable = NAAP02.NAAPC1.dtbMailRcvList
        Assert.AreEqual(2, tbl.Rows.Count)
        Dim lngErr As Integer, strMsg As String = ""
        ' This call resets every row to "0" (see SelectSW_RelatedMailsMarked), and the next call
        ' marks only the first listed mail.
        NAAP02.NAAPC1.NAAPC1_SelectMail_SelectSW_Set(lngErr, strMsg)
        Assert.IsTrue(NAAP02.NAAPC1.NAAPC1_RcvMail_SelectSW_Set(tbl.Rows(0)("strUidl"), lngErr, strMsg))
        ' Only the selected mail is received, so one 71 row is stored and one message stays on the
        ' server.
        Assert.AreEqual(0, NAAP02.NAAP02_MailRcv_Proc(lngErr, strMsg), strMsg)
        Assert.AreEqual("71", Scalar("SELECT N0010_DENBNSBT FROM N0010_DENSOTBL"))
        Assert.AreEqual(1, PopCount())
        NAAP02.NAAPC1.NAAPC1_SelectMail_SelectSW_Set(lngErr, strMsg)
        NAAP02.NAAPC1.NAAPC1_RcvMail_SelectSW_Set(tbl.Rows(tbl.Rows.Count - 1)("strUidl"), lngErr, strMsg)
        ' The last listed mail is selected the same way and deleted from the server without being
        ' received.
        Assert.IsTrue(NAAP02.NAAP02_MailDel_Proc(), HanyoRB.g_strErrMsg)
        Assert.AreEqual(0, PopCount())
    End Sub

    <Test>
    Public Sub CancelMail_OnSentMail_QueuesType22ThatSends()
        Login()
        Dim strSeirNo As String = CreateTestMail()
        SendAll()
        Dim strKakuNo As String = "", lngErr As Integer, strMsg As String = ""
        Assert.IsTrue(NAAP01.NAAP01_KakuNo_Get(strKakuNo, lngErr, strMsg), strMsg)
        Using frm As New NAAG11
            ' The cancel targets the mail already sent, under the new number read above.
            frm.txtDeleteNo.Text = strSeirNo
            frm.txtSeirNo.Text = strKakuNo
            CallHandler(frm, "cmdGoRun_Click")
        End Using
        Assert.AreEqual("1", Scalar("SELECT N0010_ANSERKBN FROM N0010_DENSOTBL WHERE N0010_DENBNSBT='22'"))
        SendAll()
        ' Sending the cancel writes its number into N0005_DELETENO of the original row. The sent
        ' header holds both numbers, each after "0000123456".
        Assert.AreEqual(strKakuNo, Scalar("SELECT N0005_DELETENO FROM N0005_SENDTBL WHERE N0005_SEIRNO='" & strSeirNo & "'"))
        Assert.IsTrue(Directory.GetFiles(MAILROOT & "transmits/new").Any(Function(f) File.ReadAllText(f).Contains("X-IFArea: 0000123456" & strKakuNo & ",0000123456" & strSeirNo)))
    End Sub

    ' 受信メールの分類(NAAP01_DensoTbl_Write_Proc): 件名と X-IFContact* から電文種別
    <TestCase("Transmit Accept", "00001234567263490001,Success", "", "", "41")>
    <TestCase("Transmit Regist", "00001234567263490001,Success,,,Success", "", "", "51")>
    <TestCase("Transmit Result", "0000123456", "", "", "61")>
    <TestCase("Transmit Contact", "0000123456", "0", "", "71")>
    <TestCase("Transmit Contact", "0000123456", "1", "8", "81")>
    <TestCase("Hello World", "", "", "", "91")>
    Public Sub DensoTblWrite_ClassifiesBySubjectAndHeaders(subject As String, ifArea As String, contactType As String, contactInfo As String, expected As String)
        FreshStart()
        NAAP01.g_strUserID = USER_ID
        ' No login here: the user and owner globals are set directly, and a received-mail folder
        ' for number 9999990001 is prepared by hand.
        NAAP01.g_strOwnNo = "S000123456"
        Dim dir As String = AppDir & "/System/MailData/S000123456/R_Mail/R_9999990001/"
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir & "Files")
        File.WriteAllText(dir & "body.txt", "件名" & vbCrLf & "本文" & vbCrLf)
        Dim rs As New ADODB.Recordset       '受理・登録通知が更新する送信結果の行
        rs.Open("SELECT * FROM N0005_SENDTBL", NAAP01.g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        rs.Fields("N0005_OWNNO").Value = "S000123456"
        ' The accept and register X-IFArea values above are "0000123456" followed by this number
        ' 7263490001 and "0001", so those replies find this row.
        rs.Fields("N0005_SEIRNO").Value = "7263490001"
        For Each strCol In {"N0005_ACCKBN", "N0005_REGKBN", "N0005_DELKBN"}
            rs.Fields(strCol).Value = "0"
        Next
        rs.Update()
        rs.Close()
        Dim lngErr As Integer, strMsg As String = ""
        ' The subject, X-IFArea, contact type and contact info go in the 2nd, 7th, 11th and 13th
        ' places. Contact type 0 gives 71, type 1 with info 8 gives 81, and an unknown subject
        ' gives 91.
        Assert.AreEqual(0, NAAP01.NAAP01_DensoTbl_Write_Proc("9999990001", subject, "", "", "", Now, ifArea, "", "", "", contactType, "", contactInfo,
            "", "", "", "", "", "", "", "", "", "", "", "", "", lngErr, strMsg), strMsg)
        Assert.AreEqual(expected, Scalar("SELECT N0010_DENBNSBT FROM N0010_DENSOTBL WHERE N0010_KAKUNO='9999990001'"))
    End Sub

    ' ﾒｰﾙ選択受信の選択規則(NAAPC1): 41/51 は同じ整理番号、52 は同じ取消番号のメールも "2"
    <Test>
    Public Sub SelectSW_RelatedMailsMarked()
        Dim c As New NAAPC1
        ' Each row holds a uidl, a type, a mail number and a cancel number.
        Dim r(,) As String = {{"u1", "41", "A1", ""}, {"u2", "61", "A1", ""}, {"u3", "52", "B1", "C1"}, {"u4", "41", "", "C1"}, {"u5", "71", "X", ""}}
        For i As Integer = 0 To r.GetUpperBound(0)
            ' Mail numbers go in the sixth column and cancel numbers in the seventh; the last
            ' column is strSelectSW, starting at "0".
            c.dtbMailRcvList.Rows.Add(r(i, 0), r(i, 1), "", "", 0L, r(i, 2), r(i, 3), "", "", "0")
        Next
        Dim lngErr As Integer, strMsg As String = ""
        Assert.IsTrue(c.NAAPC1_RcvMail_SelectSW_Set("u1", lngErr, strMsg))
        Assert.IsTrue(c.NAAPC1_RcvMail_SelectSW_Set("u3", lngErr, strMsg))
        ' u1 (type 41, number A1) is marked "1" and u2, with the same number, "2". u3 (type 52,
        ' cancel number C1) is marked "1" and u4, with the same cancel number, "2". u5 stays "0".
        Assert.AreEqual({"1", "2", "1", "2", "0"}, c.dtbMailRcvList.Rows.Cast(Of DataRow).Select(Function(w) w("strSelectSW")).ToArray())
        Assert.IsFalse(c.NAAPC1_RcvMail_SelectSW_Set("none", lngErr, strMsg))
        ' An unknown uidl fails, and this call resets every row to "0".
        Assert.IsTrue(c.NAAPC1_SelectMail_SelectSW_Set(lngErr, strMsg))
        Assert.IsTrue(c.dtbMailRcvList.Rows.Cast(Of DataRow).All(Function(w) w("strSelectSW") = "0"))
    End Sub

End Class
