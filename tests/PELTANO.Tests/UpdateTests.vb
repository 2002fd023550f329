Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' プログラム更新（FTP: 127.0.0.1 の共有サーバ、ReleaseVersion5.ini は PELTANO 1.0.1 を提供）と
' 送受信後の更新確認の FTP 部分。レジストリは共有のまま読むだけ（PELTANO 1.0.0）。「最新」はメモリ上の版で作る。
<TestFixture>
Public Class UpdateTests

    Private Const USER_ID As String = "H00002345678"

    Private ReadOnly Property DownloadDir As String
        Get
            ' The tests look for downloaded updates and release lists in this folder.
            Return AppDir & "\Download"
        End Get
    End Property

    ' 起動時と同じ順: INI・DB、利用フォルダ、ログインしたユーザ（IP 指定で 127.0.0.1）、DENSO_START
    <SetUp>
    Public Sub StartAsUser()
        FreshStart()
        Assert.IsTrue(NAAP01.NAAP01_FileCreate_Proc(0, ""))
        NAAP01.g_strUserID = USER_ID
        NAAP01.g_strUserPassword = "pass1234"
        NAAP01.g_strConnInfoChange = "0"
        NAAP01.g_strConnIpAddr = "127.0.0.1"
        NAAP01.g_strFtpDir = ""
        ' Earlier downloads are removed so each test starts without an update file or a release
        ' list. File.Delete does not throw when the file is absent.
        For Each f In {"PELTANOUpdate.exe", "ReleaseVersion5.ini"}
            File.Delete(DownloadDir & "\" & f)
        Next
        ' DENSO_START runs after the user globals are set, because it reads them.
        NAAP01.DENSO_START()
    End Sub

    ' NAAG60 の［受信］を押し、出たメッセージを返す
    Private Function Receive(ByVal answer As DialogResult) As String
        ' The answerer is created before the form so that boxes raised by the click are answered.
        ' Its collected text is returned before Using disposes it.
        Using a As New MsgBoxAnswerer(answer)
            Dim f As New NAAG60
            f.Show()
            f.cmdRecieve.PerformClick()
            f.Close()
            Return a.All
        End Using
    End Function

    Private Function N9020(ByVal field As String) As Object
        Dim rs As ADODB.Recordset = NAAP01.g_objADOCn.Execute("SELECT * FROM N9020_DLHISTORYTBL")
        ' Only the first history row is read. Nothing marks an empty table, which the tests use to
        ' confirm that no row was written.
        N9020 = If(rs.EOF, Nothing, rs.Fields(field).Value)
        rs.Close()
    End Function

    ' ダウンロード済みの行を［プログラム］ボックスに出し、フォーカスを置く（NAAG26/NAAG62 はそれを読む）
    Private Sub ShowProgramBox()
        ' Answering No declines the install, so the update stays downloaded and leaves a history
        ' row for the list view to show.
        Receive(DialogResult.No)
        Assert.IsTrue(NAAP01.NAAP01_RenProg_View(0, ""))
        Forms.NAAG00.lstListView.Items(0).Focused = True
    End Sub

    <Test>
    Public Sub Receive_NewerOnServer_DownloadsRecordsAndOffersInstall()
        Dim msgs As String = Receive(DialogResult.No)
        StringAssert.Contains("プログラムのインストールを始めます", msgs)
        ' Comparing lengths with the server copy confirms that the whole file was transferred.
        Assert.AreEqual(New FileInfo("/tmp/peltano-srv/ftp/PELTANOUpdate.exe").Length, New FileInfo(DownloadDir & "\PELTANOUpdate.exe").Length)
        Assert.AreEqual("D", N9020("N9020_APPKBN"))
        Assert.AreEqual("1.0.1", N9020("N9020_VERSION"))
        Assert.AreEqual("0", N9020("N9020_INTROKBN"))
        StringAssert.Contains("RETR /PELTANOUpdate.exe", File.ReadAllText(AppDir & "\ftp.log"))
    End Sub

    <Test>
    Public Sub Receive_NothingNewer_SaysLatest()
        ' The conversion rules tested below turn "01000001" into 1.0.1, the same version the
        ' server offers, so nothing counts as newer.
        NAAP01.g_tblDownloadSoft(0).strHexVersion = "01000001"
        Assert.AreEqual("ご利用のプログラムは最新です。", Receive(DialogResult.OK))
        Assert.IsNull(N9020("N9020_APPKBN"))
    End Sub

    <Test>
    Public Sub Receive_ServerUnreachable_ReportsConnectionError()
        ' The test expects the connection to port 2 on the local host to fail. Both error boxes
        ' then appear in the joined text, the connection error first.
        NAAP01.g_strConnIpAddr = "127.0.0.1:2"
        Dim msgs As String = Receive(DialogResult.OK)
        StringAssert.StartsWith("サーバ(FTP)と接続中にエラーが発生しました。", msgs)
        StringAssert.Contains("ファイルのダウンロードでエラーが発生しました。", msgs)
    End Sub

    <Test>
    Public Sub NAAG61_Save_WritesSwitchesToIni()
        Dim ini As String = AppDir & "\N_DensoEx.ini"
        ' Saving from the form rewrites the shared INI file, so its contents are kept here and
        ' written back in Finally.
        Dim saved As String = File.ReadAllText(ini)
        Try
            Using a As New MsgBoxAnswerer(DialogResult.OK)
                Dim f As New NAAG61
                f.Show()
                f.optKAA01_2.Checked = True
                f.cmdGoRun.PerformClick()
                StringAssert.Contains("正しく設定しました", a.All)
            End Using
            Assert.AreEqual("0", NAAP01.g_tblDownloadSoft(1).strDownloadUse)
            ' Setting the value to "1" in memory and then reading the file again proves that the
            ' "0" comes from the saved file.
            NAAP01.g_tblDownloadSoft(1).strDownloadUse = "1"
            Assert.IsTrue(NAAP01.NAAP01_ReadExIni(ini, 0, ""))
            Assert.AreEqual("0", NAAP01.g_tblDownloadSoft(1).strDownloadUse)
        Finally
            File.WriteAllText(ini, saved)
        End Try
    End Sub

    <Test>
    Public Sub NAAG26_CopiesToChosenFolderAndMarksYobi4()
        ShowProgramBox()
        Dim dest As String = Path.Combine(Path.GetTempPath(), "naag26")
        Directory.CreateDirectory(dest)
        Try
            Using a As New MsgBoxAnswerer(DialogResult.OK)
                Dim f As New NAAG26
                f.Show()
                ' The first click has no folder set and must be refused. The second click uses the
                ' temporary folder.
                f.cmdGoRun.PerformClick()
                StringAssert.Contains("保存先のフォルダが指定されていません", a.All)
                f.txtOutFolder.Text = dest
                f.cmdGoRun.PerformClick()
                StringAssert.Contains("指定されたフォルダに更新プログラムを保存しました。", a.All)
            End Using
            Assert.IsTrue(File.Exists(dest & "/PELTANOUpdate.exe"))
            Assert.AreEqual("1", N9020("N9020_YOBI4"))
        Finally
            Directory.Delete(dest, True)
        End Try
    End Sub

    <Test>
    Public Sub NAAG62_DeletesRowAndFile()
        ShowProgramBox()
        Using a As New MsgBoxAnswerer(DialogResult.OK)
            Dim f As New NAAG62
            f.Show()
            f.cmdGoRun.PerformClick()
            StringAssert.Contains("正常にダウンロード履歴を削除しました。", a.All)
        End Using
        Assert.IsNull(N9020("N9020_APPKBN"))
        Assert.IsFalse(File.Exists(DownloadDir & "\PELTANOUpdate.exe"))
    End Sub

    <Test>
    Public Sub DensoStart_UnappliedDownload_IsOffered()
        ' This leaves an update that has been downloaded but not applied. Answering No to the
        ' offer at start-up keeps INTROKBN at "0".
        Receive(DialogResult.No)
        Using a As New MsgBoxAnswerer(DialogResult.No)
            NAAP01.DENSO_START()
            StringAssert.StartsWith("伝送通信ソフトのダウンロード済み更新ファイルが未適用の状態です。", a.All)
        End Using
        Assert.AreEqual("0", N9020("N9020_INTROKBN"))
    End Sub

    <Test>
    Public Sub NAAG40Helpers_FetchReleaseListAndSchedule()
        Using a As New MsgBoxAnswerer(DialogResult.OK)
            ' The helpers are called through the default NAAG60 instance. Any box text is passed
            ' as the assertion message.
            Assert.IsTrue(Forms.NAAG60.NAAP01_Down_ReleaseVersion_INI("127.0.0.1", USER_ID, "pass1234", "", NAAP01.g_DownLoadToDir, "ReleaseVersion5.ini"), a.All)
            StringAssert.Contains("[PELTANO]", File.ReadAllText(DownloadDir & "\ReleaseVersion5.ini"))
            Try
                Assert.IsTrue(Forms.NAAG60.NAAP01_Down_P_Schedule_INI("127.0.0.1", USER_ID, "pass1234", "", NAAP01.g_DownLoadToDir, "P_SCHEDULE.ini"), a.All)
                ' The schedule file is expected in the application folder, not in Download, and is
                ' removed afterwards.
                Assert.IsTrue(File.Exists(AppDir & "\P_SCHEDULE.ini"))
            Finally
                File.Delete(AppDir & "\P_SCHEDULE.ini")
            End Try
        End Using
    End Sub

    ' ReleaseVersion5.ini を Download に置いて判定する。最初に新しい版を持つ部品が選ばれ、DownloadUse=0 は飛ばす
    <Test>
    Public Sub DownloadDecision_FirstNewerComponent_SkipsExcluded()
        ' By the conversion rules, PELTANO 01000000 is 1.0.0, which is not newer than the
        ' installed 1.0.0. KAA01 is 1.0.2 and NKA01 is 1.0.3, so KAA01 is the first newer
        ' component.
        File.WriteAllText(DownloadDir & "\ReleaseVersion5.ini",
            "[PELTANO]" & vbCrLf & "File=P.exe" & vbCrLf & "Version=01000000" & vbCrLf & "Date=2025/04/01" & vbCrLf &
            "[KAA01]" & vbCrLf & "File=K.exe" & vbCrLf & "Version=01000002" & vbCrLf & "Date=2025/05/01" & vbCrLf &
            "[NKA01]" & vbCrLf & "File=N.exe" & vbCrLf & "Version=01000003" & vbCrLf & "Date=2025/06/01" & vbCrLf)
        Dim kbn As String = "", fil As String = "", ver As String = "", rel As String = "", name As String = ""
        Assert.IsTrue(NAAP01.NAAP01_Download_Decision(kbn, fil, ver, rel, name))
        Assert.AreEqual({"F", "K.exe", "1.0.2", "2025/05/01", "給付実績検索システム"}, {kbn, fil, ver, rel, name})

        ' Excluding entry 1 (KAA01) moves the choice on to NKA01.
        NAAP01.g_tblDownloadSoft(1).strDownloadUse = "0"
        Assert.IsTrue(NAAP01.NAAP01_Download_Decision(kbn, fil, ver, rel, name))
        Assert.AreEqual({"G", "N.exe", "1.0.3"}, {kbn, fil, ver})

        ' Once NKA01 matches at 1.0.3, no component is newer. The call still returns True, with an
        ' empty kind.
        NAAP01.g_tblDownloadSoft(2).strHexVersion = "01000003"
        Assert.IsTrue(NAAP01.NAAP01_Download_Decision(kbn, fil, ver, rel, name))
        Assert.AreEqual("", kbn)
    End Sub

    <Test>
    Public Sub VersionConversions_HexAndDecimal()
        Assert.AreEqual("1.2.3", NAAP01.NAAP01_HexVer_To_DecVer("01020003"))
        ' Two hex digits give the major number, two give the minor, and four give the last part:
        ' 0A is 10, 0B is 11, and 0100 is 256.
        Assert.AreEqual("10.11.256", NAAP01.NAAP01_HexVer_To_DecVer("0A0B0100"))
        Assert.AreEqual("01020003", NAAP01.NAAP01_DecVer_To_HexVer("1.2.3"))
        Assert.AreEqual("0A0B0100", NAAP01.NAAP01_DecVer_To_HexVer("10.11.256"))
    End Sub

End Class
