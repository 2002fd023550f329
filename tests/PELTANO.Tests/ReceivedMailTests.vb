Imports System.IO
Imports System.Windows.Forms

' Web表示, 受信メールの画面。受信メールはメール受信(HanyoRG)と同じく R_Mail に
' body.txt と添付を置き、NAAP01_DensoTbl_Write_Proc で登録する。
<TestFixture>
Public Class ReceivedMailTests

    ''' <summary>
    ''' Registered encryption password, set at every login. Receive81 always encrypts with it, and
    ''' Receive61 calls that pass it can be opened without typing a password.
    ''' </summary>
    Private Const PWD As String = "secret12"
    ''' <summary>
    ''' Counter shared by Receive and Sent and never reset in this class, so sent and received mails
    ''' made by one fixture instance never share a management number.
    ''' </summary>
    Private m_Seq As Integer
    ''' <summary>
    ''' Answers each message box with OK; Run reads back the texts it collected.
    ''' </summary>
    Private m_Box As MsgBoxAnswerer

    ''' <summary>
    ''' Each test starts from FreshStart with the default user logged in. Tests that need another
    ''' user call Login again, which replaces the session and empties that user's mail folder.
    ''' </summary>
    <SetUp>
    Public Sub Login()
        FreshStart()
        Assert.IsTrue(NAAP01.NAAP01_FileCreate_Proc(0, ""))
        Login("S00003456789")
        m_Box = New MsgBoxAnswerer(DialogResult.OK)
    End Sub

    ''' <summary>
    ''' Despite its name, it only disposes the answerer made in SetUp, so each test gets a new one.
    ''' </summary>
    <TearDown>
    Public Sub StopTimer()
        m_Box.Dispose()
    End Sub

    ' 利用者を登録して NAAGIN でログインする（接続先 127.0.0.1）
    Private Sub Login(ByVal strUserID As String)
        AddUser(strUserID)
        ' Finds the user's row by ID rather than assuming index 0; FindIndex gives -1 if no row
        ' matches.
        Assert.IsTrue(NAAGIN.NAAGIN_Login(Array.FindIndex(NAAP01.g_UserIdTbl, Function(u) u.strTblUserID = strUserID), "pass1234"))
        ' Assigned after login, so this is the value in force when mails are received and opened.
        NAAP01.g_strEncPassword = PWD
        Dim strMail As String = AppDir & "/System/MailData/" & NAAP01.g_strOwnNo
        ' Deleting the owner's mail folder leaves no mail files on disk, so later checks see only
        ' what the test itself creates.
        If Directory.Exists(strMail) Then Directory.Delete(strMail, True)
    End Sub

    ''' <summary>
    ''' Folder of one received mail, keyed by the management number: body.txt sits in it, and
    ''' attachments go in its Files subfolder.
    ''' </summary>
    Private Function MailDir(ByVal strKakuNo As String) As String
        Return AppDir & "/System/MailData/" & NAAP01.g_strOwnNo & "/R_Mail/R_" & strKakuNo
    End Function

    ' センターの返信を受信したときと同じ: body.txt・添付を置き N0010 に登録。管理番号を返す
    Private Function Receive(ByVal strSubject As String, ByVal strBody As String, ByVal files As Dictionary(Of String, Byte()),
                             Optional ByVal strContactType As String = "", Optional ByVal strContactInfo As String = "",
                             Optional ByVal strIFArea As String = "X,Success") As String
        ' Example: with g_strOwnNoSeq "7" and m_Seq going from 2 to 3, the number is "7" & "24001"
        ' & "0003", that is "7240010003".
        m_Seq += 1
        Dim strKakuNo As String = NAAP01.g_strOwnNoSeq & "24001" & m_Seq.ToString("0000")
        ' CreateDirectory makes the whole chain, so Files exists even when no attachment is
        ' written.
        Directory.CreateDirectory(MailDir(strKakuNo) & "/Files")
        File.WriteAllText(MailDir(strKakuNo) & "/body.txt", strBody, Text.Encoding.GetEncoding(932))     ' 受信処理と同じく Shift_JIS
        ' An empty dictionary writes no attachments, as the registration-notice tests do.
        For Each kv In files
            File.WriteAllBytes(MailDir(strKakuNo) & "/Files/" & kv.Key, kv.Value)
        Next
        Dim lngErr As Integer, strMsg As String = ""
        ' A non-zero return fails the test with the message it produced. Reply tests pass an IF
        ' area of ten zeros, the sent mail's number and ",Success,,,", and SentMailDetails then
        ' expects the reply listed with that sent mail.
        Assert.AreEqual(0, NAAP01.NAAP01_DensoTbl_Write_Proc(strKakuNo, strSubject, "centre@hoken", "me@hoken", "", Now, strIFArea, "", "", "",
            strContactType, "", strContactInfo, "", "", "", "", "https://127.0.0.1/info/", "", "", "", "", "", "", "", "", lngErr, strMsg), strMsg)
        Return strKakuNo
    End Function

    Private Shared Function Zip(ParamArray names() As String) As Byte()
        Using ms As New MemoryStream
            ' System.IO.Compression is loaded by name and used late bound, so the zip is built
            ' without a compile-time reference to that assembly.
            Dim asm = Reflection.Assembly.Load("System.IO.Compression, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089")
            ' Mode value 1 is ZipArchiveMode.Create, and the final True leaves ms open so its
            ' bytes can be read after the archive is disposed.
            Dim z As Object = Activator.CreateInstance(asm.GetType("System.IO.Compression.ZipArchive"), ms, [Enum].ToObject(asm.GetType("System.IO.Compression.ZipArchiveMode"), 1), True)
            For Each n In names
                ' Entries keep their full names, folders included. A .pdf entry starts with a PDF
                ' header line, and any other entry holds a short comma-separated line.
                Using w As New StreamWriter(CType(z.CreateEntry(n).Open(), Stream))
                    w.Write(If(n.EndsWith(".pdf"), "%PDF-1.4", "1,2,3"))
                End Using
            Next
            ' Disposing the archive writes its central directory, so it must come before ToArray
            ' or the returned bytes would not be a complete zip.
            z.Dispose()
            Return ms.ToArray()
        End Using
    End Function

    Private Shared Function Aes(ByVal data() As Byte, ByVal strPwd As String) As Byte()
        ' The input goes through a temp file because EncryptProcAES takes file paths; the output
        ' path is the same name with ".aes" added.
        Dim strIn As String = Path.GetTempFileName(), strOut As String = strIn & ".aes", s1 As String = "", s2 As String = ""
        File.WriteAllBytes(strIn, data)
        NDL050.NDLC050.EncryptProcAES(strIn, strOut, strPwd, s1, s2)
        Return File.ReadAllBytes(strOut)
    End Function

    ' 審査結果(61): CSV 2件・xcp・PDF の zip を AES で
    Private Function Receive61(ByVal strPwd As String) As String
        ' Four entries under one nested folder path. The flat and keep-folders extract options in
        ' AttachmentOptions differ in whether that path is kept.
        Dim strZip = Zip("S000034567/202406/001/S11RESULT01.csv", "S000034567/202406/001/S11RESULT02.csv",
                         "S000034567/202406/001/S11LIST0000000202406.xcp", "S000034567/202406/001/S11_202406_00001.pdf")
        ' The single attachment is the zip encrypted with strPwd. Once decrypted, the tests expect
        ' it replaced by the same name without ".aes".
        Return Receive("transmit result", "審査結果" & vbCrLf & "本文" & vbCrLf, New Dictionary(Of String, Byte()) From {{"R2406.zip.aes", Aes(strZip, strPwd)}})
    End Function

    ' NAAG00 のボックスを選び、先頭行にフォーカス
    Private Sub SelectBox(ByVal strNode As String)
        ' Reading Handle makes WinForms create the list view's window before the view routine
        ' fills it and an item is focused.
        Dim h As IntPtr = Forms.NAAG00.lstListView.Handle
        Forms.NAAG00.tvTreeView.Nodes.Clear()
        ' The tree is reduced to one node whose key and text are strNode, so the SelectedNode.Name
        ' check below compares against exactly that key.
        Forms.NAAG00.tvTreeView.SelectedNode = Forms.NAAG00.tvTreeView.Nodes.Add(strNode, strNode)
        Dim lngErr As Integer, strMsg As String = ""
        ' Each box name calls the routine that fills its list. Any other name calls none, leaving
        ' the list as it was.
        Select Case strNode
            Case "R1C1M2" : NAAP01.NAAP01_SendAns_View(lngErr, strMsg)
            Case "R1C3M1" : NAAP01.NAAP01_SinsaRcv_View(lngErr, strMsg)
            Case "R1C4M1" : NAAP01.NAAP01_SinsaPrt_View(lngErr, strMsg)
            Case "R1C5M1" : NAAP01.NAAP01_RenRcv_View(lngErr, strMsg)
        End Select
        ' Items(0) throws when the list is empty, so a box can be selected only after a mail for
        ' it has been received or sent.
        Forms.NAAG00.lstListView.FocusedItem = Forms.NAAG00.lstListView.Items(0)
        Assert.IsNotNull(Forms.NAAG00.lstListView.FocusedItem)
        Assert.AreEqual(strNode, Forms.NAAG00.tvTreeView.SelectedNode.Name)
    End Sub

    Private Shared Function Field(ByVal strKakuNo As String, ByVal strField As String) As String
        Dim rs As New ADODB.Recordset
        ' Reads the first row for the number; CStr throws if the column is null, so only filled
        ' columns should be asked for.
        rs.Open("SELECT * FROM N0010_DENSOTBL WHERE N0010_KAKUNO='" & strKakuNo & "'", NAAP01.g_objADOCn)
        Field = CStr(rs.Fields(strField).Value)
        rs.Close()
    End Function

    ' 画面のイベント処理を呼び、出たメッセージを返す
    Private Function Run(ByVal frm As Object, ByVal strHandler As String) As String
        ' Cleared first so the result holds only what this handler showed; an empty result means
        ' no message appeared.
        m_Box.Texts.Clear()
        CallHandler(frm, strHandler)
        ' Lets queued window messages run, so anything the handler posted is processed before the
        ' texts are read.
        Application.DoEvents()
        Return m_Box.All
    End Function

    <Test>
    Public Sub DecryptRetry_WrongThenRightPassword()
        ' Encrypted with a password other than the registered one, so ReDecrypt with the
        ' registered password fails and N0010_ANSERKBN stays at "6".
        Dim strKakuNo = Receive61("other999")
        Assert.AreEqual("6", Field(strKakuNo, "N0010_ANSERKBN"))
        ' NAAG00 が NAAG21 を開く前の AES 再復号: 登録パスワードでは復号できず「異常終了」
        Assert.IsTrue(NAAP01.NAAP01_AesExist_Check(strKakuNo))
        Assert.IsFalse(NAAP01.NAAP01_Aes_ReDecrypt(strKakuNo, "61"))
        Assert.AreEqual("6", Field(strKakuNo, "N0010_ANSERKBN"))
        SelectBox("R1C3M1")
        Dim frm = Forms.NAAG02
        frm.Show()
        ' NAAG02 is run three times on the same mail: with an empty password box, a wrong password
        ' and the right one. Only the last may show nothing; it must set the entry to "3", fill
        ' N0010_SINSAYM and leave R2406.zip in place of the .aes file.
        StringAssert.Contains("パスワードが設定されていません", Run(frm, "cmdGoRun_Click"))
        frm.txtEncPassword.Text = "wrong"
        StringAssert.Contains("パスワードが違うため", Run(frm, "cmdGoRun_Click"))
        frm.txtEncPassword.Text = "other999"
        Assert.AreEqual("", Run(frm, "cmdGoRun_Click"))
        Assert.AreEqual("3", Field(strKakuNo, "N0010_ANSERKBN"))
        Assert.AreEqual("202406", Field(strKakuNo, "N0010_SINSAYM"))
        Assert.IsTrue(File.Exists(MailDir(strKakuNo) & "/Files/R2406.zip"))
        Assert.IsFalse(File.Exists(MailDir(strKakuNo) & "/Files/R2406.zip.aes"))
        ' 審査印刷情報(81)を別パスワードで受け、登録パスワードを直してから開く: AES 再復号で正常
        NAAP01.g_strEncPassword = "other999"
        strKakuNo = Receive81()
        Assert.AreEqual("6", Field(strKakuNo, "N0010_ANSERKBN"))
        NAAP01.g_strEncPassword = PWD
        Assert.IsTrue(NAAP01.NAAP01_Aes_ReDecrypt(strKakuNo, "81"))
        Assert.AreEqual("3", Field(strKakuNo, "N0010_ANSERKBN"))
        Assert.AreEqual("S11", Field(strKakuNo, "N0010_DATASBT"))
    End Sub

    Private Function OpenForm(ByVal strForm As String, ByVal strNode As String) As Object
        SelectBox(strNode)
        ' SelectBox runs first, so the new form opens with the box list already filled and its
        ' first row focused.
        CallByName(Forms, strForm, CallType.Get).Dispose()     ' NAAG00 と同じく毎回新しいインスタンス
        Dim frm = CallByName(Forms, strForm, CallType.Get)
        frm.Show()
        Return frm
    End Function

    Private Function NewFolder(ByVal strName As String) As String
        NewFolder = AppDir & "/Out/" & strName
        ' Deleting and recreating the folder means each output check sees only files written by
        ' this run; the path is returned through the function name.
        If Directory.Exists(NewFolder) Then Directory.Delete(NewFolder, True)
        Directory.CreateDirectory(NewFolder)
    End Function

    ' スタンドインプログラムが受け取った引数（stand-in.log）を待つ
    Private Shared Function StandInLog(ByVal strLog As String, ByVal strExpected As String) As Boolean
        ' Polls up to 50 times with 200 ms pauses, about ten seconds in all, because the file may
        ' appear some time after the handler returns. Returns False only after every try misses.
        For i = 1 To 50
            If File.Exists(strLog) AndAlso File.ReadAllText(strLog).Contains(strExpected) Then Return True
            Threading.Thread.Sleep(200)
        Next
        Return False
    End Function

    <Test>
    Public Sub AttachmentOptions_ExtractConvertPrintKyufuWeb()
        Dim strKakuNo = Receive61(PWD)
        Dim frm = OpenForm("NAAG21", "R1C3M1")
        ' One row per zip entry: the two CSVs, the xcp and the PDF.
        Assert.AreEqual(4, frm.lstListView.Items.Count)
        frm._optKinou_0.Checked = True
        frm.txtOutFile.Text = ""
        StringAssert.Contains("格納するフォルダが設定されていません", Run(frm, "cmdGoRun_Click"))
        ' Flat extract: the entries land directly in this folder even though the zip stores them
        ' under a nested path.
        frm.txtOutFile.Text = NewFolder("Kaitou")
        StringAssert.Contains("解凍し、出力しました", Run(frm, "cmdGoRun_Click"))
        FileAssert.Exists(AppDir & "/Out/Kaitou/S11RESULT01.csv")
        FileAssert.Exists(AppDir & "/Out/Kaitou/S11_202406_00001.pdf")
        ' 形式変換: Fix\Work に解凍して NAB01.exe、帳票印刷: List\出力 に解凍して NAC41.exe
        File.Delete(AppDir & "/stand-in.log")
        For Each opt In {"_optKinou_1", "_optKinou_2"}
            frm = OpenForm("NAAG21", "R1C3M1")
            ' Each pass reopens NAAG21, so no option or folder from the previous pass stays set.
            CallByName(frm, opt, CallType.Get).Checked = True
            Assert.AreEqual("", Run(frm, "cmdGoRun_Click"))
            ' The form fills txtOutFile itself, with backslashes, so it is converted for the file
            ' check but passed unchanged to the log match.
            FileAssert.Exists(frm.txtOutFile.Text.Replace("\", "/") & "/S11RESULT02.csv")
            ' The expected text is the program name, a space and the output folder; the log's
            ' whole content is the failure message.
            Assert.IsTrue(StandInLog(AppDir & "/stand-in.log", If(opt = "_optKinou_1", "NAB01.exe ", "NAC41.exe ") & frm.txtOutFile.Text), File.ReadAllText(AppDir & "/stand-in.log"))
        Next
        frm = OpenForm("NAAG21", "R1C3M1")
        frm._optKinou_3.Checked = True
        StringAssert.Contains("解凍し、出力しました", Run(frm, "cmdGoRun_Click"))
        ' Keep-folders extract: the nested path from the zip is rebuilt under the output folder.
        FileAssert.Exists(frm.txtOutFile.Text.Replace("\", "/") & "/S000034567/202406/001/S11RESULT01.csv")
        frm = OpenForm("NAAG21", "R1C3M1")
        frm._optKinou_4.Checked = True
        Assert.AreEqual("", Run(frm, "cmdGoRun_Click"))
        ' This option is expected to open the page whose address Receive passed to Write_Proc.
        Assert.AreEqual("https://127.0.0.1/info/", SHDocVw.InternetExplorer.LastUrl)
    End Sub

    ' 特別徴収(N)の形式変換: 解凍先の出力フォルダにある CSV 以外のファイルが残る
    <Test>
    Public Sub NUserConvert_KeepsNonCsvEntries()
        ' Switching user empties that user's mail folder, so only the mail received next is in the
        ' box.
        Login("N00001234567")
        Receive61(PWD)
        Dim frm = OpenForm("NAAG21", "R1C3M1")
        frm._optKinou_1.Checked = True
        Assert.AreEqual("", Run(frm, "cmdGoRun_Click"))
        ' Checks that the PDF from the zip is still there after conversion, not only the CSVs.
        FileAssert.Exists(frm.txtOutFile.Text.Replace("\", "/") & "/S11_202406_00001.pdf")
    End Sub

    ' 特別徴収(N)の添付確認: Web表示のあとの解凍保存も NAAG01 から開いたときの dta 変換をする
    <Test>
    Public Sub NUserAttachment_SaveAfterWebStillConverts()
        Login("N00001234567")
        Dim strSent = Sent()
        ' No attachments; the IF area names strSent, so the reply is tied to that sent mail.
        Receive("transmit regist", "登録通知" & vbCrLf, New Dictionary(Of String, Byte()), , , "0000000000" & strSent & ",Success,,,")
        Dim frm = OpenForm("NAAG01", "R1C1M2")
        For Each it As ListViewItem In frm.lstListView.Items
            ' The row whose column 6 holds the sent mail's number is both focused and selected.
            If it.SubItems(6).Text = strSent Then frm.lstListView.FocusedItem = it : it.Selected = True
        Next
        NAAP01.g_strFormObjectName = "NAAG01"
        Dim g25 = Forms.NAAG25
        g25.Show()
        g25._optKinou_1.Checked = True
        ' The message from this first run is not checked; it runs only so that the save below
        ' follows it.
        Run(g25, "cmdGoRun_Click")
        g25._optKinou_0.Checked = True
        g25.txtOutFile.Text = NewFolder("NTenpu")
        StringAssert.Contains("指定されたフォルダに出力しました", Run(g25, "cmdGoRun_Click"))
        ' The sent zip held S11DATA.csv, and the saved attachment is expected as S11DATA.dta.
        FileAssert.Exists(AppDir & "/Out/NTenpu/S11DATA.dta")
        frm.Close()
    End Sub

    ' 高額合算(H)ユーザの帳票印刷: エントリー機能（DSN N_KEntryDB のフォルダ）の NKC41.exe に List\NAAWK を渡す
    <Test>
    Public Sub HUserPrint_StartsNKC41OfEntryFolder()
        Login("H00001234567")
        Receive61(PWD)
        ' Both flags are set before OpenForm, so they are in force when NAAG21 is created and run.
        NAAP01.g_lngPrintSW = 1
        NAAP01.g_IngTreeFromFlag = 1        ' NAAG00 が審査結果の行から開くとき
        Dim frm = OpenForm("NAAG21", "R1C3M1")
        frm._optKinou_2.Checked = True
        ' This user's program writes its log under NKA01, so that file is cleared instead of the
        ' one in AppDir.
        File.Delete(AppDir & "/NKA01/stand-in.log")
        Assert.AreEqual("", Run(frm, "cmdGoRun_Click"))
        Assert.IsTrue(StandInLog(AppDir & "/NKA01/stand-in.log", "NKC41.exe " & frm.txtOutFile.Text))
    End Sub

    ' 審査印刷情報(81): PDF・xcp・送付状 xml の zip を AES で
    Private Function Receive81() As String
        ' Unlike Receive61, the entries have no folder path. Contact type "1" and contact info "8"
        ' are passed, and PrintInfo expects N0010_DENBNSBT "81".
        Return Receive("transmit contact", "審査印刷情報" & vbCrLf, New Dictionary(Of String, Byte()) From {
            {"P2406.zip.aes", Aes(Zip("S11_202406_00001.pdf", "S11LIST0000000202406.xcp", "S11COVER.xml"), PWD)}}, "1", "8")
    End Function

    <Test>
    Public Sub PrintInfo_SavePdfOpenPdfAndPrintXcp()
        Dim strKakuNo = Receive81()
        Assert.AreEqual("81", Field(strKakuNo, "N0010_DENBNSBT"))
        Dim frm = OpenForm("NAAG24", "R1C4M1")
        frm._optKinou_0.Checked = True
        frm.txtOutFile.Text = NewFolder("Insatsu")
        StringAssert.Contains("指定されたフォルダに出力しました", Run(frm, "cmdSave_Click"))
        ' The saved PDF is expected under a shorter name than the zip entry's.
        FileAssert.Exists(AppDir & "/Out/Insatsu/S1100001.pdf")
        ' PDF のダブルクリック: ShellExecute が関連付け（xdg-open）に渡す
        Dim strBin = NewFolder("bin")
        ' A shell script that writes its first argument to the file "opened", so the wait below
        ' can see which file the double-click passed.
        File.WriteAllText(strBin & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > " & strBin & "/opened" & vbLf)
        Process.Start("chmod", "+x " & strBin & "/xdg-open").WaitForExit()
        ' Prepending makes this script the first xdg-open found; the change lasts for the rest of
        ' the process.
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & Environment.GetEnvironmentVariable("PATH"))
        frm.lstListViewPdfAddFil.FocusedItem = frm.lstListViewPdfAddFil.Items(0)
        Run(frm, "lstListViewPdfAddFil_DoubleClick")
        Assert.IsTrue(StandInLog(strBin & "/opened", "S11_202406_00001.pdf"))
        frm.Close()
        ' 国保(H)ユーザは xcp を PCPP01 で印刷
        Login("H00001234567")
        strKakuNo = Receive81()
        frm = OpenForm("NAAG24", "R1C4M1")
        frm._optKinou_1.Checked = True
        ' The first xcp in the attachment list must be selected before the print option is run.
        frm.lstListViewAddFil.Items(0).Selected = True
        StringAssert.Contains("正常に印刷しました", Run(frm, "cmdSave_Click"))
        ' The print is checked through the spool log, which must name the xcp.
        StringAssert.Contains("S11LIST0000000202406.xcp", File.ReadAllText(AppDir & "/System/Spool/print.log"))
        frm.Close()
    End Sub

    ' 送信済みデータメール(21): NAAG10 の登録と同じく N0010/N0005 と S_Mail
    Private Function Sent() As String
        m_Seq += 1
        Dim t As New NAAP01.N0010MAILTBL
        ' Uses the same number format and counter as Receive, and the reference number equals it.
        t.strTblKakuNo = NAAP01.g_strOwnNoSeq & "24001" & m_Seq.ToString("0000")
        t.strTblSeirNo = t.strTblKakuNo : t.strTblDenbnSbt = "21" : t.strTblAnserKbn = "2" : t.dteTblSrDate = Now
        t.strTblSubject = "Transmit DataSend" : t.strTblTextSubject = "データ送信" : t.strTblText = "送信本文" : t.lngTblFileNum = 1
        Dim strDir = AppDir & "/System/MailData/" & NAAP01.g_strOwnNo & "/S_Mail/S_" & t.strTblKakuNo
        ' Sent mails live under S_Mail with the attachment zip in WorkFiles; lngTblFileNum 1
        ' matches the single zip.
        Directory.CreateDirectory(strDir & "/WorkFiles")
        File.WriteAllBytes(strDir & "/WorkFiles/S11DATA.zip", Zip("S11DATA.csv"))
        Dim lngErr As Integer, strMsg As String = ""
        ' A False result fails the test with strMsg as the reason.
        Assert.IsTrue(NAAP01.NAAP01_DensoTbl_Add(t, lngErr, strMsg), strMsg)
        Return t.strTblKakuNo
    End Function

    <Test>
    Public Sub SentMailDetails_HistoryErrorsCsvErrWebInfoAttachments()
        Dim strSent = Sent()
        ' 登録通知（様式エラーあり）: CsvErr.txt と TransmitInfo.txt 付き
        Dim strReply = Receive("transmit regist", "登録通知" & vbCrLf & "様式エラーがあります。" & vbCrLf, New Dictionary(Of String, Byte()) From {
            {"CsvErr.txt", Text.Encoding.GetEncoding(932).GetBytes("S11DATA.csv,3,5,E001,日付の形式が誤っています" & vbCrLf & "S11DATA.csv,4,2,E002,必須項目がありません" & vbCrLf)},
            {"TransmitInfo.txt", Text.Encoding.GetEncoding(932).GetBytes("<TransmitInfo><Count>2</Count></TransmitInfo>")}}, , , "0000000000" & strSent & ",Success,,,Error")
        ' The test expects this reply registered with N0010_ANSERKBN "5".
        Assert.AreEqual("5", Field(strReply, "N0010_ANSERKBN"))
        Dim frm = OpenForm("NAAG01", "R1C1M2")
        ' Two rows, the sent mail and its reply; the sent mail's body is shown first.
        Assert.AreEqual(2, frm.lstListView.Items.Count)
        StringAssert.Contains("送信本文", frm.txtText.Text)
        ' 返信の行を選ぶと本文・拡張情報が替わる
        For Each it As ListViewItem In frm.lstListView.Items
            If it.SubItems(6).Text = strReply Then frm.lstListView.FocusedItem = it : it.Selected = True
        Next
        ' The click handler is expected to reload the body and attachment list for the focused
        ' row.
        Run(frm, "lstListView_Click")
        StringAssert.Contains("様式エラーがあります", frm.txtText.Text)
        Assert.AreEqual(2, frm.lstListViewAddFil.Items.Count)
        Dim g22 = Forms.NAAG22
        g22.Show()
        Assert.AreEqual(2, g22.lstListView.Items.Count)
        ' The first row comes from the first CsvErr line, whose error code is expected in column
        ' 4.
        Assert.AreEqual("E001", g22.lstListView.Items(0).SubItems(4).Text)
        g22.Close()
        Dim g23 = Forms.NAAG23
        g23.Show()
        ' NAAG23 is expected to write TransmitInfo.txt's content to this XML file in Shift_JIS.
        StringAssert.Contains("<Count>2</Count>", File.ReadAllText(AppDir & "/System/Temp/Xml/Web様式情報.XML", Text.Encoding.GetEncoding(932)))
        g23.Close()
        ' 添付確認（NAAG25）: 保存先なしはメッセージ、指定すれば添付をコピー
        NAAP01.g_strFormObjectName = "NAAG01"
        Dim g25 = Forms.NAAG25
        g25.Show()
        g25._optKinou_0.Checked = True
        g25.txtOutFile.Text = ""
        StringAssert.Contains("格納するフォルダが設定されていません", Run(g25, "cmdGoRun_Click"))
        g25.txtOutFile.Text = NewFolder("Tenpu")
        StringAssert.Contains("指定されたフォルダに出力しました", Run(g25, "cmdGoRun_Click"))
        FileAssert.Exists(AppDir & "/Out/Tenpu/CsvErr.txt")
        frm.Close()
    End Sub

    <Test>
    Public Sub NumberUser_Encs01DecryptAndOutputFlag()
        Login("A00001234567")
        ' ENCS01 の鍵（データ種別 = ユーザID の末尾を 0 に）と、その鍵で暗号化した zip
        Directory.CreateDirectory(AppDir & "/System/Key")
        File.WriteAllText(AppDir & "/System/Key/A00001234560.key", "key-A0")
        ' The key comes from the key file's text through Rfc2898DeriveBytes with 10000 iterations,
        ' and its 32 bytes give an AES-256 key.
        Dim salt(15) As Byte, iv(15) As Byte, inner() As Byte = Zip("5J1KEKKA.csv")
        Dim enc() As Byte
        Using kdf As New Security.Cryptography.Rfc2898DeriveBytes("key-A0", salt, 10000), a = Security.Cryptography.Aes.Create()
            enc = a.CreateEncryptor(kdf.GetBytes(32), iv).TransformFinalBlock(inner, 0, inner.Length)
        End Using
        Dim strTmp = Path.GetTempFileName()
        ' The layout written is a 16-byte salt, a 16-byte IV and then the AES output, so the first
        ' 32 bytes are a header.
        File.WriteAllBytes(strTmp, salt.Concat(iv).Concat(enc).ToArray())
        Dim strWrap = Path.GetTempFileName() & ".zip", s1 = "", s2 = ""
        Dim z As New NDL020.NDLC020
        ' Copied to the name 5J1KEKKA.zip so the wrapping zip's entry carries that name; the
        ' result is then AES-encrypted with PWD like any other result mail.
        File.Copy(strTmp, Path.GetDirectoryName(strTmp) & "/5J1KEKKA.zip", True)
        z.ArchivePackFilesZip(Path.GetDirectoryName(strTmp) & "/5J1KEKKA.zip", strWrap, "", 0)
        Dim strKakuNo = Receive("transmit result", "審査結果" & vbCrLf, New Dictionary(Of String, Byte()) From {{"R2406.zip.aes", Aes(File.ReadAllBytes(strWrap), PWD)}})
        Dim frm = OpenForm("NAAG21", "R1C3M1")
        frm._optKinou_0.Checked = True
        frm.txtOutFile.Text = NewFolder("Kojin")
        Assert.AreEqual(strKakuNo, frm.txtKakuNo.Text)
        ' Both layers are expected to be removed, the AES wrapper and the key-file encryption
        ' inside, leaving the CSV but not the inner zip.
        StringAssert.Contains("復号化し、出力しました", Run(frm, "cmdGoRun_Click"))
        FileAssert.Exists(AppDir & "/Out/Kojin/5J1KEKKA.csv")
        FileAssert.DoesNotExist(AppDir & "/Out/Kojin/5J1KEKKA.zip")
        ' After output, the entry's N0010_YOBI2 is expected to be "1" and the mail's Files folder
        ' empty.
        Assert.AreEqual("1", Field(strKakuNo, "N0010_YOBI2"))
        Assert.AreEqual(0, Directory.GetFiles(MailDir(strKakuNo) & "/Files").Length)
    End Sub

    <Test>
    Public Sub PasswordChange_OpensPasswordPage()
        ' Needs only the SetUp login; no mail is received.
        Forms.NAAG00.mnuChangePassword.PerformClick()
        Assert.AreEqual("https://127.0.0.1/password/", SHDocVw.InternetExplorer.LastUrl)
    End Sub

    <Test>
    Public Sub TekiseiWeb_OpensUrlAddInfoPage()
        Forms.NAAG00.mnuInternetExplorer.PerformClick()
        Assert.AreEqual("https://127.0.0.1/tekisei/", SHDocVw.InternetExplorer.LastUrl)
    End Sub

End Class
