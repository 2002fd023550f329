' Main window of the transmission client. It builds a tree of mail boxes whose layout depends on
' the first character of g_strUserID. It fills lstListView from the NAAP01 view loader of the
' selected leaf and shows the focused row's subject, sender, recipient and body. Leaf keys such as
' R1C1M1 are shared by every handler, as are the column positions each loader produces. Handlers
' that open a dialog first set g_lngRefresh_SW to 1, and NAAG00_Activated reloads only while it is
' 1. Automatic receipt runs at first activation and then from tmrAutoRcv.
Option Strict Off
Option Explicit On

Imports NAAP01
Partial Friend Class NAAG00
    Inherits System.Windows.Forms.Form

    '４７列ソート処理
    Private lvwColumnSorter As ListViewColumnSorter

    'オートメール受信使用可
    Private isMailAutoRcv As Boolean    'メールオートメール受信時において処理が重複しないようにする為
    ''' <summary>
    ''' True while an automatic receive is running, set by both the startup receive in
    ''' NAAG00_Activated and tmrAutoRcv_Tick. While it is True the activation handler does not
    ''' create and start a new tmrAutoRcv, so an activation raised during a receive cannot add a
    ''' second running timer. isMailAutoRcv above is set True by the startup receive and never
    ''' cleared, which limits that receive to once per session.
    ''' </summary>
    Private isCanAutoRcv As Boolean     '反映(キャンセル)ボタン押下項目
    ''' <summary>
    ''' Key of the node seen at the previous selection. tvTreeView_NodeClick clears txtSearch only
    ''' when the new node's key differs, so reselecting the same box through btnSearch or btnCancel
    ''' keeps the typed search text.
    ''' </summary>
    Private prevNode As String          'ノードチェンジ項目

    ''' <summary>
    ''' Lays out the window for the user's system, chosen by the first character of g_strUserID.
    ''' That character picks the root caption and three flags: the web-display button, whether box
    ''' R1C2 is kept and whether box R1C4 is kept. For A, B and C users some commands are also
    ''' hidden. The fixed node keys R0, R1, R1C1 to R1C5 and their leaves are then built. Any error
    ''' after the On Error line jumps to ErrorHandler, which shows the code and reason and then
    ''' stops the whole application.
    ''' </summary>
    Private Sub NAAG00_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim strErrMessage As String
        Dim strStateDispSub As String
        Dim lngResultDisp As Integer
        Dim lngResultAutoRcv As Integer
        Dim lngResultKouhyou As Integer
        ' Declared Integer despite its prefix. Set to 1 only on the T/S branch below; the later
        ' T/S block reads it to decide whether toolbar item 11 and mnuCsvRead are shown.
        Dim strJbltSend_btn_enabled As Integer = -1                                    '支払通制売送信ボタンの表示判定（１：表示、-１：非表示）
        ' Set to 1 only for H users inside the final Else branch; the H block after the system
        ' choice reads it to show toolbar item 11 and mnuCsvRead.
        Dim strNkaCsv_btn_enabled As Integer = -1                                      '交換情報エントリー取込ボタンの表示判定（１：表示、-１：非表示）

        Dim rootNode As System.Windows.Forms.TreeNode       'ツリーノード

        '形名４７列ソート処理
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter is attached here once at load; lstListView_ColumnClick attaches it again for
        ' each sort and detaches it afterwards.
        Me.lstListView.ListViewItemSorter = lvwColumnSorter

        '4列ソートイベントの設定
        ListViewVB6(lstListView)

        ' From here on any runtime error goes to ErrorHandler, which ends the application after
        ' the message.
        On Error GoTo ErrorHandler

        'フォームを画面中央に表示
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        ' Together with the line above, centres the form on the primary screen; for a 1920x1080
        ' screen and an 800x600 form, Left = (1920-800)/2 = 560 and Top = (1080-600)/2 = 240.
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

        Me.Text = "伝送通信ソフト"

        '出力日時表示
        Me._sbStatusBar_Panel2.Text = DateTime.Now.ToString("yyyy/MM/dd")
        ' Panel2 holds the date and Panel3 the time; Timer1_Tick keeps both current afterwards,
        ' rewriting the date only when the day changes.
        Me._sbStatusBar_Panel3.Text = DateTime.Now.ToString("HH:mm")

        '伝送バージョンに従ってユーザーＩＤと対応した伝送ユニットのノード作成 --- START
        If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then
            ' T and S users get this root, take their three flags from the S-suffixed globals and
            ' set strJbltSend_btn_enabled. Only the first character is tested, so any ID whose
            ' first character matches no branch falls through to the final Else.
            rootNode = Me.tvTreeView.Nodes.Add("R0", "障害者総合支援給付審査支払等システム", "System", "System")
            lngResultDisp = g_lngTekiseiDispFlagS
            lngResultAutoRcv = g_lngNoboriDispFlagS
            lngResultKouhyou = g_lngTreePrintDispFlagS
            strJbltSend_btn_enabled = 1
        ElseIf Mid(g_strUserID, 1, 1) = "N" Then
            ' N users get their own root and flag set; neither enable flag is set, and neither the
            ' T/S nor the H button block below runs for them.
            rootNode = Me.tvTreeView.Nodes.Add("R0", "保険料特別徴収システム", "System", "System")
            lngResultDisp = g_lngTekiseiDispFlagN
            lngResultAutoRcv = g_lngNoboriDispFlagN
            lngResultKouhyou = g_lngTreePrintDispFlagN
        ElseIf Mid(g_strUserID, 1, 1) = "A" Then
            ' A users: besides the root and flags, toolbar items 1, 3 and 11 are hidden and
            ' disabled, and the cancel-mail, CSV import and selective-receive menu entries are
            ' hidden. The T/S and H blocks below do not run for A, so nothing shows these again
            ' during load.
            rootNode = Me.tvTreeView.Nodes.Add("R0", "介護保険（個人番号）", "System", "System")
            lngResultDisp = g_lngTekiseiDispFlagPH
            lngResultAutoRcv = g_lngNoboriDispFlagPH
            lngResultKouhyou = g_lngTreePrintDispFlagPH
            ' 個人番号対応 ADD START 2015/08/06
            Me.tbToolbar.Items(1).Visible = False
            Me.tbToolbar.Items(1).Enabled = False
            Me.tbToolbar.Items(3).Visible = False
            Me.tbToolbar.Items(3).Enabled = False
            Me.tbToolbar.Items(11).Visible = False
            Me.tbToolbar.Items(11).Enabled = False
            Me.mnuFileDeleteMailCreate.Visible = False
            Me.mnuCsvRead.Visible = False
            Me.mnuMailSelectReceive.Visible = False
            ' 個人番号対応 ADD  END  2015/08/06
        ElseIf Mid(g_strUserID, 1, 1) = "B" OrElse Mid(g_strUserID, 1, 1) = "C" Then
            ' B and C users get the same hiding as A; only the root caption and the PS-suffixed
            ' flag globals differ.
            rootNode = Me.tvTreeView.Nodes.Add("R0", "障害者総合支援（個人番号）", "System", "System")
            lngResultDisp = g_lngTekiseiDispFlagPS
            lngResultAutoRcv = g_lngNoboriDispFlagPS
            lngResultKouhyou = g_lngTreePrintDispFlagPS
            ' 個人番号対応 ADD START 2015/08/06
            Me.tbToolbar.Items(1).Visible = False
            Me.tbToolbar.Items(1).Enabled = False
            Me.tbToolbar.Items(3).Visible = False
            Me.tbToolbar.Items(3).Enabled = False
            Me.tbToolbar.Items(11).Visible = False
            Me.tbToolbar.Items(11).Enabled = False
            Me.mnuFileDeleteMailCreate.Visible = False
            Me.mnuCsvRead.Visible = False
            Me.mnuMailSelectReceive.Visible = False
            ' 個人番号対応 ADD  END  2015/08/06
        Else
            ' Every other first character, including H, J, K and F, uses the default root and the
            ' unsuffixed flag globals; H additionally marks the CSV import button for display.
            rootNode = Me.tvTreeView.Nodes.Add("R0", "介護保険審査支払等システム", "System", "System")
            lngResultDisp = g_lngTekiseiDispFlag
            lngResultAutoRcv = g_lngNoboriDispFlag
            lngResultKouhyou = g_lngTreePrintDispFlag
            If Mid(g_strUserID, 1, 1) = "H" Then
                strNkaCsv_btn_enabled = 1
            End If
        End If
        '伝送バージョンに従ってユーザーＩＤと対応した伝送ユニットのノード作成 --- END

        If lngResultDisp = 1 Then
            ' Toolbar item 10 and the web display menu follow the first flag chosen above: shown
            ' and enabled only when it equals 1, hidden for 0 or any other value.
            Me.tbToolbar.Items(10).Enabled = True
            Me.tbToolbar.Items(10).Visible = True
            Me.mnuInternetExplorer.Visible = True
        Else
            Me.tbToolbar.Items(10).Enabled = False
            Me.tbToolbar.Items(10).Visible = False
            Me.mnuInternetExplorer.Visible = False
        End If

        '保険者が特別使用者である場合：決定釦を活性化    --- 2019.02.25 ADD  START  ---
        If (Mid(g_strUserID, 1, 1) = "T") Or (Mid(g_strUserID, 1, 1) = "S") Then
            ' strJbltSend_btn_enabled is set to 1 on exactly these prefixes, so for T and S users
            ' item 11 and mnuCsvRead end up visible; mnuCsvRead_Click then takes its OutCsvReadIni
            ' path for them.
            If strJbltSend_btn_enabled = 1 Then
                Me.tbToolbar.Items(11).Enabled = True
                Me.tbToolbar.Items(11).Visible = True
                Me.mnuCsvRead.Visible = True
            Else
                Me.tbToolbar.Items(11).Enabled = False
                Me.tbToolbar.Items(11).Visible = False
                Me.mnuCsvRead.Visible = False
            End If
        End If
        '保険者が特別使用者である場合：決定釦を活性化    --- 2019.02.25 ADD  END    ---

        If Mid(g_strUserID, 1, 1) = "H" Then
            ' Same pattern for H users with strNkaCsv_btn_enabled, leading to the OutCsvReadIniH
            ' path in mnuCsvRead_Click and NAAG00_Activated.
            If strNkaCsv_btn_enabled = 1 Then
                Me.tbToolbar.Items(11).Enabled = True
                Me.tbToolbar.Items(11).Visible = True
                Me.mnuCsvRead.Visible = True
            Else
                Me.tbToolbar.Items(11).Enabled = False
                Me.tbToolbar.Items(11).Visible = False
                Me.mnuCsvRead.Visible = False
            End If
        End If

        '――― レイヤー・保険者表示・送信先 ―――
        If Mid(g_strUserID, 1, 1) = "S" OrElse Mid(g_strUserID, 1, 1) = "N" OrElse Mid(g_strUserID, 1, 1) = "C" Then
            ' Label prefix for the R1 node, chosen by first character; an unlisted character gets
            ' the question-mark label rather than an error.
            strStateDispSub = "市町村："
        ElseIf Mid(g_strUserID, 1, 1) = "J" Then
            strStateDispSub = "事業所："
        ElseIf Mid(g_strUserID, 1, 1) = "K" OrElse Mid(g_strUserID, 1, 1) = "T" OrElse Mid(g_strUserID, 1, 1) = "B" Then
            strStateDispSub = "都道府県："
        ElseIf Mid(g_strUserID, 1, 1) = "F" Then
            strStateDispSub = "福祉事務所："
        ElseIf Mid(g_strUserID, 1, 1) = "H" OrElse Mid(g_strUserID, 1, 1) = "A" Then
            strStateDispSub = "保険者："
        Else
            strStateDispSub = "？？？："
        End If

        ' Nodes.Find searches all descendants by key and (0) takes the first match; R0 is added in
        ' every branch above, so it is always found here. The R1 caption is the prefix plus
        ' characters 2 to 11 of the user ID, e.g. an ID of H0123456789 gives the 保険者 label
        ' followed by 0123456789; Mid returns fewer characters, without error, when the ID is
        ' shorter.
        Me.tvTreeView.Nodes.Find("R0", True)(0).Nodes.Add("R1", strStateDispSub & Mid(g_strUserID, 2, 10), "Folder", "Folder")
        ' Box nodes C1 to C5 are added in this order, but later code addresses them by key, so the
        ' keys must stay exactly as written even if captions change.
        Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C1", "ﾃﾞｰﾀ送信情報", "BOX", "BOX")
        Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C2", "送信連絡情報", "BOX", "BOX")

        '       500バイト→2000訂正対応  2010.01.12  --- START ---     --------------
        If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then
            ' R1C3's caption differs by system while its key stays the same, so the receive-box
            ' handlers address it identically for all users.
            Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C3", "点検済情報", "Rcv", "Rcv")
        ElseIf Mid(g_strUserID, 1, 1) = "N" OrElse Mid(g_strUserID, 1, 1) = "A" _
        OrElse Mid(g_strUserID, 1, 1) = "B" OrElse Mid(g_strUserID, 1, 1) = "C" Then
            Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C3", "交換情報", "Rcv", "Rcv")
        Else
            Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C3", "審査結果情報", "Rcv", "Rcv")
        End If
        '       500バイト→2000訂正対応  2010.01.12  --- END ---       --------------

        Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C4", "印刷情報", "Rcv", "Rcv")
        Me.tvTreeView.Nodes.Find("R1", True)(0).Nodes.Add("R1C5", "その他情報", "Rcv", "Rcv")

        ' These M1/M2 leaf keys are what every Select Case in this form matches on; a leaf added
        ' without a matching Case lands in the Case Else arms, which clear the list and preview.
        Me.tvTreeView.Nodes.Find("R1C1", True)(0).Nodes.Add("R1C1M1", "送信待ち", "SEND", "SEND")
        Me.tvTreeView.Nodes.Find("R1C1", True)(0).Nodes.Add("R1C1M2", "送信結果", "REGIST", "REGIST")

        ' EnsureVisible expands the parent chain so the leaf is on screen. The chained key lookups
        ' return Nothing for an absent key, so these lines rely on the nodes having just been
        ' added.
        Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C1").Nodes("R1C1M2").EnsureVisible()

        Me.tvTreeView.Nodes.Find("R1C2", True)(0).Nodes.Add("R1C2M1", "送信待ち", "SEND", "SEND")
        Me.tvTreeView.Nodes.Find("R1C2", True)(0).Nodes.Add("R1C2M2", "送信結果", "REGIST", "REGIST")

        Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C2").Nodes("R1C2M2").EnsureVisible()

        '       500バイト→2000訂正対応  2010.01.12  --- START ---     -------------------------------
        If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then
            Me.tvTreeView.Nodes.Find("R1C3", True)(0).Nodes.Add("R1C3M1", "点検済", "Result", "Result")
            Me.tvTreeView.Nodes.Find("R1C4", True)(0).Nodes.Add("R1C4M1", "印刷", "Printer", "Printer")
        ElseIf Mid(g_strUserID, 1, 1) = "N" OrElse Mid(g_strUserID, 1, 1) = "A" _
                OrElse Mid(g_strUserID, 1, 1) = "B" OrElse Mid(g_strUserID, 1, 1) = "C" Then
            Me.tvTreeView.Nodes.Find("R1C3", True)(0).Nodes.Add("R1C3M1", "交換情報", "Result", "Result")
            Me.tvTreeView.Nodes.Find("R1C4", True)(0).Nodes.Add("R1C4M1", "印刷", "Printer", "Printer")
        Else
            Me.tvTreeView.Nodes.Find("R1C3", True)(0).Nodes.Add("R1C3M1", "審査支払", "Result", "Result")
            Me.tvTreeView.Nodes.Find("R1C4", True)(0).Nodes.Add("R1C4M1", "審査印刷情報", "Printer", "Printer")
        End If
        '       500バイト→2000訂正対応  2010.01.12  --- END ---       -------------------------------

        Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C3").Nodes("R1C3M1").EnsureVisible()

        Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C4").Nodes("R1C4M1").EnsureVisible()

        ' A, B and C users get no R1C5M1 leaf, so the R1C5M1 arms elsewhere only run for other
        ' systems; the program leaf R1C5M2 is added for every user.
        If Not (Mid(g_strUserID, 1, 1) = "A" OrElse _
                Mid(g_strUserID, 1, 1) = "B" OrElse _
                Mid(g_strUserID, 1, 1) = "C") Then
            Me.tvTreeView.Nodes.Find("R1C5", True)(0).Nodes.Add("R1C5M1", "連絡文書", "Contact", "Contact")
        End If

        Me.tvTreeView.Nodes.Find("R1C5", True)(0).Nodes.Add("R1C5M2", "プログラム", "DownLoad", "DownLoad")

        Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C5").Nodes("R1C5M2").EnsureVisible()

        '――― 表示対象の項目によってボックスを非表示 ―――
        If lngResultAutoRcv = 0 Then
            ' Boxes are removed after being built: when lngResultAutoRcv is 0 the whole R1C2
            ' branch with both leaves disappears, and R1C4 goes when lngResultKouhyou is 0. R1C1
            ' is never removed, which the initial selection below relies on.
            Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C2").Remove()
        End If
        If lngResultKouhyou = 0 Then
            Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C4").Remove()
        End If

        '--- 国保連選択オプションＯＦＦ（枠線なし） --- 2019.02.25　MODIFY  START
        Me.tvTreeView.BorderStyle = BorderStyle.None
        '--- 国保連選択オプションＯＦＦ（枠線なし） --- 2019.02.25　MODIFY  END

        Me.tvTreeView.SelectedNode = Me.tvTreeView.Nodes("R0").Nodes("R1").Nodes("R1C1").Nodes("R1C1M1")

        ' With the switch at 1, the first NAAG00_Activated reloads the list for the selected
        ' R1C1M1 leaf and then goes on to the startup receive and the one-time update and
        ' entry-file checks.
        g_lngRefresh_SW = 1

        Exit Sub
        '-----------------------------------------------
        'Error処理

ErrorHandler:
        ' Builds the message from Err.Number and Err.Description; the End that follows terminates
        ' the whole application, so a failure while building the window never leaves it half-built
        ' on screen.
        strErrMessage = "NAAG00(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf
        strErrMessage = strErrMessage & " Code=" & Err.Number & vbCrLf
        strErrMessage = strErrMessage & " Reason=" & Err.Description

        MsgBox(strErrMessage, MsgBoxStyle.Critical, Me.Text)
        End
    End Sub

    ''' <summary>
    ''' Runs on every activation, including each return from a modal dialog. The timer block runs
    ''' every time. Everything after the g_lngRefresh_SW check runs only when the switch was set to
    ''' 1 beforehand. The switch is then reset to 0, so a plain activation, such as switching back
    ''' from another window, does not reload the list.
    ''' </summary>
    Private Sub NAAG00_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Dim lngDispResult As Integer
        Dim strDispResult As String
        Dim blnDispResult As Boolean
        Dim strErrMessage As String

        Dim lngResultDisp As Integer = 0

        On Error GoTo ErrorHandler

        strDispResult = ""
        '更新プログラムＤＬ用タイマを制御
        '回線使用、タイマ未設定、ログオン受信「0：自動」の場合にタイマー再開する 2019.09.06 Add Start
        If (g_strConnType = "1") Then
            ' With connection type 1 and receive mode 0, a new Timer is created and started only
            ' when the current one is stopped and no receive is in progress; mode 1 stops the
            ' timer instead. Assigning to the WithEvents field moves tmrAutoRcv_Tick to the new
            ' instance.
            If (g_strUseAutoRcv = "0") AndAlso (tmrAutoRcv.Enabled = False) AndAlso (isCanAutoRcv = False) Then
                tmrAutoRcv = New Timer()
                ' g_lngAutoRcvTerm is in minutes and Interval in milliseconds, e.g. a term of 5
                ' gives 5 * 60000 = 300000 ms.
                tmrAutoRcv.Interval = CInt(g_lngAutoRcvTerm * 60000)
                tmrAutoRcv.Enabled = True
                '停止中はタイマーを停止
            ElseIf g_strUseAutoRcv = "1" Then
                tmrAutoRcv.Enabled = False
            End If
        End If
        '取消メール作成画面を閉じてからの実行確認（過去の実行再確認）autorcv_status_chg
        If g_lngRefresh_SW = 1 Then
            ' Consumes the refresh request, so only the first activation after it acts on it.
            g_lngRefresh_SW = 0
        Else
            Exit Sub
        End If

        ''常に自動受信をしないか「0」かつ、回線使用が「1:CMSレス」かつ、 ログオン後受信(起動時)は「0:自動」の場合に実行
        If (isMailAutoRcv = False) AndAlso (g_strConnType = "1") AndAlso (g_strLogonRcv = "0") Then
            ' Startup receive: runs only while isMailAutoRcv is False, and because that flag is
            ' set here and never reset it happens once per session, on the first refreshed
            ' activation. isCanAutoRcv stays True for the duration so an activation during the
            ' call does not restart the timer.
            g_rcvType = "0"     'オートメール受信として
            isMailAutoRcv = True
            isCanAutoRcv = True
            Call NAAG42.NAAG42_MailAutoRcv_Proc()

            ' g_lngMailRcvCnt is read after the call as the number of mails received; zero shows
            ' no message.
            If g_lngMailRcvCnt > 0 Then
                MsgBox(g_lngMailRcvCnt & "件のメールを受信しました。", MsgBoxStyle.Information, Me.Text)
            End If
            isCanAutoRcv = False
        End If

        ' Same dispatch as tvTreeView_NodeClick: each leaf key has its own NAAP01 loader that
        ' fills lstListView and reports failure through the code and reason outputs. A loader
        ' failure only shows a warning, and the preview refresh below still runs.
        Select Case Me.tvTreeView.SelectedNode.Name
            Case "R1C1M1"
                blnDispResult = NAAP01_SendWait_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendWait_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C1M2"
                blnDispResult = NAAP01_SendAns_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendAns_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C2M1"
                blnDispResult = NAAP01_SendWait_N_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendWait_N_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C2M2"
                blnDispResult = NAAP01_SendAns_N_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendAns_N_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C3M1"
                blnDispResult = NAAP01_SinsaRcv_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SinsaRcv_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C4M1"
                blnDispResult = NAAP01_SinsaPrt_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SinsaPrt_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C5M1"
                blnDispResult = NAAP01_RenRcv_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_RenRcv_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C5M2"
                blnDispResult = NAAP01_RenProg_View(lngDispResult, strDispResult)
                If blnDispResult = False Then
                    MsgBox("リストビューの表示(NAAP01_RenProg_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngDispResult & vbCrLf & " Reason=" & strDispResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            ' Non-leaf nodes (root, user and box nodes) have no list: the view and preview are
            ' emptied and the method returns, which also skips the one-time startup work below
            ' until a later refreshed activation finds a leaf selected.
            Case Else
                Me.lstListView.Columns.Clear()
                Me.lstListView.Items.Clear()
                Me.txtSubject.Text = Nothing
                Me.txtFrom.Text = Nothing
                Me.txtTo.Text = Nothing
                Me.txtText.Text = Nothing
                Exit Sub
        End Select

        ' The preview panes are filled from the focused row (lstListView_Click focuses row 0 when
        ' nothing is focused), then FirstRowSelectedInListView is applied to the list.
        lstListView_Click(Me.lstListView, New System.EventArgs())
        Call FirstRowSelectedInListView(Me.lstListView)

        '更新プログラムのダウンロード処理(処理の都合上というか無意味にここで呼び出してる)

        If g_lngPGKousin_SW = 0 Then
            ' g_lngPGKousin_SW limits DENSO_START and the entry-file checks to the first refreshed
            ' activation that reaches this point; once it is 1 they do not run again in this
            ' session.
            Call DENSO_START()
            g_lngPGKousin_SW = 1

            '「介護・障害以外」　##################################################################
            '送信可能ファイル（ARCH323.XML/VF0200*.OUT/VF0500*.OUT/VF0300*.OUT）があれば
            '画面を表示させる
            If Mid(g_strUserID, 1, 1) = "S" Or Mid(g_strUserID, 1, 1) = "T" Then                                                                                     '2019.01.09 ADD
                ' For S and T users OutCsvReadIni fills strCsvOutPath and returns 0 when sendable
                ' files exist, so NAAG30 opens with intMessageShow 1. It returns -1 when there is
                ' nothing to read, disabling item 11 and mnuCsvRead. A read error gives -2 and a
                ' warning. For -3, unset entry settings, nothing happens here, while
                ' mnuCsvRead_Click opens NAAG30 anyway.
                lngResultDisp = OutCsvReadIni(strCsvOutPath)
                Select Case lngResultDisp
                    Case 0          '送信可能ファイル有
                        '---2015.08.12 ADD START---
                        intMessageShow = 1          'メッセージは通常処理
                        '---2015.08.12 ADD END---
                        g_lngRefresh_SW = 1
                        ' The switch was set before the dialog so the activation after NAAG30
                        ' closes reloads the list; Dispose drops the default instance so the next
                        ' access creates a new form.
                        NAAG30.ShowDialog()
                        NAAG30.Dispose()
                    Case -1         '読み込みデータなし
                        Me.tbToolbar.Items(11).Enabled = False
                        Me.mnuCsvRead.Enabled = False
                    Case -2         '読み込みエラー
                        strErrMessage = "送信可能ファイル検索でエラーが発生しました。" & vbCrLf & "障害者総合支援エントリー機能の環境設定情報に設定されたパスが" & vbCrLf & "存在するか見直して下さい。"
                        MsgBox(strErrMessage, MsgBoxStyle.Exclamation, Me.Text)
                    Case -3         '送信可能ファイル無（エントリーの環境設定未入力時）
                End Select

            End If
            '##################################################################################
            '「高額合算」 ########################################################################
            '交換結果情報データがあれば画面を表示させる
            If Mid(g_strUserID, 1, 1) = "H" Then
                ' For H users OutCsvReadIniH fills both strCsvOutPath and strNkaExePath; the same
                ' 0/-1/-2/-3 handling applies with NAAG31 and intMessageShowK, and -3 again does
                ' nothing here.
                lngResultDisp = OutCsvReadIniH(strCsvOutPath, strNkaExePath)
                Select Case lngResultDisp

                    Case 0          '交換結果情報データが存在する場合.Dirパスが存在する場合 --- 2019.08.06 MODIFY
                        '---2015.08.12 ADD START---
                        intMessageShowK = 1         'メッセージは通常処理
                        '---2015.08.12 ADD END---
                        g_lngRefresh_SW = 1
                        NAAG31.ShowDialog()
                        NAAG31.Dispose()
                    Case -1         '交換結果情報データが存在するが、Dirパスが存在しない場合 --- 2019.08.06 MODIFY
                        Me.tbToolbar.Items(11).Enabled = False
                        Me.mnuCsvRead.Enabled = False
                    Case -2         '交換結果情報データが存在しない場合.Dirパスが存在しない応急処理 --- 2019.08.06 MODIFY
                        strErrMessage = "交換情報ファイル検索でエラーが発生しました。" & vbCrLf & "高額合算エントリー機能の環境設定情報に設定されたパスが" & vbCrLf & "存在するか見直して下さい。"
                        MsgBox(strErrMessage, MsgBoxStyle.Exclamation, Me.Text)
                    Case -3         '交換結果情報データが存在せず、Dirパスもない場合 --- 2019.08.06 MODIFY
                End Select
            End If
            '##################################################################################

        End If


        Exit Sub

        '-----------------------------------------------
        'Error処理

ErrorHandler:
        ' As in Load, any error in activation is reported and then End stops the application.
        strErrMessage = "NAAG00(Form_Activate)でエラーが発生しました。" & vbCrLf & vbCrLf
        strErrMessage = strErrMessage & " Code=" & Err.Number & vbCrLf
        strErrMessage = strErrMessage & " Reason=" & Err.Description

        MsgBox(strErrMessage, MsgBoxStyle.Critical, Me.Text)
        End
    End Sub

    ''' <summary>
    ''' Runs only after NAAG00_FormClosing has let the close proceed; the shared connection is
    ''' closed and released here, so nothing may use g_objADOCn after this handler.
    ''' </summary>
    Private Sub NAAG00_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        g_objADOCn.Close()
        g_objADOCn = Nothing
    End Sub

    ''' <summary>
    ''' Decides whether the window may close. For g_IsNumUser sessions it first checks unsent mail
    ''' and unexported exchange data, and either check may cancel the close. Any error also cancels
    ''' it through e.Cancel. When neither count is positive, which includes every session without
    ''' g_IsNumUser, a plain confirm prompt is shown instead. A MsgBox result of 6 is Yes.
    ''' </summary>
    Private Sub NAAG00_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim strErrMessage As String = String.Empty
        Dim shtRet As Short

        '2015/09/15 追加
        Dim lngCnt As Integer = 0
        Dim lngResult As Integer = 0        ' 送信待ちの未送信件数用

        Dim lngCntN As Integer = 0          ' 交換情報の未出力件数用

        Try

            '送信待ちボックスのデータ件数を取得
            If g_IsNumUser Then
                '送信待ちボックスのデータ件数を取得
                lngResult = NAAP01_SendWait_Get(lngCnt, strErrMessage)

                ' NAAP01_SendWait_Get returns -1 on error, with the code in lngCnt and the message
                ' in strErrMessage, and otherwise the number of waiting items.
                If lngResult = -1 Then
                    MsgBox("NAAG00(FormClosing)でエラーが発生しました。" & vbCrLf & " Code=" & lngCnt & vbCrLf & " Reason=" & strErrMessage, MsgBoxStyle.Critical, Me.Text)
                    '強制終了処理を取り消す
                    e.Cancel = True
                    Exit Sub
                End If

                ' With waiting mail, Yes deletes it through NAAP01_SendWait_Del before continuing
                ' and No cancels the close; lngResult stays positive either way, so the generic
                ' confirm below is skipped once this prompt was shown.
                If lngResult > 0 Then
                    '送信待ちが存在する
                    shtRet = CShort(MsgBox("送信待ちボックスに未送信のメールが存在します。" & vbCrLf &
                                         "終了すると未送信のメールは削除します。" & vbCrLf &
                                         "終了しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text))
                    If shtRet = 6 Then
                        '送信待ちの削除
                        If NAAP01_SendWait_Del(lngCnt, strErrMessage) = False Then

                            MsgBox("NAAG00(FormClosing)でエラーが発生しました。" & vbCrLf & " Code=" & lngCnt & vbCrLf & " Reason=" & strErrMessage, MsgBoxStyle.Critical, Me.Text)
                            '強制終了処理を取り消す
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        '強制終了処理を取り消す
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                '交換結果未出力確認 ADD START
                lngCntN = NAAP01_UnOutput_Get(lngCnt, strErrMessage)
                If lngCntN = -1 Then
                    MsgBox("NAAG00(FormClosing)でエラーが発生しました。" & vbCrLf & " Code=" & lngCnt & vbCrLf & " Reason=" & strErrMessage, MsgBoxStyle.Critical, Me.Text)
                    '強制終了処理を取り消す
                    e.Cancel = True
                    Exit Sub
                End If
                If lngCntN > 0 Then
                    shtRet = CShort(MsgBox("交換情報ボックスに未出力のメールが存在します。" & vbCrLf &
                                         "終了しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text))
                    If shtRet <> 6 Then
                        '強制終了処理を取り消す
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If


            ' Example: 0 waiting and 0 unexported items gives only this prompt; 2 waiting items
            ' answered Yes gives the deletion prompt and skips this one.
            If lngResult = 0 AndAlso lngCntN = 0 Then       ' 未送信、未出力がゼロならメッセージ表示
                shtRet = CShort(MsgBox("処理を終了します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text))
                If shtRet <> 6 Then
                    '強制終了処理を取り消す
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            '交換結果未出力確認 ADD END

            '強制終了処理を実行
            If g_IsNumUser Then NAAP01_AddLogMsg("―――　終了　―――")


            Exit Sub
        Catch ex As Exception
            ' Any exception keeps the window open by cancelling the close after the message.
            MsgBox("NAAG00(FormClosing)でエラーが発生しました。" & vbCrLf & " Code=" & lngCnt & vbCrLf & " Reason=" & strErrMessage, MsgBoxStyle.Critical, Me.Text)
            '強制終了処理を取り消す
            e.Cancel = True
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills the preview panes for the focused row. Each box keeps the lookup value in a different
    ''' column, so the SubItems index is chosen per leaf. For A users the receive and print boxes
    ''' use one column further right (3 instead of 2). That value and g_strOwnNo go to
    ''' NAAP01_N0010_Text_Get, which fills udtMailTbl with subject, from and to and returns the body
    ''' through its strErrMessage argument. Also called directly after every list reload and from
    ''' KeyUp.
    ''' </summary>
    Private Sub lstListView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListView.Click
        Dim lngResult As Integer
        Dim strErr As String
        Dim strErrMessage As String
        Dim strBoxMessage As String

        Dim blnResult As Boolean

        Dim udtMailTbl As Q0010MAILTBL

        On Error GoTo ErrorHandler

        strErrMessage = ""
        strErr = ""
        udtMailTbl = New Q0010MAILTBL

        ' An empty list clears the panes and returns before FocusedItem is read.
        If Me.lstListView.Items.Count = 0 Then
            Me.txtSubject.Text = Nothing
            Me.txtFrom.Text = Nothing
            Me.txtTo.Text = Nothing
            Me.txtText.Text = Nothing
            Exit Sub
        End If

        ' With no focused row the first one is focused, so the lookup below has a row; after each
        ' reload the preview therefore shows row 0 until the user picks another.
        If Me.lstListView.FocusedItem Is Nothing Then
            Me.lstListView.Items(0).Focused = True
        End If

        Select Case Me.tvTreeView.SelectedNode.Name
            Case "R1C1M1"
                strBoxMessage = Me.lstListView.FocusedItem.SubItems(9).Text
            Case "R1C1M2"
                strBoxMessage = Me.lstListView.FocusedItem.SubItems(13).Text
            Case "R1C2M1"
                strBoxMessage = Me.lstListView.FocusedItem.SubItems(9).Text
            Case "R1C2M2"
                strBoxMessage = Me.lstListView.FocusedItem.SubItems(11).Text
            Case "R1C3M1"
                If Mid(g_strUserID, 1, 1) = "A" Then
                    strBoxMessage = Me.lstListView.FocusedItem.SubItems(3).Text
                Else
                    strBoxMessage = Me.lstListView.FocusedItem.SubItems(2).Text
                End If

            Case "R1C5M1"
                strBoxMessage = Me.lstListView.FocusedItem.SubItems(3).Text
            Case "R1C4M1"
                If Mid(g_strUserID, 1, 1) = "A" Then
                    strBoxMessage = Me.lstListView.FocusedItem.SubItems(3).Text
                Else
                    strBoxMessage = Me.lstListView.FocusedItem.SubItems(2).Text
                End If
            ' The program box R1C5M2 and the box and root nodes have no mail preview, so the panes
            ' are cleared.
            Case Else
                Me.txtSubject.Text = Nothing
                Me.txtFrom.Text = Nothing
                Me.txtTo.Text = Nothing
                Me.txtText.Text = Nothing
                Exit Sub
        End Select

        ' False means the N0010 lookup failed; the warning shows its code and reason, and the
        ' panes keep whatever they showed before.
        blnResult = NAAP01_N0010_Text_Get(g_strOwnNo, strBoxMessage, udtMailTbl, strErrMessage, lngResult, strErr)

        If blnResult = False Then
            MsgBox("伝送メール情報(N0010)テーブルでエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strErr, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Me.txtSubject.Text = udtMailTbl.strTblSubject
        Me.txtFrom.Text = udtMailTbl.strTblFrom
        Me.txtTo.Text = udtMailTbl.strTblTo
        ' The body comes from the text returned in strErrMessage, followed by a line break.
        Me.txtText.Text = strErrMessage & vbCrLf

        Exit Sub
        '-----------------------------------------------
        'Error処理

ErrorHandler:
        ' Unlike Load and Activated, this handler only reports the error and leaves the
        ' application running.
        strErrMessage = "NAAG00(lstListView_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
        strErrMessage = strErrMessage & " Code=" & Err.Number & vbCrLf
        strErrMessage = strErrMessage & " Reason=" & Err.Description

        MsgBox(strErrMessage, MsgBoxStyle.Critical, Me.Text)
    End Sub


    ''' <summary>
    ''' Clicking the current sort column flips the order and a different column starts ascending;
    ''' e.g. clicking column 2 twice sorts it ascending and then descending, and clicking column 4
    ''' next sorts that column ascending.
    ''' </summary>
    Private Sub lstListView_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lstListView.ColumnClick

        ' リスト ビュー項目のソート方法を設定
        lstListView.ListViewItemSorter = lvwColumnSorter

        If eventArgs.Column = lvwColumnSorter.SortColumn Then
            ' 同一の列ヘッダーがクリックされた場合、ソート順を反転
            If lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' 新しい列ヘッダーがクリックされた場合
            lvwColumnSorter.SortColumn = eventArgs.Column
            lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
        End If

        ' リスト ビューのソートを実行
        lstListView.Sort()
        lstListView.Refresh()

        ' Detaching the sorter after the sort means rows added by later list reloads stay in the
        ' order the loader adds them instead of being re-sorted with the old column and order.
        lstListView.ListViewItemSorter = Nothing    'ソートを終わったら割り当てを外しておく

    End Sub

    ''' <summary>
    ''' Opens the detail dialog for the focused row of the selected leaf; the send-wait leaves
    ''' R1C1M1 and R1C2M1 do nothing. g_IngTreeFromFlag is reset to 0 first and set to 1 or 2 only
    ''' just before NAAG21 opens, so NAAG21 can see which box the row came from.
    ''' </summary>
    Private Sub lstListView_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListView.DoubleClick
        Dim shtRet As Short
        Dim strErrMessage As String

        g_IngTreeFromFlag = 0       '0：不定
        '1：交換未出力
        '2：交換済み

        On Error GoTo ErrorHandler

        If Me.lstListView.Items.Count = 0 Then
            Exit Sub
        End If

        Select Case Me.tvTreeView.SelectedNode.Name
            Case "R1C1M1"
            Case "R1C1M2"
                ' NAAP01_EncFile_Check on the column 3 file returns 0 for a plain file, so the
                ' viewer opens directly, and 1 for an encrypted one. Then NAAG02 runs first and
                ' the viewer opens only if g_intEncSuccessFlg is 1 afterwards. It returns 2 when
                ' the file is absent, and nothing opens.
                shtRet = NAAP01_EncFile_Check(Me.lstListView.FocusedItem.SubItems(3).Text)
                ' 画面遷移
                If shtRet = 0 Then
                    NAAG01.ShowDialog()
                    NAAG01.Dispose()
                ElseIf shtRet = 1 Then
                    ' 暗号化ファイル
                    g_intEncSuccessFlg = 0
                    ' The success flag is cleared just before NAAG02, so a value left from an
                    ' earlier decryption cannot open the viewer on its own.
                    NAAG02.ShowDialog()
                    NAAG02.Dispose()
                    If g_intEncSuccessFlg = 1 Then
                        ' 復号化成功時のみ表示する
                        NAAG01.ShowDialog()
                        NAAG01.Dispose()
                    End If
                ElseIf shtRet = 2 Then
                    ' ファイルが存在しません。
                End If
            Case "R1C2M1"
            Case "R1C2M2"
                shtRet = NAAP01_EncFile_Check(Me.lstListView.FocusedItem.SubItems(3).Text)
                ' 画面遷移
                If shtRet = 0 Then
                    NAAG03.ShowDialog()
                    NAAG03.Dispose()
                ElseIf shtRet = 1 Then
                    ' 暗号化ファイル
                    g_intEncSuccessFlg = 0
                    NAAG02.ShowDialog()
                    NAAG02.Dispose()
                    If g_intEncSuccessFlg = 1 Then
                        ' 復号化成功時のみ表示する
                        NAAG03.ShowDialog()
                        NAAG03.Dispose()
                    End If
                ElseIf shtRet = 2 Then
                    ' ファイルが存在しません。
                End If
            ' Receive box. For A users the status is column 8, the file column 3 and the retry
            ' argument column 9; for others each sits one column left (7, 2, 8). Status 3 retries
            ' decryption when NAAP01_AesExist_Check finds the file. A failed retry writes 6 into
            ' the row, so the check below routes it to NAAG02 instead of NAAG21.
            Case "R1C3M1"
                If Mid(g_strUserID, 1, 1) = "A" Then
                    '画面遷移（新）
                    'ＡＥＳ暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(3).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(3).Text, Me.lstListView.FocusedItem.SubItems(9).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(8).Text = "6"
                            End If
                        End If

                    End If

                    '復号化に失敗している場合と通常ボックスの表示は一緒に出来ると思うが、客の要望で一応分ける
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "6" Then
                        '復号化に失敗しているもの画面遷移
                        g_lngRefresh_SW = 1
                        ' A refresh is requested before NAAG02 so the list is reloaded once it
                        ' closes.
                        NAAG02.ShowDialog()
                        NAAG02.Dispose()
                    Else
                        '通常ボックスの画面遷移
                        g_IngTreeFromFlag = 1
                        NAAG21.ShowDialog()
                        NAAG21.Dispose()
                    End If
                Else
                    '画面遷移（新）
                    'ＡＥＳ暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(7).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(2).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(2).Text, Me.lstListView.FocusedItem.SubItems(8).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(7).Text = "6"
                            End If
                        End If

                    End If

                    '復号化に失敗している場合と通常ボックスの表示は一緒に出来ると思うが、客の要望で一応分ける
                    If Me.lstListView.FocusedItem.SubItems(7).Text = "6" Then
                        '復号化に失敗しているもの
                        g_lngRefresh_SW = 1
                        NAAG02.ShowDialog()
                        NAAG02.Dispose()
                    Else
                        '通常ボックスの画面遷移
                        g_IngTreeFromFlag = 1
                        NAAG21.ShowDialog()
                        NAAG21.Dispose()
                    End If

                End If
            ' Print box: status 9, file 3, argument 10 for A users and 8, 2, 9 otherwise; the
            ' normal path opens NAAG24 and leaves g_IngTreeFromFlag at 0.
            Case "R1C4M1"
                If Mid(g_strUserID, 1, 1) = "A" Then
                    'ＡＥＳ暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(9).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(3).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(3).Text, Me.lstListView.FocusedItem.SubItems(10).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(9).Text = "6"
                            End If
                        End If

                    End If

                    '復号化に失敗している場合と通常ボックスの表示は一緒に出来ると思うが、客の要望で一応分ける
                    If Me.lstListView.FocusedItem.SubItems(9).Text = "6" Then
                        '復号化に失敗しているもの画面遷移
                        g_lngRefresh_SW = 1
                        NAAG02.ShowDialog()
                        NAAG02.Dispose()

                    Else

                        NAAG24.ShowDialog()
                        NAAG24.Dispose()

                    End If
                Else
                    'ＡＥＳ暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(2).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(2).Text, Me.lstListView.FocusedItem.SubItems(9).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(8).Text = "6"
                            End If
                        End If

                    End If

                    '復号化に失敗している場合と通常ボックスの表示は一緒に出来ると思うが、客の要望で一応分ける
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "6" Then
                        '復号化に失敗しているもの
                        g_lngRefresh_SW = 1
                        NAAG02.ShowDialog()
                        NAAG02.Dispose()

                    Else

                        NAAG24.ShowDialog()
                        NAAG24.Dispose()

                    End If

                End If
            ' Contact box: status 9, file 3, argument 8 for every user, and the normal path opens
            ' NAAG21 with g_IngTreeFromFlag 2 rather than 1.
            Case "R1C5M1"
                'ＡＥＳ暗号化ファイル
                If Me.lstListView.FocusedItem.SubItems(9).Text = "3" Then

                    'AES復号再試行
                    If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(3).Text) = True Then
                        If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(3).Text, Me.lstListView.FocusedItem.SubItems(8).Text) = False Then
                            Me.lstListView.FocusedItem.SubItems(9).Text = "6"
                        End If
                    End If

                End If

                '復号化に失敗している場合と通常ボックスの表示は一緒に出来ると思うが、客の要望で一応分ける
                If Me.lstListView.FocusedItem.SubItems(9).Text = "6" Then
                    '復号化に失敗しているもの
                    g_lngRefresh_SW = 1
                    NAAG02.ShowDialog()
                    NAAG02.Dispose()
                Else
                    '通常ボックスの画面遷移
                    g_IngTreeFromFlag = 2
                    NAAG21.ShowDialog()
                    NAAG21.Dispose()
                End If
            Case "R1C5M2"
                ' The program box always opens NAAG26 and requests a reload for the activation
                ' that follows.
                g_lngRefresh_SW = 1
                NAAG26.ShowDialog()
                NAAG26.Dispose()
            Case Else

        End Select

        Exit Sub
        '-----------------------------------------------
        'Error処理

ErrorHandler:
        ' The form is re-enabled before the message so the user can go on working after the error.
        Me.Enabled = True

        strErrMessage = "NAAG00(lstListView_DblClick)でエラーが発生しました。" & vbCrLf & vbCrLf
        strErrMessage = strErrMessage & " Code=" & Err.Number & vbCrLf
        strErrMessage = strErrMessage & " Reason=" & Err.Description

        MsgBox(strErrMessage, MsgBoxStyle.Critical, Me.Text)
    End Sub


    ''' <summary>
    ''' Any key release re-runs the preview for the now focused row, so arrow-key movement updates
    ''' the panes just as a click does. KeyData \ &amp;H10000 shifts the modifier bits down, e.g.
    ''' Shift alone gives 1, Ctrl 2 and Alt 4. Errors in the preview are ignored here.
    ''' </summary>
    Private Sub lstListView_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstListView.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        On Error Resume Next

        lstListView_Click(Me.lstListView, New System.EventArgs())
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Handles AfterSelect, so it runs for clicks, keyboard moves and any code that assigns
    ''' SelectedNode (Load, btnSearch, btnCancel). It first sets which commands apply to the new
    ''' node, then loads that leaf's list and preview the same way NAAG00_Activated does.
    ''' </summary>
    Private Sub tvTreeView_NodeClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTreeView.AfterSelect
        Dim udtNode As System.Windows.Forms.TreeNode
        udtNode = e.Node

        Dim blnResult As Boolean
        Dim lngResult As Integer
        Dim strResult As String
        Dim strErrMessage As String

        On Error GoTo ErrorHandler

        strResult = ""

        ' Detail view (toolbar item 6 and its menu) applies to every leaf except the two send-wait
        ' boxes.
        If udtNode.Name = "R1C1M2" Or udtNode.Name = "R1C2M2" Or udtNode.Name = "R1C3M1" Or
            udtNode.Name = "R1C4M1" Or udtNode.Name = "R1C5M1" Or
            udtNode.Name = "R1C5M2" Then

            '内容確認
            Me.tbToolbar.Items(6).Enabled = True
            Me.mnuOptionsDetailConfirm.Enabled = True
        Else
            '内容確認
            Me.tbToolbar.Items(6).Enabled = False
            Me.mnuOptionsDetailConfirm.Enabled = False
        End If

        ' Mail delete (item 5) applies to every mail leaf but not to the program box R1C5M2 or to
        ' box nodes.
        If udtNode.Name = "R1C1M2" Or udtNode.Name = "R1C1M1" Or udtNode.Name = "R1C2M2" Or
            udtNode.Name = "R1C2M1" Or
            udtNode.Name = "R1C3M1" Or udtNode.Name = "R1C4M1" Or
            udtNode.Name = "R1C5M1" Then

            'ＰＣ削除
            Me.tbToolbar.Items(5).Enabled = True
            Me.mnuFileMailDelete.Enabled = True
        Else
            'ＰＣ削除
            Me.tbToolbar.Items(5).Enabled = False
            Me.mnuFileMailDelete.Enabled = False
        End If

        ' Cancel-mail (item 1) is enabled only on the send result leaf R1C1M2, matching the check
        ' inside mnuFileDeleteMailCreate_Click.
        If udtNode.Name = "R1C1M2" Then
            '取消連絡
            Me.tbToolbar.Items(1).Enabled = True
            Me.mnuFileDeleteMailCreate.Enabled = True
        Else
            '取消連絡
            Me.tbToolbar.Items(1).Enabled = False
            Me.mnuFileDeleteMailCreate.Enabled = False
        End If

        ' Download history delete is enabled only on the program box, matching the check in
        ' mnuDownloadDelete_Click.
        If udtNode.Name = "R1C5M2" Then
            'プログラム更新履歴削除
            Me.mnuDownloadDelete.Enabled = True
        Else
            'プログラム更新履歴削除
            Me.mnuDownloadDelete.Enabled = False
        End If

        ' ボックスが変わったら検索する文字列をクリアする
        If (udtNode.Name <> Me.prevNode) Then
            ' Example: moving from R1C4M1 to R1C5M1 clears the search box, while reselecting
            ' R1C4M1 through btnSearch keeps what was typed.
            Me.txtSearch.Text = String.Empty
            Me.prevNode = udtNode.Name
        End If

        ' 検索ボタン制御
        Select Case udtNode.Name
            ' Search controls are enabled only on the print and contact leaves.
            Case "R1C4M1", "R1C5M1"
                Call setEnable_Search(True)
            Case Else
                Call setEnable_Search(False)
        End Select

        Select Case udtNode.Name
            Case "R1C1M1"
                blnResult = NAAP01_SendWait_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendWait_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C1M2"
                blnResult = NAAP01_SendAns_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendAns_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C2M1"
                blnResult = NAAP01_SendWait_N_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendWait_N_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C2M2"
                blnResult = NAAP01_SendAns_N_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SendAns_N_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C3M1"
                blnResult = NAAP01_SinsaRcv_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SinsaRcv_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C4M1"
                blnResult = NAAP01_SinsaPrt_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_SinsaPrt_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C5M1"
                blnResult = NAAP01_RenRcv_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_RenRcv_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "R1C5M2"
                blnResult = NAAP01_RenProg_View(lngResult, strResult)
                If blnResult = False Then
                    MsgBox("リストビューの表示(NAAP01_RenProg_View)でエラーが発生しました。" & vbCrLf & " Code=" & lngResult & vbCrLf & " Reason=" & strResult, MsgBoxStyle.Exclamation, Me.Text)
                End If
            ' Non-leaf nodes empty the list and preview and return before the preview refresh
            ' below.
            Case Else
                Me.lstListView.Columns.Clear()
                Me.lstListView.Items.Clear()
                Me.txtSubject.Text = Nothing
                Me.txtFrom.Text = Nothing
                Me.txtTo.Text = Nothing
                Me.txtText.Text = Nothing
                Exit Sub
        End Select

        Call lstListView_Click(Me.lstListView, New System.EventArgs())
        Call FirstRowSelectedInListView(Me.lstListView)

        Exit Sub
        '-----------------------------------------------
        'Error処理
ErrorHandler:
        strErrMessage = "NAAG00(tvTreeView_NodeClick)でエラーが発生しました。" & vbCrLf & vbCrLf
        strErrMessage = strErrMessage & " Code=" & Err.Number & vbCrLf
        strErrMessage = strErrMessage & " Reason=" & Err.Description

        MsgBox(strErrMessage, MsgBoxStyle.Critical, Me.Text)

    End Sub

    ''' <summary>
    ''' Every toolbar button shares this handler and is dispatched by its caption text, so a caption
    ''' changed in the designer must be changed here too or the click does nothing. Errors inside
    ''' the called menu handlers are ignored here, so no message appears from this path.
    ''' </summary>
    Private Sub tbToolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbToolbar_Button1.Click, _tbToolbar_Button2.Click, _tbToolbar_Button3.Click,
                                                                                                                            _tbToolbar_Button3_1.Click, _tbToolbar_Button4.Click, _tbToolbar_Button5.Click,
                                                                                                                            _tbToolbar_Button6.Click, _tbToolbar_Button7.Click, _tbToolbar_Button8.Click,
                                                                                                                            _tbToolbar_Button12.Click, _tbToolbar_Button11.Click, _tbToolbar_Button9.Click, _tbToolbar_Button10.Click
        Dim Button As System.Windows.Forms.ToolStripItem
        Button = eventSender

        On Error Resume Next

        Select Case Button.Text
            Case "新規ﾒｰﾙ作成"
                mnuFileMailCreate_Click(mnuFileMailCreate, New System.EventArgs())
            Case "取消ﾒｰﾙ作成"
                mnuFileDeleteMailCreate_Click(mnuFileDeleteMailCreate, New System.EventArgs())
            Case "ﾃｽﾄﾒｰﾙ作成"
                mnuTestMailCreate_Click(mnuTestMailCreate, New System.EventArgs())
            Case "ﾒｰﾙ削除"
                mnuFileMailDelete_Click(mnuFileMailDelete, New System.EventArgs())
            Case "ﾒｰﾙ送受信"
                mnuMailSendReceive_Click(mnuMailSendReceive, New System.EventArgs())
            Case "ﾒｰﾙ選択受信"
                ' Selective receive passes mnuMailSendReceive as sender;
                ' mnuMailSelectReceive_Click does not read it.
                mnuMailSelectReceive_Click(mnuMailSendReceive, New System.EventArgs())
            Case "内容確認"
                mnuOptionsDetailConfirm_Click(mnuOptionsDetailConfirm, New System.EventArgs())
            Case "適正化Web表示"
                mnuInternetExplorer_Click(mnuInternetExplorer, New System.EventArgs())
            Case "プログラム更新"
                mnuOptionsProgramUpDate_Click(mnuOptionsProgramUpDate, New System.EventArgs())
            Case "取込"
                mnuCsvRead_Click(mnuCsvRead, New System.EventArgs()) 'CSV取込
            Case "パスワード変更"
                mnuChangePassword_Click(mnuChangePassword, New System.EventArgs())
            Case Else
                'ここには来ない
        End Select

    End Sub

    ''' <summary>
    ''' Menu handlers that open a dialog set g_lngRefresh_SW first so the activation after the
    ''' dialog closes reloads the list. ShowDialog blocks until the dialog closes, and Dispose frees
    ''' the default instance so the next open gets a fresh form.
    ''' </summary>
    Public Sub mnuFileMailCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileMailCreate.Click
        'メール作成メニュー

        '作成画面へ移行
        g_lngRefresh_SW = 1

        NAAG10.ShowDialog()
        NAAG10.Dispose()
    End Sub

    ''' <summary>
    ''' Cancel mail needs a non-empty list and the send result leaf R1C1M2; anything else shows a
    ''' hint and returns without opening NAAG11.
    ''' </summary>
    Public Sub mnuFileDeleteMailCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileDeleteMailCreate.Click
        '取消メール作成メニュー

        If Me.lstListView.Items.Count = 0 Then
            MsgBox("取消メール対象のデータがありません。" & vbCrLf & vbCrLf &
                "取消メール対象のデータを選択し、[取消ﾒｰﾙ作成]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim nodeText As String
        nodeText = Me.tvTreeView.SelectedNode.Name

        Select Case nodeText
            Case "R1C1M2"
                '送信結果(送信待ちではない)
            Case Else
                MsgBox("取消メール対象のデータではありません。" & vbCrLf & vbCrLf &
                        "[送信結果]の取消対象の整理番号を選択し、[取消ﾒｰﾙ作成]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
                Exit Sub
        End Select

        '作成画面へ移行
        g_lngRefresh_SW = 1

        NAAG11.ShowDialog()
        NAAG11.Dispose()
    End Sub

    Public Sub mnuTestMailCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTestMailCreate.Click
        'テストメール作成メニュー

        '作成画面へ移行
        g_lngRefresh_SW = 1

        NAAG12.ShowDialog()
        NAAG12.Dispose()
    End Sub

    ''' <summary>
    ''' Only an empty list is rejected here; tvTreeView_NodeClick already disables this menu and its
    ''' button on the program box and on box nodes.
    ''' </summary>
    Public Sub mnuFileMailDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileMailDelete.Click

        'メール削除メニュー

        If Me.lstListView.Items.Count = 0 Then
            MsgBox("メール削除対象のデータがありません。" & vbCrLf & vbCrLf &
                   "メール削除対象のデータを選択し、[メール削除]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        '作成画面へ移行
        g_lngRefresh_SW = 1

        NAAG20.ShowDialog()
        NAAG20.Dispose()
    End Sub


    ''' <summary>
    ''' Opens NAAG61 without a refresh request, so the list is not reloaded afterwards.
    ''' </summary>
    Public Sub mnuDownloadSelect_Click(sender As Object, e As EventArgs) Handles mnuDownloadSelect.Click
        NAAG61.ShowDialog()
        NAAG61.Dispose()
    End Sub

    ''' <summary>
    ''' Needs a non-empty list and the program box R1C5M2; otherwise a hint is shown and NAAG62 is
    ''' not opened.
    ''' </summary>
    Public Sub mnuDownloadDelete_Click(sender As Object, e As EventArgs) Handles mnuDownloadDelete.Click
        'ダウンロード一覧削除

        If Me.lstListView.Items.Count = 0 Then
            MsgBox("ﾀﾞｳﾝﾛｰﾄﾞ履歴削除対象のデータが選択されていません。" & vbCrLf & vbCrLf &
                   "ﾀﾞｳﾝﾛｰﾄﾞ履歴削除対象のデータを選択し、[ﾀﾞｳﾝﾛｰﾄﾞ履歴削除]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Dim nodeText As String
        nodeText = Me.tvTreeView.SelectedNode.Name

        Select Case nodeText
            Case "R1C5M2"
                'ダウンロードのみ
            Case Else
                MsgBox("ﾀﾞｳﾝﾛｰﾄﾞ履歴削除は利用できません。" & vbCrLf & vbCrLf &
                        "利用可能なボックスは［プログラム］です。", MsgBoxStyle.Information, Me.Text)
                Exit Sub
        End Select

        '作成画面へ移行
        g_lngRefresh_SW = 1

        NAAG62.ShowDialog()
        NAAG62.Dispose()
    End Sub

    ''' <summary>
    ''' Close goes through NAAG00_FormClosing, which may still cancel it.
    ''' </summary>
    Public Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The same NAAG40 dialog serves send, receive and send-and-receive; its caption, set before
    ''' ShowDialog, is the only difference among these three handlers.
    ''' </summary>
    Public Sub mnuMailSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailSend.Click

        '送受信画面へ移行
        NAAG40.Text = "メール送信"
        g_lngRefresh_SW = 1

        NAAG40.ShowDialog()
        NAAG40.Dispose()
    End Sub

    Public Sub mnuMailReceive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailReceive.Click

        '送受信画面へ移行
        NAAG40.Text = "メール受信"
        g_lngRefresh_SW = 1

        NAAG40.ShowDialog()
        NAAG40.Dispose()
    End Sub

    Public Sub mnuMailSendReceive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailSendReceive.Click

        '送受信画面へ移行
        NAAG40.Text = "メール送受信"
        g_lngRefresh_SW = 1

        NAAG40.ShowDialog()
        NAAG40.Dispose()
    End Sub

    ''' <summary>
    ''' Selective receive through NAAG43 with a refresh request for the activation after it closes.
    ''' </summary>
    Private Sub mnuMailSelectReceive_Click(sender As Object, e As EventArgs) Handles mnuMailSelectReceive.Click
        g_lngRefresh_SW = 1
        NAAG43.ShowDialog()
        NAAG43.Dispose()
    End Sub

    ''' <summary>
    ''' Settings, help, log and web display dialogs set no refresh request, so the list stays as it
    ''' was when they close.
    ''' </summary>
    Public Sub mnuOptionsSetUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsSetUp.Click
        '環境設定メニュー
        NAAG90.ShowDialog()
        NAAG90.Dispose()
    End Sub

    ''' <summary>
    ''' Menu and toolbar counterpart of the double-click action with the same column positions and
    ''' dialogs. A row whose status is or becomes 6 shows a message and stops instead of opening
    ''' NAAG02. The send-wait leaves and box nodes fall to Case Else with a message. Only the R1C5M2
    ''' path requests a refresh.
    ''' </summary>
    Public Sub mnuOptionsDetailConfirm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsDetailConfirm.Click
        '内容確認 メニュー
        '動的にＰＧＩＤを取得するので、呼び出しの許容性は無し

        Dim shtRet As Short

        g_IngTreeFromFlag = 0       '0：不定
        '1：交換未出力
        '2：交換済み

        If Me.lstListView.Items.Count = 0 Then
            MsgBox("内容確認対象のデータがありません。" & vbCrLf & vbCrLf &
                   "内容確認対象のデータを選択し、[内容確認]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        Select Case Me.tvTreeView.SelectedNode.Name
            Case "R1C1M2"

                '送信メールの確認画面(編集不可)な為、ワークにファイルを保持する必要あり
                shtRet = NAAP01_EncFile_Check(Me.lstListView.FocusedItem.SubItems(3).Text)
                ' 画面遷移
                If shtRet = 0 Then
                    ' 通常ファイル
                    NAAG01.ShowDialog()
                    NAAG01.Dispose()
                ElseIf shtRet = 1 Then
                    ' 暗号化ファイル
                    g_intEncSuccessFlg = 0
                    NAAG02.ShowDialog()
                    NAAG02.Dispose()
                    If g_intEncSuccessFlg = 1 Then
                        ' 復号化成功時のみ表示する
                        NAAG01.ShowDialog()
                        NAAG01.Dispose()
                    End If
                ElseIf shtRet = 2 Then
                    ' ファイルが存在しません。
                End If

            Case "R1C2M2"
                '送信メールの確認画面(編集不可)な為、ワークにファイルを保持する必要あり
                shtRet = NAAP01_EncFile_Check(Me.lstListView.FocusedItem.SubItems(3).Text)
                ' 画面遷移
                If shtRet = 0 Then
                    ' 通常ファイル
                    NAAG03.ShowDialog()
                    NAAG03.Dispose()
                ElseIf shtRet = 1 Then
                    ' 暗号化ファイル
                    g_intEncSuccessFlg = 0
                    NAAG02.ShowDialog()

                    NAAG02.Dispose()
                    If g_intEncSuccessFlg = 1 Then
                        ' 復号化成功時のみ表示する
                        NAAG03.ShowDialog()
                        NAAG03.Dispose()
                    End If
                ElseIf shtRet = 2 Then
                    ' ファイルが存在しません。
                End If

            Case "R1C3M1"
                '交換結果情報
                If Mid(g_strUserID, 1, 1) = "A" Then
                    'AES暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(3).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(3).Text, Me.lstListView.FocusedItem.SubItems(9).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(8).Text = "6"
                            End If
                        End If
                    End If

                    '議案にはないが、交換情報で復号に失敗したものをダブルクリックした場合、
                    'ステータスが6に変更されてしまうので、再度表示する
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "6" Then
                        '復号化に失敗している場合
                        MsgBox("添付ﾌｧｲﾙが復号化できていません。" & vbCrLf & vbCrLf &
                            "ダブルクリックし復号化を実行して下さい。", MsgBoxStyle.Information, Me.Text)
                        ' A row already marked 6 also ends here, pointing the user to
                        ' double-click, which is the path that opens NAAG02.
                        Exit Sub
                    Else
                        '通常ボックスの画面遷移
                        g_IngTreeFromFlag = 1
                        NAAG21.ShowDialog()
                        NAAG21.Dispose()
                    End If

                Else
                    'AES暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(7).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(2).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(2).Text, Me.lstListView.FocusedItem.SubItems(8).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(7).Text = "6"
                            End If
                        End If

                    End If

                    '議案にはないが、交換情報で復号に失敗したものをダブルクリックした場合、
                    'ステータスが6に変更されてしまうので、再度表示する
                    If Me.lstListView.FocusedItem.SubItems(7).Text = "6" Then
                        '復号化に失敗している場合
                        MsgBox("添付ﾌｧｲﾙが復号化できていません。" & vbCrLf & vbCrLf &
                            "ダブルクリックし復号化を実行して下さい。", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    Else
                        '通常ボックスの画面遷移
                        g_IngTreeFromFlag = 1
                        NAAG21.ShowDialog()
                        NAAG21.Dispose()
                    End If

                End If
            Case "R1C4M1"
                If Mid(g_strUserID, 1, 1) = "A" Then
                    'AES暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(9).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(3).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(3).Text, Me.lstListView.FocusedItem.SubItems(10).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(9).Text = "6"
                            End If
                        End If

                    End If

                    '議案にはないが、交換情報で復号に失敗したものをダブルクリックした場合、
                    'ステータスが6に変更されてしまうので、再度表示する
                    If Me.lstListView.FocusedItem.SubItems(9).Text = "6" Then
                        '復号化に失敗している場合
                        MsgBox("添付ﾌｧｲﾙが復号化できていません。" & vbCrLf & vbCrLf &
                            "ダブルクリックし復号化を実行して下さい。", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    Else
                        '通常ボックスの画面遷移
                        NAAG24.ShowDialog()
                        NAAG24.Dispose()
                    End If

                Else

                    'AES暗号化ファイル
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "3" Then

                        'AES復号再試行
                        If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(2).Text) = True Then
                            If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(2).Text, Me.lstListView.FocusedItem.SubItems(9).Text) = False Then
                                Me.lstListView.FocusedItem.SubItems(8).Text = "6"
                            End If
                        End If

                    End If

                    '議案にはないが、交換情報で復号に失敗したものをダブルクリックした場合、
                    'ステータスが6に変更されてしまうので、再度表示する
                    If Me.lstListView.FocusedItem.SubItems(8).Text = "6" Then
                        '復号化に失敗している場合
                        MsgBox("添付ﾌｧｲﾙが復号化できていません。" & vbCrLf & vbCrLf &
                            "ダブルクリックし復号化を実行して下さい。", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    Else
                        '通常ボックスの画面遷移
                        NAAG24.ShowDialog()
                        NAAG24.Dispose()
                    End If

                End If

            Case "R1C5M1"
                'AES暗号化ファイル
                If Me.lstListView.FocusedItem.SubItems(9).Text = "3" Then

                    'AES復号再試行
                    If NAAP01_AesExist_Check(Me.lstListView.FocusedItem.SubItems(3).Text) = True Then
                        If NAAP01_Aes_ReDecrypt(Me.lstListView.FocusedItem.SubItems(3).Text, Me.lstListView.FocusedItem.SubItems(8).Text) = False Then
                            Me.lstListView.FocusedItem.SubItems(9).Text = "6"
                        End If
                    End If

                End If

                '議案にはないが、交換情報で復号に失敗したものをダブルクリックした場合、
                'ステータスが6に変更されてしまうので、再度表示する
                If Me.lstListView.FocusedItem.SubItems(9).Text = "6" Then
                    '復号化に失敗している場合
                    MsgBox("添付ﾌｧｲﾙが復号化できていません。" & vbCrLf & vbCrLf &
                        "ダブルクリックし復号化を実行して下さい。", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                Else
                    '通常ボックスの画面遷移
                    g_IngTreeFromFlag = 2
                    NAAG21.ShowDialog()
                    NAAG21.Dispose()
                End If


            Case "R1C5M2"
                g_lngRefresh_SW = 1
                NAAG26.ShowDialog()
                NAAG26.Dispose()
            Case Else
                MsgBox("内容確認機能は利用できません。" & vbCrLf & vbCrLf &
                    "利用可能なボックスは［審査支払］,［審査印刷情報］,［連絡文書］及び［プログラム］です。", MsgBoxStyle.Information, Me.Text)
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' g_strFormObjectName records this form's name before NAAG50 opens.
    ''' </summary>
    Public Sub mnuInternetExplorer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInternetExplorer.Click
        'ＩＥ実行 メニュー

        g_strFormObjectName = Me.Name

        NAAG50.ShowDialog()
        NAAG50.Dispose()
        Exit Sub


    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click

        'バージョン情報
        NAAGHP.ShowDialog()
        NAAGHP.Dispose()
    End Sub


    Public Sub mnuViewLogDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewLogDisp.Click
        '送受信ログ　表示 メニュー
        NAAG41.ShowDialog()
        NAAG41.Dispose()
    End Sub

    ''' <summary>
    ''' The menu check mark and the status bar visibility toggle together, so they always agree.
    ''' </summary>
    Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        '-----------------------------------------------------------------------
        'ステータス バー 表示 メニュー
        Me.mnuViewStatusBar.Checked = Not Me.mnuViewStatusBar.Checked
        Me.sbStatusBar.Visible = Me.mnuViewStatusBar.Checked
    End Sub

    Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click
        'ツール バー 表示 メニュー
        Me.mnuViewToolbar.Checked = Not Me.mnuViewToolbar.Checked
        Me.tbToolbar.Visible = Me.mnuViewToolbar.Checked

    End Sub

    ''' <summary>
    ''' Runs the installer update routine directly, without a dialog or refresh request.
    ''' </summary>
    Public Sub mnuOptionsProgramUpDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionsProgramUpDate.Click
        Call NAAP01_UpDateProgramInstaller(fact.Update)
    End Sub

    ''' <summary>
    ''' The date panel is rewritten only when the formatted date changes, e.g. after midnight; the
    ''' time panel is rewritten on every tick, so the shown minute can lag by at most one timer
    ''' interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        '処理時間にカーソル更新の時間考慮 --- 2020.02.07 MODIFY
        If DateTime.Now.ToString("yyyy/MM/dd") <> _sbStatusBar_Panel2.Text Then
            '出力日時表示
            _sbStatusBar_Panel2.Text = DateTime.Now.ToString("yyyy/MM/dd")
        End If
        _sbStatusBar_Panel3.Text = DateTime.Now.ToString("HH:mm")
    End Sub
    ''' <summary>
    ''' Manual counterpart of the entry-file check in NAAG00_Activated; both paths are cleared first
    ''' so the ini readers fill them fresh. strCheck_Result is a String compared against integer
    ''' Case values, which works by implicit conversion under Option Strict Off. Unlike the
    ''' activation check, intMessageShow/intMessageShowK are 2 instead of 1, and -3 opens the dialog
    ''' with empty paths instead of doing nothing.
    ''' </summary>
    Private Sub mnuCsvRead_Click(sender As Object, e As EventArgs) Handles mnuCsvRead.Click
        'CSV読込　メニュー
        Dim strCheck_Result As String = 0
        Dim strErrMessage As String = ""
        strCsvOutPath = ""
        strNkaExePath = ""

        On Error GoTo ErrorHandler
        '「介護・障害以外」  #####################################################################################################
        '送信可能ファイル（ARCH323.XML/VF0200*.OUT/VF0500*.OUT/VF0300*.OUT）があれば画面を表示させる
        If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then                                                                                     '2019.01.09 ADD
            strCheck_Result = OutCsvReadIni(strCsvOutPath)

            ' Example: a return of 0 opens NAAG30 in direct-send mode, -1 disables the import
            ' button and menu, -2 warns about the configured path.
            Select Case strCheck_Result
                Case 0        '読み込む
                    intMessageShow = 2          'メッセージは直接送信
                    g_lngRefresh_SW = 1
                    NAAG30.ShowDialog()
                    NAAG30.Dispose()
                Case -1         '読み込みデータなし
                    Me.tbToolbar.Items(11).Enabled = False
                    Me.mnuCsvRead.Enabled = False
                Case -2         '読み込みエラー
                    strErrMessage = "送信可能ファイル検索でエラーが発生しました。" & vbCrLf & "障害者総合支援エントリー機能の環境設定情報に設定されたパスが" & vbCrLf & "存在するか見直して下さい。"
                    MsgBox(strErrMessage, MsgBoxStyle.Exclamation, Me.Text)
                Case -3         '送信可能ファイルが存在、未存在ともに確認できなかった（エントリーの環境設定未入力時）
                    strCsvOutPath = ""
                    NAAG30.ShowDialog()
                    NAAG30.Dispose()
            End Select

        End If
        '##############################################################################################################################

        '「高額合算」   ################################################################################################################
        If Mid(g_strUserID, 1, 1) = "H" Then
            strCheck_Result = OutCsvReadIniH(strCsvOutPath, strNkaExePath)
            Select Case strCheck_Result

                Case 0          '交換結果情報データが存在する場合 --- 2019.08.06 MODIFY
                    intMessageShowK = 2         'メッセージは直接送信
                    g_lngRefresh_SW = 1
                    NAAG31.ShowDialog()
                    NAAG31.Dispose()
                Case -1         '交換結果情報データが存在するが、Dirパスが存在しない場合 --- 2019.08.06 MODIFY
                    Me.tbToolbar.Items(11).Enabled = False
                    Me.mnuCsvRead.Enabled = False
                Case -2         '交換結果情報データが存在しない場合で、Dirパスが存在する場合 --- 2019.08.06 MODIFY
                    strErrMessage = "交換情報ファイル検索でエラーが発生しました。" & vbCrLf & "高額合算エントリー機能の環境設定情報に設定されたパスが" & vbCrLf & "存在するか見直して下さい。"
                    MsgBox(strErrMessage, MsgBoxStyle.Exclamation, Me.Text)
                Case -3         '交換結果情報データが存在せず、Dirパスも存在しない場合 --- 2019.08.06 MODIFY
                    strCsvOutPath = ""
                    strNkaExePath = ""      '2019.08.06 ADD
                    NAAG31.ShowDialog()
                    NAAG31.Dispose()
            End Select

        End If
        '##############################################################################################################################

        Exit Sub
        '-----------------------------------------------
        'Error処理
ErrorHandler:
        strErrMessage = "NAAG00(mnuCsvRead_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
        strErrMessage = strErrMessage & " Code=" & Err.Number & vbCrLf
        strErrMessage = strErrMessage & " Reason=" & Err.Description

        MsgBox(strErrMessage, MsgBoxStyle.Critical, Me.Text)

    End Sub

    ''' <summary>
    ''' Periodic automatic receive. The timer is stopped and isCanAutoRcv set before receiving, so a
    ''' slow receive cannot overlap the next tick and the activation handler does not start another
    ''' timer meanwhile; both are undone at the end. When mail arrived, the window is restored and
    ''' activated and a reload is requested before the count message, so the list refreshes on the
    ''' next activation.
    ''' </summary>
    Private Sub tmrAutoRcv_Tick(sender As Object, e As EventArgs) Handles tmrAutoRcv.Tick
        'オートメール受信用タイマー
        isCanAutoRcv = True
        tmrAutoRcv.Enabled = False  '停止してメール受信処理実行

        g_rcvType = "0"     　　　　　'オートメール受信として

        Call NAAG42.NAAG42_MailAutoRcv_Proc()

        If g_lngMailRcvCnt > 0 Then
            If (Me.WindowState = FormWindowState.Minimized) Then Me.WindowState = FormWindowState.Normal
            Me.Activate()
            g_lngRefresh_SW = 1
            MsgBox(g_lngMailRcvCnt & "件のメールを受信しました。", MsgBoxStyle.Information, Me.Text)
        End If

        isCanAutoRcv = False

        ' Re-enabling restarts the count, so the next tick comes one full interval after this
        ' receive finished.
        tmrAutoRcv.Enabled = True   'タイマー再実行
    End Sub

    ''' <summary>
    ''' Form.ActiveForm is Nothing when another application has focus, so this test stops the timer
    ''' only when focus moves to another form of this application, such as a modal dialog;
    ''' NAAG00_Activated may start it again on return.
    ''' </summary>
    Private Sub NAAG00_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        If (Form.ActiveForm IsNot Nothing) Then
            tmrAutoRcv.Enabled = False      '他のアプリケーションに切り替えた時停止
        End If
    End Sub

    ''' <summary>
    ''' Builds the password page URL from configured globals, using the address when
    ''' g_strConnInfoChange is 0 and the domain otherwise. The page is then opened in a browser
    ''' created through COM automation with CreateObject, whose properties are set late-bound under
    ''' Option Strict Off.
    ''' </summary>
    Private Sub mnuChangePassword_Click(sender As Object, e As EventArgs) Handles mnuChangePassword.Click
        Dim strUrlAddInfo As String
        Dim objResult As New Object
        If String.Equals(g_strConnInfoChange, "0") Then
            strUrlAddInfo = "https://" & g_strConnIpAddr & g_strUrlPwdAddInfo
        Else
            strUrlAddInfo = "https://www." & g_strKDomain & g_strUrlPwdAddInfo
        End If
        objResult = CreateObject("InternetExplorer.application")
        'InternetExplorerのBrowser体裁設定
        objResult.FullScreen = False    'browserのため
        objResult.ToolBar = True
        objResult.MenuBar = False
        objResult.Navigate(strUrlAddInfo)
        objResult.Visible = True

    End Sub

    ''' <summary>
    ''' Clearing and then restoring SelectedNode raises AfterSelect for the same node, which re-runs
    ''' tvTreeView_NodeClick and reloads the list; prevNode still matches, so txtSearch keeps its
    ''' text.
    ''' </summary>
    Private Sub btnSearch_ButtonClick(eventSender As Object, eventArgs As EventArgs) Handles btnSearch.Click
        ' ノード上の検索リンク クリック時
        Dim node = Me.tvTreeView.SelectedNode

        Me.tvTreeView.SelectedNode = Nothing
        Me.tvTreeView.SelectedNode = node
    End Sub

    ''' <summary>
    ''' The search text is cleared first, so the reload triggered by reselecting the node runs with
    ''' an empty search box.
    ''' </summary>
    Private Sub btnCancel_ButtonClick(eventSender As Object, eventArgs As EventArgs) Handles btnCancel.Click
        ' ノード上のキャンセルリンク クリック時
        Me.txtSearch.Text = String.Empty
        Dim node = Me.tvTreeView.SelectedNode

        Me.tvTreeView.SelectedNode = Nothing
        Me.tvTreeView.SelectedNode = node
    End Sub

    ''' <summary>
    ''' Keeps the search box and both buttons enabled or disabled together; called from
    ''' tvTreeView_NodeClick on every selection.
    ''' </summary>
    Private Sub setEnable_Search(enabled As Boolean)
        ' 検索ボタン制御
        Me.txtSearch.Enabled = enabled
        Me.btnSearch.Enabled = enabled
        Me.btnCancel.Enabled = enabled
    End Sub

End Class
