' Runs one dialog that adds, edits or deletes a user record holding mail transfer settings. The
' mode comes from g_lngNAAG91_SW (1 add, 2 edit, anything else delete), and in edit and delete the
' record is the focused row of NAAG90's list. Load fills the federation combo from the keys of a
' Rengokai.dat section and fixes the system combo from g_intSystemSelected or the ID's first
' letter. When IntTestDispFlag is 0, the combo and encryption handlers rebuild the host and mail
' user and domain fields through subSet_MailAddress; otherwise those values are typed into text
' boxes. cmdGoRun_Click checks the ID against the system, validates, refuses a duplicate ID prefix
' on add, saves, stores the derived FTP host and refreshes globals when the ID matches g_strOwnNo.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class NAAG91
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Window titles for the three modes; Load picks one of them from g_lngNAAG91_SW together with
    ''' the caption of cmdGoRun.
    ''' </summary>
    Private Const m_NAA_USER_ADD As String = "ユーザ情報の追加"
    Private Const m_NAA_USER_EDIT As String = "ユーザ情報の修正"
    Private Const m_NAA_USER_DELETE As String = "ユーザ情報の削除"
    ''' <summary>
    ''' Numeric IME mode that Load assigns to every text entry field; the Short converts implicitly
    ''' to the ImeMode enum because Option Strict is Off.
    ''' </summary>
    Private Const m_NAA_IME_MODE As Short = 3

    ''' <summary>
    ''' Section name in Rengokai.dat, trailing space included, whose key=value entries give the
    ''' federation names shown in cmbSyozoku (the keys) and the code built into every generated host
    ''' and domain name (the values).
    ''' </summary>
    Private Const LCNS_DAT_SEC_RENGOKAICD As String = "連合会コード "
    ''' <summary>
    ''' Host names are built as a prefix, the federation code read from Rengokai.dat and
    ''' LCNS_SERVER_KOKUHO: this prefix for the shared SMTP and POP3 host, LCNS_SERVER_FTP for the
    ''' FTP host and LCNS_SERVER_HOKEN for the mail domains.
    ''' </summary>
    Private Const LCNS_SERVER_MAIL As String = "mail.hoken."
    Private Const LCNS_SERVER_FTP As String = "ftp.hoken."
    Private Const LCNS_SERVER_KOKUHO As String = ".kokuho"
    Private Const LCNS_SERVER_HOKEN As String = "hoken."
    ''' <summary>
    ''' Mail user names chosen by subSet_MailAddress: names ending in HO are used when encryption is
    ''' checked, the plain ones when it is not, and the two B names serve the A-ID and B/C-ID
    ''' systems, which have no upstream name. cmdReadData_Click also uses the INFO names as
    ''' defaults.
    ''' </summary>
    Private Const LCNS_SERVER_TRANSMIT As String = "transmit"
    Private Const LCNS_SERVER_TRANSMITS As String = "transmits"
    Private Const LCNS_SERVER_TRANSMITN As String = "transmitn"
    Private Const LCNS_SERVER_INFO As String = "info_hanyo"
    Private Const LCNS_SERVER_INFOS As String = "info_hanyos"
    Private Const LCNS_SERVER_INFON As String = "info_hanyon"
    Private Const LCNS_SERVER_TRANSMITHO As String = "transmitho"
    Private Const LCNS_SERVER_TRANSMITSHO As String = "transmitsho"
    Private Const LCNS_SERVER_TRANSMITNHO As String = "transmitnho"
    Private Const LCNS_SERVER_INFOHO As String = "info_hanyoho"
    Private Const LCNS_SERVER_INFOSHO As String = "info_hanyosho"
    Private Const LCNS_SERVER_INFONHO As String = "info_hanyonho"
    Private Const LCNS_SERVER_TRANSMITB As String = "transmitb"
    Private Const LCNS_SERVER_TRANSMITSB As String = "transmitsb"

    ''' <summary>
    ''' Full path of Rengokai.dat, set in Load before the federation combo is filled; each profile
    ''' lookup below reads it, so it must be assigned before any combo event can fire.
    ''' </summary>
    Private s_InitialDATName As String

    Private Const CNS_EQUAL As String = "="
    ''' <summary>
    ''' Default given to GetPrivateProfileString when a federation name is not a key of the section;
    ''' funcGetProfile returns it unchanged, so it then appears inside the generated host and domain
    ''' names.
    ''' </summary>
    Private Const LCNS_INI_DEFAULT As String = "??????"
    ''' <summary>
    ''' Value that funcGetProfile turns into an empty string after trimming leading spaces.
    ''' </summary>
    Private Const LCNS_INI_DATA_DefaultData As String = "DefaultData"

    ''' <summary>
    ''' Fields derived by the combo handlers and subSet_MailAddress; when IntTestDispFlag is 0
    ''' these, not the text boxes, are what cmdGoRun_Click validates, saves and copies into the
    ''' globals.
    ''' </summary>
    Private strSmtpServer As String
    Private strPopServer As String
    Private strFtpServer As String
    Private strKUserName As String
    Private strKDomain As String
    Private strNUserName As String
    Private strNDomain As String
    ''' <summary>
    ''' Read per system in Load; 0 shows Frame1, hides Frame4 and derives the addresses from the
    ''' combos, any other value shows Frame4 and takes servers and addresses from free-text boxes.
    ''' </summary>
    Private IntTestDispFlag As Short
    ''' <summary>
    ''' 1 shows cmdReadData, which imports settings from the file named by UserIniPath in
    ''' N_Denso.ini; any other value hides it.
    ''' </summary>
    Private lngReadDataFlag As Integer
    ''' <summary>
    ''' Record flags kept as strings where "0" means the option is on and "1" means off (auto
    ''' receive, receive at logon, connection change). strConnType is set to "1" before every save;
    ''' Load fills all of these from the stored record in edit and delete mode.
    ''' </summary>
    Private strConnType As String
    Private strLogonRcv As String
    Private strUseAutoRcv As String
    Private lngAutoRcvTerm As Integer
    ''' <summary>
    ''' Ports start at 25 and 110, are reset to those on each federation change in add mode, and
    ''' keep the record's values in edit and delete mode.
    ''' </summary>
    Private lngSmtpPortNo As Integer
    Private lngPopPortNo As Integer
    Private strConnInfoChange As String
    Private strConnIpAddr As String

    ' =========================================================================
    '   機能      : 所属連合会の選択時
    '
    '   返り値    :
    '
    '   機能説明  : 所属連合会よりメールサーバを設定する
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub cmbSyozoku_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSyozoku.SelectedIndexChanged

        ' Nothing can be derived until a federation name is selected, for example while the combo
        ' is still being filled.
        If cmbSyozoku.Text = "" Then
            Exit Sub
        End If

        ' SMTP and POP3 get the same host: the mail prefix, the code stored as this name's value
        ' in Rengokai.dat, and the kokuho suffix.
        strSmtpServer = LCNS_SERVER_MAIL & _
                        funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                        LCNS_SERVER_KOKUHO
        strPopServer = LCNS_SERVER_MAIL & _
                       funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                       LCNS_SERVER_KOKUHO

        ' Only add mode resets the ports; edit mode keeps the values read from the record in Load.
        If g_lngNAAG91_SW = 1 Then
            lngSmtpPortNo = 25
            lngPopPortNo = 110
        End If

        ' The mail addresses need both combos; cmbSystem_SelectedIndexChanged covers the case
        ' where the system is chosen second.
        If cmbSystem.Text <> "" Then
            subSet_MailAddress()
        End If

    End Sub

    ' =========================================================================
    '   機能      : 利用システムの選択時
    '
    '   返り値    :
    '
    '   機能説明  : 利用システムにより暗号化の情報の表示を切り替える
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub cmbSystem_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSystem.SelectedIndexChanged

        Dim strIniFile_Dir As String
        Dim iTmpReturnCode As Short

        strIniFile_Dir = My.Application.Info.DirectoryPath & "\N_Denso.ini"

        ' The same index means a different system in the two layouts built in Load: with
        ' g_lngKaigoSysDispFlag 0 the list has four items starting with the T/S-ID system,
        ' otherwise five starting with the K/H/F/J-ID system, so the display-flag key is chosen
        ' per layout. Index -1 matches no branch and leaves the code at 0.
        If g_lngKaigoSysDispFlag = 0 Then
            If cmbSystem.SelectedIndex = 0 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 1 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 2 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 3 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)
            End If
        Else
            If cmbSystem.SelectedIndex = 0 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlag", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 1 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 2 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 3 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)
            ElseIf cmbSystem.SelectedIndex = 4 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)
            End If
        End If

        ' GetPrivateProfileInt returns the default 0 for a missing key or file, so the encryption
        ' frame stays hidden unless N_Denso.ini sets a non-zero flag for the selected system.
        If iTmpReturnCode = 0 Then
            Frame5.Visible = False
        Else
            Frame5.Visible = True
        End If

        ' Frame visibility is updated even before both combos are chosen; the addresses wait until
        ' both are set.
        If cmbSystem.Text = "" Then
            Exit Sub
        End If
        If cmbSyozoku.Text = "" Then
            Exit Sub
        End If

        '所属連合会、利用システムよりメール設定を取得する
        subSet_MailAddress()

    End Sub

    ' =========================================================================
    '   機能      : 初期設定（フォームロード）
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub NAAG91_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Any runtime error in Load shows the error number and text and then ends the whole
        ' application with End.
        On Error GoTo FormLoad_ERR

        Dim strIniFile_Dir As String
        Dim lngDispSW As Integer
        Dim intEncSwWk As Integer
        Dim strEncPasswordWk As String
        Dim strUserIdWk As String
        Dim strUserPasswordWk As String
        Dim strEntryNameWk As String
        Dim strSmtpServerWk As String
        Dim strPop3ServerWk As String
        Dim strKUserNameWk As String
        Dim strKDomainWk As String
        Dim strNUserNameWk As String
        Dim strNDomainWk As String
        Dim strUserInfoErrMess As String
        Dim lngErrorStatus As Integer


        strUserInfoErrMess = ""
        strEncPasswordWk = ""
        strNDomainWk = ""
        strNUserNameWk = ""
        strUserPasswordWk = ""
        strEntryNameWk = ""
        strSmtpServerWk = ""
        strPop3ServerWk = ""
        strKUserNameWk = ""
        strKDomainWk = ""

        ' Centres the form on the primary screen; the division result is converted back to the
        ' Integer Left and Top implicitly.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        '追加・修正・削除：ユーザ情報の設定
        strIniFile_Dir = My.Application.Info.DirectoryPath & "\N_Denso.ini"

        ' Must be assigned before Lsub_Set_cmbSyozoku and before any SelectedIndex change below,
        ' because those handlers and lookups read this path.
        s_InitialDATName = My.Application.Info.DirectoryPath & "\Rengokai.dat"

        'インスタンス作成時にコンボボックス初期化 必要な初期化処理を対応
        cmbSyozoku.Items.Clear()
        ' Item order here matches the entry order that funcFindList_cmbSyozoku returns, which lets
        ' edit mode select a federation by its code.
        Call Lsub_Set_cmbSyozoku()

        cmbSystem.Items.Clear()

        ' The item positions fixed here are what every SelectedIndex test in this form refers to;
        ' for example the T/S-ID system is index 0 in the four-item list and index 1 in the
        ' five-item list.
        If g_lngKaigoSysDispFlag = 0 Then
            ' システム切替用コンボボックスの設定(0:障害者総合支援介護保険併用版)
            cmbSystem.Items.Insert(0, "障害者総合支援給付審査支払等システム")
            cmbSystem.Items.Insert(1, "保険料特別徴収システム")
            cmbSystem.Items.Insert(2, "介護保険（個人番号）")
            cmbSystem.Items.Insert(3, "障害者総合支援（個人番号）")
        Else
            ' システム切替用コンボボックスの設定(1:介護保険独立版)
            cmbSystem.Items.Insert(0, "介護保険審査支払等システム")
            cmbSystem.Items.Insert(1, "障害者総合支援給付審査支払等システム")
            cmbSystem.Items.Insert(2, "保険料特別徴収システム")
            cmbSystem.Items.Insert(3, "介護保険（個人番号）")
            cmbSystem.Items.Insert(4, "障害者総合支援（個人番号）")
        End If

        txtUserID.ImeMode = m_NAA_IME_MODE
        txtUserPassword.ImeMode = m_NAA_IME_MODE

        txtSmtpServer.ImeMode = m_NAA_IME_MODE
        txtPop3Server.ImeMode = m_NAA_IME_MODE
        txtKUserName.ImeMode = m_NAA_IME_MODE
        txtKDomain.ImeMode = m_NAA_IME_MODE
        txtNUserName.ImeMode = m_NAA_IME_MODE
        txtNDomain.ImeMode = m_NAA_IME_MODE

        txtEncPassword.ImeMode = m_NAA_IME_MODE

        txtAutoRcvTerm.ImeMode = m_NAA_IME_MODE

        txtSmtpPortNo.ImeMode = m_NAA_IME_MODE
        txtPop3PortNo.ImeMode = m_NAA_IME_MODE


        ' Default ports shown in every mode; edit and delete overwrite them from the record, and
        ' the Integer values become text implicitly.
        lngSmtpPortNo = 25
        lngPopPortNo = 110

        txtSmtpPortNo.Text = lngSmtpPortNo
        txtPop3PortNo.Text = lngPopPortNo

        txtConnIpAddr.ImeMode = m_NAA_IME_MODE

        ' Display flags per system; systems 3 and 4 get 0, so they never show the import button
        ' and always use the combo-driven frame. A value outside 0 to 4 matches no branch and
        ' keeps the field default 0.
        If g_intSystemSelected = 0 Then
            IntTestDispFlag = GetPrivateProfileInt("Display Flag", "TestDispFlag", 0, strIniFile_Dir)
            lngReadDataFlag = GetPrivateProfileInt("Display Flag", "ReadDataFlag", 0, strIniFile_Dir)
        Else
            If g_intSystemSelected = 1 Then
                IntTestDispFlag = GetPrivateProfileInt("Display Flag", "TestDispFlagS", 0, strIniFile_Dir)
                lngReadDataFlag = GetPrivateProfileInt("Display Flag", "ReadDataFlagS", 0, strIniFile_Dir)
            Else
                If g_intSystemSelected = 2 Then
                    IntTestDispFlag = GetPrivateProfileInt("Display Flag", "TestDispFlagN", 0, strIniFile_Dir)
                    lngReadDataFlag = GetPrivateProfileInt("Display Flag", "ReadDataFlagN", 0, strIniFile_Dir)
                Else
                    If g_intSystemSelected = 3 OrElse g_intSystemSelected = 4 Then
                        IntTestDispFlag = 0
                        lngReadDataFlag = 0
                    End If
                End If
            End If
        End If

        If lngReadDataFlag = 1 Then
            cmdReadData.Visible = True
        Else
            cmdReadData.Visible = False
        End If

        ' Setting SelectedIndex raises cmbSystem_SelectedIndexChanged, which sets Frame5 and, once
        ' a federation is chosen, the addresses. With g_lngKaigoSysDispFlag 0, system 1 maps to
        ' index 0, 3 to 2, 4 to 3 and any other value to 1; with 1, systems 0, 1, 3 and 4 keep
        ' their number and any other maps to 2.
        If IntTestDispFlag = 0 Then
            Frame1.Visible = True
            Frame4.Visible = False

            'CHANGE START 2016/3/23
            If g_lngKaigoSysDispFlag = 0 Then
                ' ｸﾞﾛｰﾊﾞﾙ変数にてコンボボックス選択を行う
                If g_intSystemSelected = 1 Then
                    cmbSystem.SelectedIndex = 0

                ElseIf g_intSystemSelected = 3 Then
                    cmbSystem.SelectedIndex = 2

                ElseIf g_intSystemSelected = 4 Then
                    cmbSystem.SelectedIndex = 3

                Else
                    cmbSystem.SelectedIndex = 1

                End If
            Else
                ' ｸﾞﾛｰﾊﾞﾙ変数にてコンボボックス選択を行う
                If g_intSystemSelected = 0 Then
                    cmbSystem.SelectedIndex = 0

                ElseIf g_intSystemSelected = 1 Then
                    cmbSystem.SelectedIndex = 1

                ElseIf g_intSystemSelected = 3 Then
                    cmbSystem.SelectedIndex = 3

                ElseIf g_intSystemSelected = 4 Then
                    cmbSystem.SelectedIndex = 4

                Else
                    cmbSystem.SelectedIndex = 2

                End If
            End If
            'CHANGE END   2016/3/23
        Else
            Frame1.Visible = False
            Frame4.Visible = True
        End If

        ' 1 is add, 2 is edit, and any other value falls through to the delete branch.
        If g_lngNAAG91_SW = 1 Then

            ' ユーザーID Add で起動
            Me.Text = m_NAA_USER_ADD
            cmdGoRun.Text = "追加"
            If g_intSystemSelected = 0 Then
                ' Overrides the Frame5 state set by the system combo handler, using the display
                ' key that belongs to g_intSystemSelected.
                lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlag", 0, strIniFile_Dir)
            Else

                If g_intSystemSelected = 1 Then
                    lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)
                Else
                    If g_intSystemSelected = 2 Then
                        lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)
                    Else
                        If g_intSystemSelected = 3 Then
                            lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)
                        Else
                            If g_intSystemSelected = 4 Then
                                lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)
                            End If
                        End If
                    End If
                End If
            End If

            If lngDispSW = 1 Then
                Frame5.Visible = True
            Else
                Frame5.Visible = False
            End If

            ' Add-mode defaults: auto receive on with a term of 15, no receive at logon, no
            ' connection change and the IP box hidden.
            chkLoginRcv.Checked = False
            cboUseAutoRcv.Checked = True
            txtAutoRcvTerm.Value = 15
            chkConnInfoChange.Checked = False
            txtConnIpAddr.Visible = False
        Else
            If g_lngNAAG91_SW = 2 Then    '修正で起動

                ' ユーザーID Update で起動
                Me.Text = m_NAA_USER_EDIT

                ' Edit takes the user ID from the second column of the row focused in NAAG90's
                ' list and loads the rest of the record into the ByRef arguments, including the
                ' form's flag and port fields.
                strUserIdWk = NAAG90.lstListView.FocusedItem.SubItems(1).Text
                If NAAP01_N2010_UserName_Get(strUserIdWk, strUserPasswordWk, strEntryNameWk, strSmtpServerWk, strPop3ServerWk, strKUserNameWk, strKDomainWk, strNUserNameWk, strNDomainWk, intEncSwWk, strEncPasswordWk, lngErrorStatus, strUserInfoErrMess, strConnType, strUseAutoRcv, lngAutoRcvTerm, strLogonRcv, lngSmtpPortNo, lngPopPortNo, strConnInfoChange, strConnIpAddr) = False Then

                    MsgBox("ユーザＩＤテーブルの更新でエラーが発生しました。" & vbCrLf & " Code=" & lngErrorStatus & vbCrLf & " Reason=" & strUserInfoErrMess, MsgBoxStyle.Exclamation, Me.Text)
                    ' 9 is outside the modes NAAG91_Activated accepts, so the form closes as soon
                    ' as it is shown.
                    g_lngNAAG91_SW = 9
                    Exit Sub

                End If

                txtUserID.Text = strUserIdWk
                txtUserPassword.Text = strUserPasswordWk

                ' Reverse of the encoding in cmdGoRun_Click: "1" or empty means auto receive off,
                ' so the stored term is only shown when it was on.
                If strUseAutoRcv = "1" Or strUseAutoRcv = "" Then
                    cboUseAutoRcv.Checked = False
                Else
                    cboUseAutoRcv.Checked = True
                    txtAutoRcvTerm.Value = lngAutoRcvTerm
                End If

                If strLogonRcv = "0" Then
                    chkLoginRcv.Checked = True
                Else
                    chkLoginRcv.Checked = False
                End If

                If String.Equals(strConnInfoChange, "0") Then
                    chkConnInfoChange.Checked = True
                    txtConnIpAddr.Text = strConnIpAddr
                Else
                    chkConnInfoChange.Checked = False
                    txtConnIpAddr.Visible = False
                End If

                ' The ID's first letter picks the display key: K/H/F/J, T or S, N, A, and B or C.
                ' An ID starting with any other letter reads no key, leaves lngDispSW at 0 and
                ' hides Frame5.
                If VB.Left(strUserIdWk, 1) = "K" Or VB.Left(strUserIdWk, 1) = "H" Or VB.Left(strUserIdWk, 1) = "F" Or VB.Left(strUserIdWk, 1) = "J" Then
                    lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlag", 0, strIniFile_Dir)
                Else
                    If VB.Left(strUserIdWk, 1) = "T" Or VB.Left(strUserIdWk, 1) = "S" Then
                        lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)
                    Else
                        If VB.Left(strUserIdWk, 1) = "N" Then
                            lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)
                        Else
                            If VB.Left(strUserIdWk, 1) = "A" Then
                                lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)
                            Else
                                If VB.Left(strUserIdWk, 1) = "B" OrElse VB.Left(strUserIdWk, 1) = "C" Then
                                    lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)
                                End If
                            End If
                        End If
                    End If
                End If

                If lngDispSW = 1 Then
                    Frame5.Visible = True
                Else
                    Frame5.Visible = False
                End If

                ' Set before the federation combo below, so the user names that subSet_MailAddress
                ' derives follow the stored encryption flag; the assignment also raises
                ' chkUseEncSW_CheckStateChanged, which returns early because no federation is
                ' selected yet.
                chkUseEncSW.CheckState = intEncSwWk
                txtEncPassword.Text = strEncPasswordWk

                If intEncSwWk = System.Windows.Forms.CheckState.Checked Then
                    txtEncPassword.ReadOnly = False
                    txtEncPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                Else
                    txtEncPassword.ReadOnly = True
                    txtEncPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                End If

                If IntTestDispFlag = 0 Then
                    ' The stored K domain is LCNS_SERVER_HOKEN, the code and LCNS_SERVER_KOKUHO,
                    ' so splitting on dots gives three parts with the code at index 1, e.g. parts
                    ' hoken, X1, kokuho give X1. A domain without a dot has no index 1 and the
                    ' error reaches FormLoad_ERR.
                    Dim MySetupArray As Object = VB.Strings.Split(strKDomainWk, ".", -1, CompareMethod.Binary)
                    Dim strMySyozoku As String = MySetupArray(1)
                    ' The returned position becomes the selection, which raises
                    ' cmbSyozoku_SelectedIndexChanged; with the system already selected, that
                    ' handler rebuilds the hosts and the mail addresses. A code not in the section
                    ' gives -1, leaving no selection.
                    cmbSyozoku.SelectedIndex = funcFindList_cmbSyozoku(strMySyozoku)


                    'CHANGE START 2016/3/23
                    If g_lngKaigoSysDispFlag = 0 Then
                        '【独立なし】 ｸﾞﾛｰﾊﾞﾙ変数にてコンボボックス選択 を行い、必要な画面制御を行う 
                        If VB.Left(strUserIdWk, 1) = "T" Or VB.Left(strUserIdWk, 1) = "S" Then
                            ' Re-selects the system by the ID's first letter; if the index equals
                            ' the current one no change event is raised. Letters outside the
                            ' listed groups keep the index chosen from g_intSystemSelected.
                            cmbSystem.SelectedIndex = 0

                        ElseIf VB.Left(strUserIdWk, 1) = "N" Then
                            cmbSystem.SelectedIndex = 1

                        ElseIf VB.Left(strUserIdWk, 1) = "A" Then
                            cmbSystem.SelectedIndex = 2

                        ElseIf VB.Left(strUserIdWk, 1) = "B" OrElse VB.Left(strUserIdWk, 1) = "C" Then
                            cmbSystem.SelectedIndex = 3

                        Else
                            '処理なし

                        End If
                    Else
                        '【独立あり】 ｸﾞﾛｰﾊﾞﾙ変数にてコンボボックス選択 を行い、必要な画面制御を行う 

                        If VB.Left(strUserIdWk, 1) = "K" Or VB.Left(strUserIdWk, 1) = "H" Or VB.Left(strUserIdWk, 1) = "F" Or VB.Left(strUserIdWk, 1) = "J" Then
                            cmbSystem.SelectedIndex = 0

                        ElseIf VB.Left(strUserIdWk, 1) = "T" Or VB.Left(strUserIdWk, 1) = "S" Then
                            cmbSystem.SelectedIndex = 1

                        ElseIf VB.Left(strUserIdWk, 1) = "N" Then
                            cmbSystem.SelectedIndex = 2

                        ElseIf VB.Left(strUserIdWk, 1) = "A" Then
                            cmbSystem.SelectedIndex = 3

                        ElseIf VB.Left(strUserIdWk, 1) = "B" OrElse VB.Left(strUserIdWk, 1) = "C" Then
                            cmbSystem.SelectedIndex = 4

                        Else
                            '処理なし

                        End If
                    End If
                    'CHANGE END   2016/3/23
                Else
                    ' In free-text mode the stored values go straight into the boxes, and the
                    ' ports are converted from Integer to text implicitly.
                    txtSmtpServer.Text = strSmtpServerWk
                    txtPop3Server.Text = strPop3ServerWk
                    txtKUserName.Text = strKUserNameWk
                    txtKDomain.Text = strKDomainWk
                    txtNUserName.Text = strNUserNameWk
                    txtNDomain.Text = strNDomainWk
                    txtSmtpPortNo.Text = lngSmtpPortNo
                    txtPop3PortNo.Text = lngPopPortNo
                End If

                ' The ID is the record key, so it is locked in edit mode and given the read-only
                ' background.
                txtUserID.ReadOnly = True
                txtUserID.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                cmdGoRun.Text = "修正"
            Else
                ' ユーザーID Delete で起動

                'オプション情報(終了)
                Me.Text = m_NAA_USER_DELETE
                ' Delete loads the same record as edit so the user can see what will be removed; a
                ' failed read sets 9 and closes the form.
                strUserIdWk = NAAG90.lstListView.FocusedItem.SubItems(1).Text
                If NAAP01_N2010_UserName_Get(strUserIdWk, strUserPasswordWk, strEntryNameWk, strSmtpServerWk, strPop3ServerWk, strKUserNameWk, strKDomainWk, strNUserNameWk, strNDomainWk, intEncSwWk, strEncPasswordWk, lngErrorStatus, strUserInfoErrMess, strConnType, strUseAutoRcv, lngAutoRcvTerm, strLogonRcv, lngSmtpPortNo, lngPopPortNo, strConnInfoChange, strConnIpAddr) = False Then
                    MsgBox("ユーザＩＤテーブルの削除でエラーが発生しました。" & vbCrLf & " Code=" & lngErrorStatus & vbCrLf & " Reason=" & strUserInfoErrMess, MsgBoxStyle.Exclamation, Me.Text)
                    g_lngNAAG91_SW = 9
                    Exit Sub
                End If

                txtUserID.Text = strUserIdWk
                txtUserPassword.Text = strUserPasswordWk

                chkUseEncSW.CheckState = intEncSwWk
                txtEncPassword.Text = strEncPasswordWk

                If strUseAutoRcv = "1" Or strUseAutoRcv = "" Then
                    cboUseAutoRcv.Checked = False
                Else
                    cboUseAutoRcv.Checked = True
                    txtAutoRcvTerm.Value = lngAutoRcvTerm
                End If

                If strLogonRcv = "0" Then
                    chkLoginRcv.Checked = True
                Else
                    chkLoginRcv.Checked = False
                End If

                If String.Equals(strConnInfoChange, "0") Then
                    chkConnInfoChange.Checked = True
                    txtConnIpAddr.Text = strConnIpAddr
                Else
                    chkConnInfoChange.Checked = False
                End If

                ' From here on delete mode locks the option and entry controls so that cmdGoRun is
                ' the only action that changes anything.
                cboUseAutoRcv.Enabled = False

                chkLoginRcv.Enabled = False

                txtAutoRcvTerm.Enabled = False
                txtAutoRcvTerm.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)

                If VB.Left(strUserIdWk, 1) = "K" Or VB.Left(strUserIdWk, 1) = "H" Or VB.Left(strUserIdWk, 1) = "F" Or VB.Left(strUserIdWk, 1) = "J" Then
                    lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlag", 0, strIniFile_Dir)
                Else
                    If VB.Left(strUserIdWk, 1) = "T" Or VB.Left(strUserIdWk, 1) = "S" Then
                        lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)
                    Else
                        If VB.Left(strUserIdWk, 1) = "N" Then
                            lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)
                        Else
                            If VB.Left(strUserIdWk, 1) = "A" Then
                                lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)
                            Else
                                If VB.Left(strUserIdWk, 1) = "B" OrElse VB.Left(strUserIdWk, 1) = "C" Then
                                    lngDispSW = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)
                                End If
                            End If
                        End If
                    End If
                End If

                If lngDispSW = 1 Then
                    Frame5.Visible = True
                Else
                    Frame5.Visible = False
                End If

                If IntTestDispFlag = 0 Then
                    ' Same federation and system reselection as in edit mode, from the code inside
                    ' the stored K domain and the ID's first letter.
                    Dim MySetupArray As Object = VB.Strings.Split(strKDomainWk, ".", -1, CompareMethod.Binary)
                    Dim strMySyozoku As String = MySetupArray(1)
                    cmbSyozoku.SelectedIndex = funcFindList_cmbSyozoku(strMySyozoku)

                    'CHANGE START 2016/3/23
                    If g_lngKaigoSysDispFlag = 0 Then
                        '【独立なし】 ｸﾞﾛｰﾊﾞﾙ変数にてコンボボックス選択 を行い、必要な画面制御を行う 
                        If VB.Left(strUserIdWk, 1) = "T" Or VB.Left(strUserIdWk, 1) = "S" Then
                            cmbSystem.SelectedIndex = 0

                        ElseIf VB.Left(strUserIdWk, 1) = "N" Then
                            cmbSystem.SelectedIndex = 1

                        ElseIf VB.Left(strUserIdWk, 1) = "A" Then
                            cmbSystem.SelectedIndex = 2

                        ElseIf VB.Left(strUserIdWk, 1) = "B" OrElse VB.Left(strUserIdWk, 1) = "C" Then
                            cmbSystem.SelectedIndex = 3

                        Else
                            '処理なし

                        End If
                    Else
                        '【独立あり】 ｸﾞﾛｰﾊﾞﾙ変数にてコンボボックス選択 を行い、必要な画面制御を行う 
                        If VB.Left(strUserIdWk, 1) = "K" Or VB.Left(strUserIdWk, 1) = "H" Or VB.Left(strUserIdWk, 1) = "F" Or VB.Left(strUserIdWk, 1) = "J" Then
                            cmbSystem.SelectedIndex = 0

                        ElseIf VB.Left(strUserIdWk, 1) = "T" Or VB.Left(strUserIdWk, 1) = "S" Then
                            cmbSystem.SelectedIndex = 1

                        ElseIf VB.Left(strUserIdWk, 1) = "N" Then
                            cmbSystem.SelectedIndex = 2

                        ElseIf VB.Left(strUserIdWk, 1) = "A" Then
                            cmbSystem.SelectedIndex = 3

                        ElseIf VB.Left(strUserIdWk, 1) = "B" OrElse VB.Left(strUserIdWk, 1) = "C" Then
                            cmbSystem.SelectedIndex = 4

                        Else
                            '処理なし

                        End If
                    End If
                    'CHANGE END   2016/3/23

                    cmbSyozoku.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    ' Both combos get the read-only background; cmbSyozoku is disabled further
                    ' down and cmbSystem at the end of Load.
                    cmbSystem.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                Else
                    txtSmtpServer.Text = strSmtpServerWk
                    txtPop3Server.Text = strPop3ServerWk
                    txtKUserName.Text = strKUserNameWk
                    txtKDomain.Text = strKDomainWk
                    txtNUserName.Text = strNUserNameWk
                    txtNDomain.Text = strNDomainWk

                    txtSmtpPortNo.Text = lngSmtpPortNo
                    txtPop3PortNo.Text = lngPopPortNo

                    ' In free-text mode the server, address and port boxes are made read-only for
                    ' delete.
                    txtSmtpServer.ReadOnly = True
                    txtSmtpServer.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    txtPop3Server.ReadOnly = True
                    txtPop3Server.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    txtKUserName.ReadOnly = True
                    txtKUserName.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    txtKDomain.ReadOnly = True
                    txtKDomain.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    txtNUserName.ReadOnly = True
                    txtNUserName.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    txtNDomain.ReadOnly = True
                    txtNDomain.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)

                    txtSmtpPortNo.ReadOnly = True
                    txtSmtpPortNo.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                    txtPop3PortNo.ReadOnly = True
                    txtPop3PortNo.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                End If

                txtUserID.ReadOnly = True
                txtUserID.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                txtUserPassword.ReadOnly = True
                txtUserPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                chkConnInfoChange.Enabled = False
                txtConnIpAddr.ReadOnly = True
                txtConnIpAddr.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                cmbSyozoku.Enabled = False
                chkUseEncSW.Enabled = False
                ' Forces the encryption flag off after loading; this raises
                ' chkUseEncSW_CheckStateChanged, which locks the password box and, with both
                ' combos set, recomputes the addresses with the plain names. The unchecked state
                ' is what cmdGoRun_Click passes when deleting.
                chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Unchecked
                txtEncPassword.ReadOnly = True
                txtEncPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
                cmdGoRun.Text = "削除"
            End If

        End If

        ' The user never chooses the system; it comes from g_intSystemSelected or from the stored
        ' ID.
        cmbSystem.Enabled = False

        ' Systems 3 and 4 hide auto receive and clear it, so cmdGoRun_Click saves auto receive as
        ' "1" with a term of 0.
        If g_intSystemSelected = 3 OrElse g_intSystemSelected = 4 Then
            cboUseAutoRcv.Visible = False
            cboUseAutoRcv.Checked = False
            Label7.Visible = False
            txtAutoRcvTerm.Visible = False
            Label8.Visible = False
        End If

        Exit Sub

' Shows the error and ends the whole application.
FormLoad_ERR:
        MsgBox("NAAG91(Form_Load)にてエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description, MsgBoxStyle.Critical, Me.Text)
        End

    End Sub

    '
    ' =========================================================================
    '   機能      : フォームアクティブ時処理
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub NAAG91_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        '初期表示時フォーカス処理
        If g_lngNAAG91_SW = 1 Then      ' 追加
            ' Runs on every activation, so focus is reset each time the dialog comes to the front;
            ' any mode other than 1 to 3, such as the 9 set after a failed read in Load, closes
            ' the form.
            txtUserID.Focus()
        ElseIf g_lngNAAG91_SW = 2 Then  ' 修正
            txtUserPassword.Focus()
        ElseIf g_lngNAAG91_SW = 3 Then  ' 削除
            cmdGoRun.Focus()
        Else
            Me.Close()
        End If

    End Sub

    '
    ' =========================================================================
    '   機能      : 設定データの読込み処理
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub cmdReadData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadData.Click

        Dim iTmpReturnCode As Short
        Dim strIniFile_Dir As String
        Dim strKyoutsuIniPath As String
        Dim strUserID As String
        Dim strUserPassword As String
        Dim strSmtpPop3Server As String
        Dim strKUserNameWk As String
        Dim strKDomain As String
        Dim strNUserNameWk As String
        Dim strNDomain As String
        Dim iEncSW As Short
        Dim strEncPassword As String
        Dim strMsg As String
        Dim ret As Boolean
        Dim sb As New System.Text.StringBuilder(512)   'StringBuilderインスタンス生成


        ' Runtime errors while importing show a message and end the application.
        On Error GoTo cmdGo_Read_ERR

        strIniFile_Dir = My.Application.Info.DirectoryPath & "\N_Denso.ini"

        'キー登録存在チェック
        GetPrivateProfileString("Other Information", "UserIniPath", "", sb, 512, strIniFile_Dir)

        strKyoutsuIniPath = sb.ToString()
        ' In VB an empty string compares equal to Nothing, so a missing key, which yields the
        ' default "", stops here.
        If strKyoutsuIniPath = Nothing Then
            Call MsgBox("iniファイルの読み込みでエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & "設定データのフォルダ/ファイル名が設定されていません。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' The form stays disabled while the values are read and is enabled again before the result
        ' message.
        Me.Enabled = False

        ' 設定データのメール関連設定の読込み

        ret = False

        'UserID
        GetPrivateProfileString("User Option", "UserID", "", sb, 512, strKyoutsuIniPath)

        ' The same 512-character builder is refilled by each read, so each value is taken with
        ' ToString right after its call.
        strUserID = sb.ToString()

        'Userパスワード
        GetPrivateProfileString("User Option", "UserPassword", "", sb, 512, strKyoutsuIniPath)

        strUserPassword = sb.ToString()

        'SMTP,POP3サーバーアドレス
        GetPrivateProfileString("User Option", "SmtpPop3Server", "", sb, 512, strKyoutsuIniPath)

        strSmtpPop3Server = sb.ToString()

        'データ送信用メールアドレス　K_UserName
        GetPrivateProfileString("User Option", "KUserName", "", sb, 512, strKyoutsuIniPath)

        strKUserNameWk = sb.ToString()

        'データ送信用メールアドレス　K_Domain
        GetPrivateProfileString("User Option", "KDomain", "", sb, 512, strKyoutsuIniPath)

        strKDomain = sb.ToString()

        '上り電文用メールアドレス　N_UserName
        GetPrivateProfileString("User Option", "NUserName", "", sb, 512, strKyoutsuIniPath)

        strNUserNameWk = sb.ToString()

        '上り電文用メールアドレス　N_UserName記述省略時の動作(Syozoku)
        If strNUserNameWk = Nothing Then
            'ユーザIDの先頭文字による見分け
            If VB.Left(strUserID, 1) = "K" Or VB.Left(strUserID, 1) = "H" Or VB.Left(strUserID, 1) = "F" Or VB.Left(strUserID, 1) = "J" Then
                ' An empty NUserName is filled from the ID's first letter: K/H/F/J get
                ' LCNS_SERVER_INFO, T or S get LCNS_SERVER_INFOS, N gets LCNS_SERVER_INFON; other
                ' letters leave it empty.
                strNUserNameWk = LCNS_SERVER_INFO
            Else
                If VB.Left(strUserID, 1) = "T" Or VB.Left(strUserID, 1) = "S" Then
                    strNUserNameWk = LCNS_SERVER_INFOS
                Else
                    If VB.Left(strUserID, 1) = "N" Then
                        strNUserNameWk = LCNS_SERVER_INFON
                    End If
                End If
            End If
        End If

        '上り電文用メールアドレス　N_Domain
        GetPrivateProfileString("User Option", "NDomain", "", sb, 512, strKyoutsuIniPath)

        strNDomain = sb.ToString()

        '上り電文用メールアドレス　N_Domain記述省略時の動作(K_Domain)
        If strNDomain = Nothing Then
            ' An empty NDomain takes the K domain, matching how subSet_MailAddress builds both
            ' domains the same.
            strNDomain = strKDomain
        End If

        '暗号化フラグ
        iEncSW = GetPrivateProfileInt("User Option", "EncSW", 0, strKyoutsuIniPath)

        '暗号化パスワード
        GetPrivateProfileString("User Option", "EncPassword", "", sb, 512, strKyoutsuIniPath)

        strEncPassword = sb.ToString()

        'ユーザID,パスワード,所属連合会,メール関連設定をセット
        If g_lngNAAG91_SW = 1 And strUserID <> Nothing Then
            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtUserID.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
            ' The ID is taken only in add mode; edit and delete keep the ID of the record being
            ' changed. Each imported value gets the &HFFFFC0 background and sets ret.
            txtUserID.Text = strUserID
            ret = True
        End If

        If strUserPassword <> Nothing Then
            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtUserPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
            txtUserPassword.Text = strUserPassword
            ret = True
        End If

        If IntTestDispFlag = 0 Then
            ' A K domain with at least three dot-separated parts selects the federation by its
            ' second part and the system by the ID's first letter; A and B/C IDs only change the
            ' federation.
            Dim MySetupArray As Object = VB.Strings.Split(strKDomain, ".", -1, CompareMethod.Binary)
            Dim strMySyozoku As String

            If UBound(MySetupArray) >= 2 Then
                strMySyozoku = MySetupArray(1)
                cmbSyozoku.SelectedIndex = funcFindList_cmbSyozoku(strMySyozoku)

                'CHANGE START 2016/3/23
                '【独立なし】データ送信用メールアドレス　K_Domainに基づいてコンボボックス選択を行う 
                If VB.Left(strUserID, 1) = "K" Or VB.Left(strUserID, 1) = "H" Or VB.Left(strUserID, 1) = "F" Or VB.Left(strUserID, 1) = "J" Then
                    ' The T/S and N indexes follow the layout chosen by g_lngKaigoSysDispFlag.
                    ' IDs starting with other letters leave the system combo unchanged.
                    cmbSystem.SelectedIndex = 0

                    ' Reads the encryption display flag for the matched system directly from
                    ' N_Denso.ini.
                    iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlag", 0, My.Application.Info.DirectoryPath & "\N_Denso.ini")

                ElseIf VB.Left(strUserID, 1) = "T" Or VB.Left(strUserID, 1) = "S" Then
                    cmbSystem.SelectedIndex = If(g_lngKaigoSysDispFlag = 0, 0, 1)

                    iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, My.Application.Info.DirectoryPath & "\N_Denso.ini")

                ElseIf VB.Left(strUserID, 1) = "N" Then
                    cmbSystem.SelectedIndex = If(g_lngKaigoSysDispFlag = 0, 1, 2)

                    iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, My.Application.Info.DirectoryPath & "\N_Denso.ini")

                End If
            End If

            ' If the matched system's frame is hidden, or no system or federation was matched
            ' here, the imported encryption flag is dropped to 0.
            If iTmpReturnCode = 0 Then
                iEncSW = 0
            End If

            cmbSyozoku.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
            cmbSystem.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
            'CHANGE END   2016/3/23
        Else
            ' In free-text mode the single SmtpPop3Server value fills both the SMTP and POP3
            ' boxes.
            If strSmtpPop3Server <> Nothing Then
                'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                txtSmtpServer.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
                txtSmtpServer.Text = strSmtpPop3Server
                'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                txtPop3Server.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
                txtPop3Server.Text = strSmtpPop3Server
                ret = True
            End If

            If strKUserNameWk <> Nothing Then
                'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                txtKUserName.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
                txtKUserName.Text = strKUserNameWk
                ret = True
            End If

            If strKDomain <> Nothing Then
                'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                txtKDomain.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
                txtKDomain.Text = strKDomain
                ret = True
            End If

            If strNUserNameWk <> Nothing Then
                'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                txtNUserName.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
                txtNUserName.Text = strNUserNameWk
                ret = True
            End If

            If strNDomain <> Nothing Then
                'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
                txtNDomain.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
                txtNDomain.Text = strNDomain
                ret = True
            End If
        End If

        ' Assigning the Short raises chkUseEncSW_CheckStateChanged when the state changes; that
        ' handler sets the password box and, with both combos chosen, rebuilds the addresses.
        chkUseEncSW.CheckState = iEncSW
        If strEncPassword <> Nothing Then
            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtEncPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFC0)
            txtEncPassword.Text = strEncPassword
            ret = True
        End If

        Me.Enabled = True

        ' ret is True if any imported value was placed in a field; in combo mode selecting a
        ' federation and system alone does not set it.
        If ret = True Then
            MsgBox("ユーザ情報のデータを取り込み設定しました。" & vbCrLf, MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("設定ﾃﾞｰﾀのﾌｧｲﾙ名誤り、または変更内容がないため、" & vbCrLf & "情報を設定されません。", MsgBoxStyle.Exclamation, Me.Text)
        End If

        Exit Sub

cmdGo_Read_ERR:
        ' Shows the error and ends the application.
        strMsg = "NAAG91(cmdReadData_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(strMsg, MsgBoxStyle.Critical, Me.Text)
        End

    End Sub
    '
    ' =========================================================================
    '   機能      : 暗号化フラグの選択時
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================

    Private Sub chkUseEncSW_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseEncSW.CheckStateChanged
        '暗号化フラグのチェック状況に応じて処理分岐
        If chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Checked Then
            '暗号化する場合、パスワードは入力可能とします

            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtEncPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            ' Background and ReadOnly change together throughout the form: &H80000005 goes with
            ' editable, &HC0FFFF with read-only.
            txtEncPassword.ReadOnly = False
        Else
            '暗号化しない場合、パスワードは入力不可とします
            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtEncPassword.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
            txtEncPassword.ReadOnly = True
        End If

        '所属連合会,利用システムを選択、かつ暗号化フラグのチェック操作時
        If cmbSystem.Text = Nothing Then
            ' Without both combos there are no addresses to rebuild; otherwise subSet_MailAddress
            ' reruns because the user names differ between encrypted and plain.
            Exit Sub
        End If
        If cmbSyozoku.Text = Nothing Then
            Exit Sub
        End If

        '所属連合会、利用システムよりメール設定を取得する
        subSet_MailAddress()

    End Sub
    '
    '
    ' =========================================================================
    '   機能      : 更新ボタン選択時
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click

        ' Runtime errors while saving show a message and end the application.
        On Error GoTo cmdGoRun_ERR

        Dim ret As Boolean
        Dim blnWriteRet As Boolean
        Dim blnOwnUser As Boolean
        Dim iErrorStatus As Integer
        Dim strUserError As String
        Dim strUserID As String
        Dim strUserPassword As String
        Dim strEntryName As String
        Dim strSmtpServerWk As String
        Dim strPop3ServerWk As String
        Dim strKUserNameWk As String
        Dim strKDomainWk As String
        Dim strNUserNameWk As String
        Dim strNDomainWk As String
        Dim intEncSw As Integer
        Dim strEncPassword As String
        Dim strCaption As String
        Dim ii As Short

        'システム利用選択時(追加，修正のみ)
        'ユーザーID Add で起動

        strUserError = ""
        ' Starts from the off encoding and then applies the check boxes; strConnType keeps "1".
        strConnType = "1"
        strLogonRcv = "1"
        strUseAutoRcv = "1"
        strConnInfoChange = "1"
        strConnIpAddr = ""

        ' Auto receive off saves a term of 0; on saves the up-down value, e.g. 15 from the add
        ' default.
        If cboUseAutoRcv.Checked = False Then
            strUseAutoRcv = "1"
            lngAutoRcvTerm = 0
        Else
            strUseAutoRcv = "0"
            lngAutoRcvTerm = CInt(txtAutoRcvTerm.Value)
        End If

        If chkLoginRcv.Checked = True Then
            strLogonRcv = "0"
        Else
            strLogonRcv = "1"
        End If

        ' The IP address is saved only while the connection change box is checked; unchecked saves
        ' an empty address.
        If chkConnInfoChange.Checked = True Then
            strConnInfoChange = "0"
            strConnIpAddr = txtConnIpAddr.Text
        Else
            strConnInfoChange = "1"
            strConnIpAddr = ""
        End If

        ' In combo mode the addresses exist only after both combos are chosen, so an empty one
        ' blocks the save.
        If IntTestDispFlag = 0 Then
            If cmbSyozoku.Text = Nothing Then
                MsgBox("所属連合会と利用システムを選択してください。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If cmbSystem.Text = Nothing Then
                MsgBox("所属連合会と利用システムを選択してください。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
        End If

        ' Add and edit check that the ID's first letter fits both the shown system and
        ' g_intSystemSelected. With g_lngKaigoSysDispFlag 1, a T or S ID needs index 1 and system
        ' 1, N needs index 2 and system 2, K/H/F/J need index 0 and system 0. With layout 0,
        ' K/H/F/J IDs are refused in combo mode. A and B/C are checked against g_intSystemSelected
        ' alone; other letters pass.
        If g_lngNAAG91_SW <> 3 Then
            If VB.Left(txtUserID.Text, 1) = "T" Or VB.Left(txtUserID.Text, 1) = "S" Then
                If IntTestDispFlag = 0 Then

                    'CHANGE START 2016/3/23
                    If g_lngKaigoSysDispFlag = 0 Then
                        'ﾕｰｻﾞｰID T で始まりコンボボックス選択が(利用システムが)”障害者総合支援”の処理の時 
                        If cmbSystem.SelectedIndex <> 0 Then
                            MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    Else
                        'ﾕｰｻﾞｰID S で始まりコンボボックス選択が(利用システムが)”介護保険”の処理の時 
                        If cmbSystem.SelectedIndex <> 1 Then
                            MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    End If
                    'CHANGE END   2016/3/23

                End If
                If g_intSystemSelected <> 1 Then
                    MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Else
                If VB.Left(txtUserID.Text, 1) = "N" Then
                    If IntTestDispFlag = 0 Then
                        'CHANGE START 2016/3/23
                        If g_lngKaigoSysDispFlag = 0 Then
                            'ﾕｰｻﾞｰID N で始まりコンボボックス選択が(利用システムが)”保険料特別徴収システム”の処理の時 
                            If cmbSystem.SelectedIndex <> 1 Then
                                MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        Else
                            'ﾕｰｻﾞｰID N で始まりコンボボックス選択が(利用システムが)”保険料特別徴収システム”の処理の時 
                            If cmbSystem.SelectedIndex <> 2 Then
                                MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        End If
                        'CHANGE END   2016/3/23
                    End If
                    If g_intSystemSelected <> 2 Then
                        MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                Else
                    If VB.Left(txtUserID.Text, 1) = "H" Or VB.Left(txtUserID.Text, 1) = "K" _
                                                   Or VB.Left(txtUserID.Text, 1) = "F" _
                                                   Or VB.Left(txtUserID.Text, 1) = "J" Then
                        If IntTestDispFlag = 0 Then
                            'CHANGE START 2016/3/23
                            If g_lngKaigoSysDispFlag = 0 Then
                                ' 介護保険独立版でない場合は利用できない
                                MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            Else
                                'ﾕｰｻﾞｰID K H F J で始まりコンボボックス選択が(利用システムが)”介護保険”の処理の時 
                                If cmbSystem.SelectedIndex <> 0 Then
                                    MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            End If
                            'CHANGE END   2016/3/23
                        End If
                        If g_intSystemSelected <> 0 Then
                            MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    Else
                        If VB.Left(txtUserID.Text, 1) = "A" Then
                            If g_intSystemSelected <> 3 Then
                                MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        Else
                            If VB.Left(txtUserID.Text, 1) = "B" OrElse VB.Left(txtUserID.Text, 1) = "C" Then
                                If g_intSystemSelected <> 4 Then
                                    MsgBox("ユーザIDと利用システムが矛盾しています", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        '入力項目チェック(追加，修正のみ)
        If g_lngNAAG91_SW <> 3 Then
            ' Combo mode validates the derived fields and the port fields as text; free-text mode
            ' validates the boxes, passing the port text as typed.
            If IntTestDispFlag = 0 Then
                strUserID = txtUserID.Text
                strUserPassword = txtUserPassword.Text
                strEntryName = ""
                intEncSw = chkUseEncSW.CheckState
                strEncPassword = txtEncPassword.Text
                ret = NAAP01_InputCheck_Proc(strUserID, strUserPassword, strEntryName, strSmtpServer, strPopServer, strKUserName, strKDomain, strNUserName, strNDomain, intEncSw, strEncPassword, iErrorStatus, strUserError, strConnType, strUseAutoRcv, lngAutoRcvTerm.ToString(), lngSmtpPortNo.ToString(), lngPopPortNo.ToString(), strConnInfoChange, strConnIpAddr)
            Else
                strUserID = txtUserID.Text
                strUserPassword = txtUserPassword.Text
                strEntryName = ""
                strSmtpServerWk = txtSmtpServer.Text
                strPop3ServerWk = txtPop3Server.Text
                strKUserNameWk = txtKUserName.Text
                strKDomainWk = txtKDomain.Text
                strNUserNameWk = txtNUserName.Text
                strNDomainWk = txtNDomain.Text
                intEncSw = chkUseEncSW.CheckState
                strEncPassword = txtEncPassword.Text
                ret = NAAP01_InputCheck_Proc(strUserID, strUserPassword, strEntryName, strSmtpServerWk, strPop3ServerWk, strKUserNameWk, strKDomainWk, strNUserNameWk, strNDomainWk, intEncSw, strEncPassword, iErrorStatus, strUserError, strConnType, strUseAutoRcv, lngAutoRcvTerm.ToString(), txtSmtpPortNo.Text, txtPop3PortNo.Text, strConnInfoChange, strConnIpAddr)
            End If

            If ret = False Then
                ' The message always shows code -1; the reason text comes from
                ' NAAP01_InputCheck_Proc.
                iErrorStatus = -1
                '入力項目にエラーがある場合のメッセージ表示
                MsgBox("入力された項目にエラーがあります。" & _
                        vbCrLf & vbCrLf & " Code=" & iErrorStatus & _
                        vbCrLf & " Reason=" & strUserError, _
                       MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

        Else
            ' Delete needs only a non-empty ID.
            If txtUserID.Text = "" Then
                MsgBox("ユーザIDが無い為、削除できません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
        End If

        ' Add refuses an ID whose first 11 characters equal those of any entry in g_UserIdTbl, and
        ' Mid returns the whole string when it is shorter. The scan is skipped when the first
        ' entry's ID is empty. The message wording follows the ID's first letter.
        If g_lngNAAG91_SW = 1 Then
            If g_UserIdTbl(0).strTblUserID <> Nothing Then

                For ii = 0 To UBound(g_UserIdTbl)
                    If Mid(txtUserID.Text, 1, 11) = Mid(g_UserIdTbl(ii).strTblUserID, 1, 11) Then
                        If VB.Left(txtUserID.Text, 1) = "T" Or VB.Left(txtUserID.Text, 1) = "S" Then
                            MsgBox("同じ市町村番号または都道府県番号のユーザーが既に登録されています。" & vbCrLf & "このユーザーの登録はできません。", MsgBoxStyle.Exclamation, Me.Text)
                        ElseIf VB.Left(txtUserID.Text, 1) = "N" Then
                            MsgBox("同じ市町村番号のユーザーが既に登録されています。" & vbCrLf & "このユーザーの登録はできません。", MsgBoxStyle.Exclamation, Me.Text)
                        ElseIf VB.Left(txtUserID.Text, 1) = "A" Then
                            MsgBox("同じ保険者番号または都道府県番号のユーザーが既に登録されています。" & vbCrLf & "このユーザーの登録はできません。", MsgBoxStyle.Exclamation, Me.Text)
                        ElseIf VB.Left(txtUserID.Text, 1) = "B" OrElse VB.Left(txtUserID.Text, 1) = "C" Then
                            MsgBox("同じ市町村番号または都道府県番号のユーザーが既に登録されています。" & vbCrLf & "このユーザーの登録はできません。", MsgBoxStyle.Exclamation, Me.Text)
                        Else
                            MsgBox("同じ保険者番号または都道府県番号のユーザーが既に登録されています。" & vbCrLf & "このユーザーの登録はできません。", MsgBoxStyle.Exclamation, Me.Text)
                        End If
                        Exit Sub
                    End If
                Next ii

            End If
        End If

        ' The same call is made for add, edit and delete; delete reaches it with the encryption
        ' flag forced off in Load. The term is passed as a number and the ports as text.
        If IntTestDispFlag = 0 Then
            ret = NAAP01_N2010_UserName_Update(txtUserID.Text, txtUserPassword.Text, _
                                                "", strSmtpServer, strPopServer, _
                                                strKUserName, _
                                                strKDomain, strNUserName, strNDomain, _
                                                chkUseEncSW.CheckState, txtEncPassword.Text _
                                                , iErrorStatus, strUserError, strConnType, _
                                                strUseAutoRcv, lngAutoRcvTerm, _
                                                strLogonRcv, lngSmtpPortNo.ToString, lngPopPortNo.ToString, _
                                                strConnInfoChange, _
                                                strConnIpAddr)
        Else
            ret = NAAP01_N2010_UserName_Update(txtUserID.Text, txtUserPassword.Text, _
                                                "", txtSmtpServer.Text, txtPop3Server.Text, _
                                                txtKUserName.Text, _
                                                txtKDomain.Text, txtNUserName.Text, txtNDomain.Text, _
                                                chkUseEncSW.CheckState, txtEncPassword.Text _
                                                , iErrorStatus, strUserError, strConnType, _
                                                strUseAutoRcv, lngAutoRcvTerm, _
                                                strLogonRcv, txtSmtpPortNo.Text, txtPop3PortNo.Text, _
                                                strConnInfoChange, _
                                                strConnIpAddr)
        End If

        ' On failure the form stays open; the message speaks of updating for modes 1 and 2 and of
        ' deleting otherwise.
        If ret = False Then
            iErrorStatus = -1
            'データの登録でエラーが発生した場合のメッセージ表示
            If g_lngNAAG91_SW = 1 OrElse g_lngNAAG91_SW = 2 Then
                MsgBox("ユーザＩＤテーブルの更新でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & iErrorStatus & vbCrLf & " Reason=" & strUserError, MsgBoxStyle.Exclamation, Me.Text)
            Else
                MsgBox("ユーザＩＤテーブルの削除でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & iErrorStatus & vbCrLf & " Reason=" & strUserError, MsgBoxStyle.Exclamation, Me.Text)
            End If

            Exit Sub
        End If

        '最新のFTPサーバ更新(全てのユーザを更新したため)
        If IntTestDispFlag = 0 Then

            ' Built like the mail host but with LCNS_SERVER_FTP, from the federation currently
            ' selected, then written to N_Denso.ini and copied into g_strFtpServer.
            strFtpServer = LCNS_SERVER_FTP & funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & LCNS_SERVER_KOKUHO

            blnWriteRet = WritePrivateProfileString("Other Information", "FtpServer", strFtpServer, My.Application.Info.DirectoryPath & "\N_Denso.ini")

            ' WritePrivateProfileString returns zero on failure; the record is already saved at
            ' this point, but the form stays open and g_strFtpServer keeps its old value.
            If blnWriteRet = 0 Then
                iErrorStatus = Err.Number
                strUserError = "FTPサーバアドレスの項目の更新に失敗しました。"

                strCaption = "INIファイルの書き込みに失敗しました。" & vbCrLf & strUserError & vbCrLf & "リトライしますか？"

                'メッセージボックス表示
                MsgBox(strCaption, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                g_strFtpServer = strFtpServer
            End If
        End If

        ' Checks whether the ID matches g_strOwnNo. For S, T, N, A, B and C the letter, "000" and
        ' characters 6 to 11 are compared, e.g. S1234567890 gives S000567890; any other letter
        ' compares characters 2 to 11, e.g. K1234567890 gives 1234567890.
        If VB.Left(txtUserID.Text, 1) = "S" Then
            If "S000" & Mid(txtUserID.Text, 6, 6) = g_strOwnNo Then
                blnOwnUser = True
            End If
        ElseIf VB.Left(txtUserID.Text, 1) = "T" Then
            If "T000" & Mid(txtUserID.Text, 6, 6) = g_strOwnNo Then
                blnOwnUser = True
            End If
        ElseIf VB.Left(txtUserID.Text, 1) = "N" Then
            If "N000" & Mid(txtUserID.Text, 6, 6) = g_strOwnNo Then
                blnOwnUser = True
            End If
        ElseIf VB.Left(txtUserID.Text, 1) = "A" Then
            If "A000" & Mid(txtUserID.Text, 6, 6) = g_strOwnNo Then
                blnOwnUser = True
            End If
        ElseIf VB.Left(txtUserID.Text, 1) = "B" Then
            If "B000" & Mid(txtUserID.Text, 6, 6) = g_strOwnNo Then
                blnOwnUser = True
            End If
        ElseIf VB.Left(txtUserID.Text, 1) = "C" Then
            If "C000" & Mid(txtUserID.Text, 6, 6) = g_strOwnNo Then
                blnOwnUser = True
            End If
        Else
            If g_strOwnNo = Mid(txtUserID.Text, 2, 10) Then
                blnOwnUser = True
            End If
        End If

        ' Only a matching ID overwrites the g_ session values with what was just saved; saving any
        ' other record leaves them unchanged.
        If blnOwnUser = True Then
            'UpDateした、ユーザＩＤのみにする
            g_strUserID = txtUserID.Text
            g_strUserPassword = txtUserPassword.Text
            g_strEntryName = ""
            If IntTestDispFlag = 0 Then
                g_strSmtpServer = strSmtpServer
                g_strPop3Server = strPopServer
                g_strKUserName = strKUserName
                g_strKDomain = strKDomain
                g_strNUserName = strNUserName
                g_strNDomain = strNDomain

                g_lng_SmtpPortNo = lngSmtpPortNo
                g_lng_PopPortNo = lngPopPortNo
            Else
                g_strSmtpServer = txtSmtpServer.Text
                g_strPop3Server = txtPop3Server.Text
                g_strKUserName = txtKUserName.Text
                g_strKDomain = txtKDomain.Text
                g_strNUserName = txtNUserName.Text
                g_strNDomain = txtNDomain.Text
                ' Port text is converted to the numeric globals implicitly under Option Strict
                ' Off.
                g_lng_SmtpPortNo = txtSmtpPortNo.Text
                g_lng_PopPortNo = txtPop3PortNo.Text
            End If
            g_lngEncSW = chkUseEncSW.CheckState
            g_strEncPassword = txtEncPassword.Text
            g_strConnType = strConnType
            g_lngAutoRcvTerm = lngAutoRcvTerm
            g_strUseAutoRcv = strUseAutoRcv
            g_strLogonRcv = strLogonRcv
            g_strConnInfoChange = strConnInfoChange
            g_strConnIpAddr = strConnIpAddr
        End If

        ' Closes only after a successful save; each failure path above exits with the dialog still
        ' open.
        Me.Close()

        Exit Sub

cmdGoRun_ERR:
        strCaption = "NAAG91(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        MsgBox(strCaption, MsgBoxStyle.Critical, Me.Text)
        End

    End Sub

    '
    ' =========================================================================
    '   機能      : キャンセルボタン選択時
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Closes without saving; g_lngNAAG91_SW and the globals keep their values.
        Me.Close()
    End Sub

    '
    ' =========================================================================
    '   機能      : 所属連合会コンボボックスの生成
    '
    '   返り値    : なし
    '
    '   機能説明  :
    '
    '   備考      : 連合会別ファイルから使用可能な所属連合会を設定する(重複なし)
    '
    ' =========================================================================
    Private Sub Lsub_Set_cmbSyozoku()

        ' A 1024-character buffer pre-filled with nulls; GetPrivateProfileSection writes key=value
        ' entries separated by nulls, so entries past the buffer size are not read.
        Dim lpSectionList As New String(Chr(0), 1024)
        Dim lngSize As Integer
        Dim intLoopCnt As Short
        Dim intDelimitedPos As Short
        Dim objArrySet As Object

        'セクション部の読込み
        lngSize = GetPrivateProfileSection(LCNS_DAT_SEC_RENGOKAICD, lpSectionList, 1024, s_InitialDATName)
        ' Splitting on the null gives one item per entry followed by empty items, and the loop
        ' stops at the first empty one. Each entry adds its key, the text left of "=", e.g.
        ' "North=X1" adds "North".
        objArrySet = VB.Strings.Split(lpSectionList, Chr(0))

        For intLoopCnt = 0 To UBound(objArrySet)

            If objArrySet(intLoopCnt) = "" Then
                Exit For
            Else
                intDelimitedPos = InStr(1, objArrySet(intLoopCnt), "=", CompareMethod.Text)
                intDelimitedPos = intDelimitedPos - 1    'ひとつ手前の文字位置を求める

                ' Item positions therefore equal entry positions in the section, which
                ' funcFindList_cmbSyozoku relies on when it returns an index.
                cmbSyozoku.Items.Add(Microsoft.VisualBasic.Left(objArrySet(intLoopCnt), intDelimitedPos))

            End If

        Next intLoopCnt

    End Sub

    '
    ' =========================================================================
    '   機能      : INIファイルよりデータ取得処理
    '
    '   返り値    :
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Public Function funcGetProfile( _
                        ByRef sp_SectionName As String, _
                        ByRef sp_keyname As String, _
                        ByRef sp_DefaultData As String, _
                        ByRef sp_IniFilename As String) As String

        ' Returns a key's value from an ini file with leading spaces removed, or an empty string
        ' when nothing was read or when the value is the LCNS_INI_DATA_DefaultData marker.
        Dim lngRetSize As Integer          'データ読込サイズ
        Dim strRetBuff As String           '読込みデータ
        Dim strKData As System.Text.StringBuilder
        strKData = New System.Text.StringBuilder(1024)

        strRetBuff = ""

        '初期化
        lngRetSize = GetPrivateProfileString( _
                        sp_SectionName, _
                        sp_keyname, _
                        sp_DefaultData, _
                        strKData, 1024, _
                        sp_IniFilename)

        ' GetPrivateProfileString returns the number of characters copied; for a missing key it
        ' copies the given default, so the count is positive and the default itself is returned,
        ' e.g. LCNS_INI_DEFAULT when called by the address code.
        If lngRetSize > 0 Then
            '　文字列先頭にスペースが有ればトリムする
            strRetBuff = strKData.ToString.TrimStart(" ")
            ' Only the exact marker after the leading trim maps to empty; trailing spaces stay in
            ' the value.
            If strRetBuff = LCNS_INI_DATA_DefaultData Then
                strRetBuff = ""
            End If
            funcGetProfile = strRetBuff
        Else
            funcGetProfile = ""
        End If

    End Function
    '
    ' =========================================================================
    '   機能      : 所属連合会ｺﾝﾎﾞﾎﾞｯｸｽ検索処理
    '
    '   返り値    : 見つかった位置(空行に達した場合は -1)
    '
    '   機能説明  :
    '
    '   備考      :
    '
    ' =========================================================================
    Public Function funcFindList_cmbSyozoku( _
            ByRef sp_keyname As String) As Short

        ' Reads the same section as Lsub_Set_cmbSyozoku in the same order, so the position found
        ' is the combo index of the matching entry. It compares values, not keys: "North=X1" is
        ' found by "X1" and gives the index of "North".
        Dim lpSectionList As New String(Chr(0), 1024)
        Dim lngSize As Integer
        Dim intLoopCnt As Short
        Dim intDelimitedPos As Short
        Dim objArrySet As Object
        Dim strDataSet As String

        'セクション部の読込み
        lngSize = GetPrivateProfileSection(LCNS_DAT_SEC_RENGOKAICD, lpSectionList, 1024, s_InitialDATName)
        objArrySet = VB.Strings.Split(lpSectionList, Chr(0))

        For intLoopCnt = 0 To UBound(objArrySet)

            If objArrySet(intLoopCnt) = "" Then
                ' The first empty item means no entry matched; assigning -1 to SelectedIndex
                ' leaves the combo with no selection.
                funcFindList_cmbSyozoku = -1
                Exit For
            Else
                intDelimitedPos = InStr(1, objArrySet(intLoopCnt), "=", CompareMethod.Text)
                intDelimitedPos = intDelimitedPos - 1    'ひとつ手前の文字位置を求める
                strDataSet = objArrySet(intLoopCnt)
                ' This is a case-insensitive comparison with the whole value right of "=", so
                ' only an entry whose code equals the given one matches. The first match wins.
                If StrComp(Trim(Mid(strDataSet, intDelimitedPos + 2)), sp_keyname, CompareMethod.Text) = 0 Then
                    funcFindList_cmbSyozoku = intLoopCnt
                    Exit For
                End If
            End If

        Next intLoopCnt

    End Function
    ' ====================================================
    '   機能      : メールアドレス設定の反映
    '
    '   引数      : なし
    '
    '   機能説明  : 連合会・利用システム選択での自動設定
    '               切り替え時に呼ばれる
    '
    ' ====================================================
    Private Sub subSet_MailAddress()

        ' Derives the mail user names and domains from the selected system, the encryption check
        ' and the federation code; every caller in this form checks that both combos are chosen
        ' first.
        Dim strIniFile_Dir As String
        Dim iTmpReturnCode As Short

        strIniFile_Dir = My.Application.Info.DirectoryPath & "\N_Denso.ini"

        ' Same per-layout choice of display key as cmbSystem_SelectedIndexChanged; an unmatched
        ' index leaves the code 0.
        If g_lngKaigoSysDispFlag = 0 Then
            ' システム切替用コンボボックスの設定(0:障害者総合支援介護保険併用版)
            If cmbSystem.SelectedIndex = 0 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 1 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 2 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 3 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)

            End If
        Else
            ' システム切替用コンボボックスの設定(1:介護保険独立版)
            If cmbSystem.SelectedIndex = 0 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlag", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 1 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagS", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 2 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagN", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 3 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPH", 0, strIniFile_Dir)

            ElseIf cmbSystem.SelectedIndex = 4 Then
                iTmpReturnCode = GetPrivateProfileInt("Display Flag", "EncDispFlagPS", 0, strIniFile_Dir)

            End If
        End If

        ' When the system's encryption frame is off the check is cleared; if it was checked this
        ' raises chkUseEncSW_CheckStateChanged, which calls this method again with the plain
        ' state, and the outer run then computes the same values.
        If iTmpReturnCode = 0 Then
            chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Both domains are LCNS_SERVER_HOKEN, the federation code and LCNS_SERVER_KOKUHO, so the
        ' upstream domain equals the K domain. The A-ID and B/C-ID systems get empty upstream name
        ' and domain, and encryption does not change their name.
        If g_lngKaigoSysDispFlag = 0 Then
            'CHANGE START 2016/3/23
            ' 【独立なし】システム選択により初期メールアドレスを表示する
            If cmbSystem.SelectedIndex = 0 Then
                ' Layout 0 index 0 is the T/S-ID system: checked uses the SHO names, unchecked the
                ' S names; index 1 is the N-ID system with the NHO or N names.
                If chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Checked Then
                    '暗号
                    strKUserName = LCNS_SERVER_TRANSMITSHO
                    strNUserName = LCNS_SERVER_INFOSHO
                Else
                    '非暗号
                    strKUserName = LCNS_SERVER_TRANSMITS
                    strNUserName = LCNS_SERVER_INFOS
                End If

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO

            ElseIf cmbSystem.SelectedIndex = 1 Then
                If chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Checked Then
                    '暗号
                    strKUserName = LCNS_SERVER_TRANSMITNHO
                    strNUserName = LCNS_SERVER_INFONHO
                Else
                    '非暗号
                    strKUserName = LCNS_SERVER_TRANSMITN
                    strNUserName = LCNS_SERVER_INFON
                End If

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO


            ElseIf cmbSystem.SelectedIndex = 2 Then
                ' Index 2 here is the A-ID system, which uses LCNS_SERVER_TRANSMITB; index 3 is
                ' the B/C-ID system, which uses LCNS_SERVER_TRANSMITSB.
                strKUserName = LCNS_SERVER_TRANSMITB

                strNUserName = ""

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = ""

            ElseIf cmbSystem.SelectedIndex = 3 Then
                strKUserName = LCNS_SERVER_TRANSMITSB

                strNUserName = ""

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = ""

            End If

            'CHANGE END   2016/3/23
        Else
            'CHANGE START 2016/3/23
            ' 【独立あり】システム選択により初期メールアドレスを表示する

            If cmbSystem.SelectedIndex = 0 Then
                ' Layout 1 puts the K/H/F/J-ID system at index 0 with the HO or plain names and
                ' moves the others one index later, with the same names as in layout 0.
                If chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Checked Then
                    '暗号
                    strKUserName = LCNS_SERVER_TRANSMITHO
                    strNUserName = LCNS_SERVER_INFOHO
                Else
                    '非暗号
                    strKUserName = LCNS_SERVER_TRANSMIT
                    strNUserName = LCNS_SERVER_INFO
                End If

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
            ElseIf cmbSystem.SelectedIndex = 1 Then
                If chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Checked Then
                    '暗号
                    strKUserName = LCNS_SERVER_TRANSMITSHO
                    strNUserName = LCNS_SERVER_INFOSHO
                Else
                    '非暗号
                    strKUserName = LCNS_SERVER_TRANSMITS
                    strNUserName = LCNS_SERVER_INFOS
                End If

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO

            ElseIf cmbSystem.SelectedIndex = 2 Then
                If chkUseEncSW.CheckState = System.Windows.Forms.CheckState.Checked Then
                    '暗号
                    strKUserName = LCNS_SERVER_TRANSMITNHO
                    strNUserName = LCNS_SERVER_INFONHO
                Else
                    '非暗号
                    strKUserName = LCNS_SERVER_TRANSMITN
                    strNUserName = LCNS_SERVER_INFON
                End If

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO

            ElseIf cmbSystem.SelectedIndex = 3 Then
                strKUserName = LCNS_SERVER_TRANSMITB

                strNUserName = ""

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = ""

            ElseIf cmbSystem.SelectedIndex = 4 Then
                strKUserName = LCNS_SERVER_TRANSMITSB

                strNUserName = ""

                strKDomain = LCNS_SERVER_HOKEN & _
                             funcGetProfile(LCNS_DAT_SEC_RENGOKAICD, cmbSyozoku.Text, LCNS_INI_DEFAULT, s_InitialDATName) & _
                             LCNS_SERVER_KOKUHO
                strNDomain = ""


            End If
            'CHANGE END   2016/3/23
        End If


    End Sub

    ''' <summary>
    ''' Enables the term only while auto receive is checked, using the editable and read-only colour
    ''' pair; delete mode disables both controls in Load.
    ''' </summary>
    Private Sub cboUseAutoRcv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUseAutoRcv.CheckedChanged
        '自動受信の選択により受信間隔を設定できるようにする
        If cboUseAutoRcv.Checked = True Then
            txtAutoRcvTerm.Enabled = True
            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtAutoRcvTerm.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
        Else
            txtAutoRcvTerm.Enabled = False
            'UPGRADE_WARNING: BackColor に新しい値が割り当てられました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
            txtAutoRcvTerm.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
        End If
    End Sub

    ''' <summary>
    ''' Works on the text of the up-down control's inner edit box. Empty or non-digit text becomes
    ''' Minimum, a value at or below Minimum becomes Minimum, and one above Maximum becomes Maximum;
    ''' for example, if Minimum were 1 and Maximum 60, typing 75 would leave 60.
    ''' </summary>
    Private Sub txtAutoRcvTerm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoRcvTerm.KeyUp
        'キー押下後の入力内容チェック
        If System.Text.RegularExpressions.Regex.Match(txtAutoRcvTerm.ActiveControl.Text, "^[0-9]+$").Success = False Or _
        txtAutoRcvTerm.ActiveControl.Text = "" Then txtAutoRcvTerm.ActiveControl.Text = txtAutoRcvTerm.Minimum
        If CDbl(txtAutoRcvTerm.ActiveControl.Text) <= CDbl(txtAutoRcvTerm.Minimum) Then txtAutoRcvTerm.ActiveControl.Text = txtAutoRcvTerm.Minimum
        If CDbl(txtAutoRcvTerm.ActiveControl.Text) > CDbl(txtAutoRcvTerm.Maximum) Then txtAutoRcvTerm.ActiveControl.Text = txtAutoRcvTerm.Maximum
    End Sub

    ''' <summary>
    ''' KeyPress runs before the typed character enters the text, so this checks the text as it was
    ''' before the key and resets text at or above Maximum; KeyUp then checks the result after the
    ''' key.
    ''' </summary>
    Private Sub txtAutoRcvTerm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAutoRcvTerm.KeyPress
        'キー押下中の入力内容チェック
        If System.Text.RegularExpressions.Regex.Match(txtAutoRcvTerm.ActiveControl.Text, "^[0-9]+$").Success = False Or _
        txtAutoRcvTerm.ActiveControl.Text = "" Then txtAutoRcvTerm.ActiveControl.Text = txtAutoRcvTerm.Minimum
        If CDbl(txtAutoRcvTerm.ActiveControl.Text) >= CDbl(txtAutoRcvTerm.Maximum) Then txtAutoRcvTerm.ActiveControl.Text = txtAutoRcvTerm.Maximum
    End Sub

    ''' <summary>
    ''' The IP box is shown and focused only while the box is checked; hiding it keeps its text, but
    ''' cmdGoRun_Click saves an empty address when unchecked.
    ''' </summary>
    Private Sub chkConnInfoChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConnInfoChange.CheckedChanged
        '接続情報変更の有無により接続先の情報を変更するテキストボックスの入力可否を切り替え
        If chkConnInfoChange.Checked = True Then
            txtConnIpAddr.Visible = True
            txtConnIpAddr.Focus()
        Else
            txtConnIpAddr.Visible = False
        End If
    End Sub

End Class
