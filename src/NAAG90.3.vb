' Loads saved system settings from global variables into this settings form and keeps the form's
' folder fields in step with their switches. At load, each subsystem's switch becomes a check box
' state, its display flag decides whether the group is shown, and the first letter of the user ID
' picks the starting tab and sets g_intSystemSelected. Each time the form is activated, the user
' ID table is fetched again and the list is filled with the table entries whose ID prefix matches
' the selected tab. The CheckStateChanged handlers re-enable or disable the folder fields that
' belong to each switch, and a few check boxes force themselves back to checked. m_tabIndex is
' shared by Load and Activated as the base that tab offsets are added to: 0 normally, or -1 once
' TabPage1 has been removed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class NAAG90
	Inherits System.Windows.Forms.Form
	'************************************************************************************************
	'* System Name  : 国保システム
	'* Process Name : システム管理マスタの設定
    '************************************************************************************************

    Private Sub NAAG90_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Filled only in the error handler below, where it builds the message that is shown before
        ' the program ends.
        Dim strErrMsg As String

        ' The sorter is attached here once, and Activated detaches and reattaches it around each
        ' list fill.
        lvwColumnSorter = New ListViewColumnSorter()
        lstListView.ListViewItemSorter = lvwColumnSorter
        ListViewVB6(lstListView)
        ' This is the base index for the tab choice below and for the tab tests in Activated. It
        ' is set before error handling starts, so it always has a value.
        m_tabIndex = 0

        ' From here on, any runtime error jumps to the handler at the end. That handler shows a
        ' message and ends the whole program, not only this form.
        On Error GoTo NAAG90_Load_Err

        '画面を中央に表示
        Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
        ' Centres the form on the primary screen. For example, a screen height of 1080 and a form
        ' height of 600 give Top = (1080 − 600) / 2 = 240. Left is worked out the same way from
        ' the widths.
        Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

        ' These three check boxes stay hidden. Their CheckStateChanged handlers also force them
        ' back to checked, so the user can never turn them off.
        chkUseCsvSW.Visible = False
        chkUseFileSWS.Visible = False
        chkUseFileSWN.Visible = False
        ' Of these frames, only Frame3 is left visible.
        Frame4.Visible = False
        Frame1.Visible = False
        Frame3.Visible = True
        Frame5.Visible = False
        Frame6.Visible = False

        txtInCsvFolder.Text = g_strInCsvFolder
        txtOutCsvFolder.Text = g_strOutCsvFolder

        ' The stored switch is cast straight to CheckState, so 0 gives Unchecked, 1 gives Checked
        ' and 2 gives Indeterminate. The folder fields below are enabled only when the value is
        ' exactly 1, so a value of 2 shows an indeterminate box with its fields disabled.
        chkUseConvSW.CheckState = CType(g_lngConvSW, System.Windows.Forms.CheckState)
        txtInFixFolder.Text = g_strInFixFolder
        txtOutFixFolder.Text = g_strOutFixFolder
        If g_lngConvSW = 1 Then
            cmdInFixFolder.Enabled = True
            txtInFixFolder.Enabled = True
            cmdOutFixFolder.Enabled = True
            txtOutFixFolder.Enabled = True
        Else
            cmdInFixFolder.Enabled = False
            txtInFixFolder.Enabled = False
            cmdOutFixFolder.Enabled = False
            txtOutFixFolder.Enabled = False
        End If

        ' Same pattern as above: the switch sets the box state, and only a value of 1 enables the
        ' folder button and text box.
        chkKougakuSW.CheckState = CType(g_lngKougakuSW, System.Windows.Forms.CheckState)
        txtKougakuFolder.Text = g_strKougakuFolder
        If g_lngKougakuSW = 1 Then
            cmdKougakuFolder.Enabled = True
            txtKougakuFolder.Enabled = True
        Else
            cmdKougakuFolder.Enabled = False
            txtKougakuFolder.Enabled = False
        End If

        ' The print switch has no folder fields of its own. Only the box state is loaded here.
        chkUsePrintSW.CheckState = CType(g_lngPrintSW, System.Windows.Forms.CheckState)

        chkKyufuSW.CheckState = CType(g_lngKyufuSW, System.Windows.Forms.CheckState)
        txtKyufuFolder.Text = g_strKyufuFolder
        If g_lngKyufuSW = 1 Then
            cmdKyufuFolder.Enabled = True
            txtKyufuFolder.Enabled = True
        Else
            cmdKyufuFolder.Enabled = False
            txtKyufuFolder.Enabled = False
        End If

        ' A display flag other than 1 hides the whole conversion group. Hiding does not change the
        ' check state, so the stored switch value is still loaded into the hidden box. Unlike the
        ' S and N groups below, these controls are never set visible explicitly, so they keep
        ' their designer visibility when the flag is 1.
        If Not g_lngConvFlag = 1 Then
            chkUseConvSW.Visible = False
            cmdInFixFolder.Visible = False
            txtInFixFolder.Visible = False
            cmdOutFixFolder.Visible = False
            txtOutFixFolder.Visible = False
            lblInFixFolder.Visible = False
            lblOutFixFolder.Visible = False
        End If

        If Not g_lngPrintFlag = 1 Then
            chkUsePrintSW.Visible = False
        End If

        If Not g_lngKyufuFlag = 1 Then
            chkKyufuSW.Visible = False
            cmdKyufuFolder.Visible = False
            txtKyufuFolder.Visible = False
            lblKyufuFolder.Visible = False
        End If

        ' The S tab repeats the same load pattern with its own set of globals. The difference is
        ' that its display flags set Visible explicitly in both directions.
        txtInFileFolderS.Text = g_strInFileFolderS
        txtOutFileFolderS.Text = g_strOutFileFolderS

        chkUseConvSWS.CheckState = CType(g_lngConvSWS, System.Windows.Forms.CheckState)
        txtInFixFolderS.Text = g_strInFixFolderS
        txtOutFixFolderS.Text = g_strOutFixFolderS
        If g_lngConvSWS = 1 Then
            cmdInFixFolderS.Enabled = True
            txtInFixFolderS.Enabled = True
            cmdOutFixFolderS.Enabled = True
            txtOutFixFolderS.Enabled = True
        Else
            cmdInFixFolderS.Enabled = False
            txtInFixFolderS.Enabled = False
            cmdOutFixFolderS.Enabled = False
            txtOutFixFolderS.Enabled = False
        End If

        chkKougakuSWS.CheckState = CType(g_lngKougakuSWS, System.Windows.Forms.CheckState)
        txtKougakuFolderS.Text = g_strKougakuFolderS
        If g_lngKougakuSWS = 1 Then
            cmdKougakuFolderS.Enabled = True
            txtKougakuFolderS.Enabled = True
        Else
            cmdKougakuFolderS.Enabled = False
            txtKougakuFolderS.Enabled = False
        End If

        chkUsePrintSWS.CheckState = CType(g_lngPrintSWS, System.Windows.Forms.CheckState)

        chkKyufuSWS.CheckState = CType(g_lngKyufuSWS, System.Windows.Forms.CheckState)
        txtKyufuFolderS.Text = g_strKyufuFolderS
        If g_lngKyufuSWS = 1 Then
            cmdKyufuFolderS.Enabled = True
            txtKyufuFolderS.Enabled = True
        Else
            cmdKyufuFolderS.Enabled = False
            txtKyufuFolderS.Enabled = False
        End If

        ' With flag 1 the group is made visible. Any other value, including 0 or an unset flag,
        ' hides it.
        If Not g_lngConvDispFlagS = 1 Then
            chkUseConvSWS.Visible = False
            cmdInFixFolderS.Visible = False
            txtInFixFolderS.Visible = False
            cmdOutFixFolderS.Visible = False
            txtOutFixFolderS.Visible = False
            lblInFixFolderS.Visible = False
            lblOutFixFolderS.Visible = False
        Else
            chkUseConvSWS.Visible = True
            cmdInFixFolderS.Visible = True
            txtInFixFolderS.Visible = True
            cmdOutFixFolderS.Visible = True
            txtOutFixFolderS.Visible = True
            lblInFixFolderS.Visible = True
            lblOutFixFolderS.Visible = True
        End If

        If Not g_lngPrintDispFlagS = 1 Then
            chkUsePrintSWS.Visible = False
        Else
            chkUsePrintSWS.Visible = True
        End If

        If Not g_lngKyufuDispFlagS = 1 Then
            chkKyufuSWS.Visible = False
            cmdKyufuFolderS.Visible = False
            txtKyufuFolderS.Visible = False
            lblKyufuFolderS.Visible = False
        Else
            chkKyufuSWS.Visible = True
            cmdKyufuFolderS.Visible = True
            txtKyufuFolderS.Visible = True
            lblKyufuFolderS.Visible = True
        End If

        ' When this flag is not 1, TabPage1 is removed and m_tabIndex becomes -1. Every later
        ' m_tabIndex + n then points one position lower, which matches the tab pages after the
        ' removal.
        If Not g_lngKaigoSysDispFlag = 1 Then
            TabControl1.TabPages.Remove(TabPage1)
            Frame1.Visible = False
            m_tabIndex = -1
        End If

        ' The N tab follows the same pattern, but adds the error-list settings and the CR switch.
        txtInFileFolderN.Text = g_strInFileFolderN
        txtOutFileFolderN.Text = g_strOutFileFolderN

        chkUseConvSWN.CheckState = CType(g_lngConvSWN, System.Windows.Forms.CheckState)
        txtInFixFolderN.Text = g_strInFixFolderN
        txtOutFixFolderN.Text = g_strOutFixFolderN
        If g_lngConvSWN = 1 Then
            cmdInFixFolderN.Enabled = True
            txtInFixFolderN.Enabled = True
            cmdOutFixFolderN.Enabled = True
            txtOutFixFolderN.Enabled = True
        Else
            cmdInFixFolderN.Enabled = False
            txtInFixFolderN.Enabled = False
            cmdOutFixFolderN.Enabled = False
            txtOutFixFolderN.Enabled = False
        End If

        chkUkeiSW.CheckState = CType(g_lngUkeiSW, System.Windows.Forms.CheckState)
        ' The count and the day value are shown as text with CStr. Both boxes are enabled only
        ' while chkUkeiSW is exactly 1.
        txtErrListCnt.Text = CStr(g_lngListCount)
        txtHanteiDays.Text = CStr(g_lngHanteiDate)
        If g_lngUkeiSW = 1 Then
            txtErrListCnt.Enabled = True
            txtHanteiDays.Enabled = True
        Else
            txtErrListCnt.Enabled = False
            txtHanteiDays.Enabled = False
        End If

        chkUsePrintSWN.CheckState = CType(g_lngPrintSWN, System.Windows.Forms.CheckState)

        chkKyufuSWN.CheckState = CType(g_lngKyufuSWN, System.Windows.Forms.CheckState)
        txtKyufuFolderN.Text = g_strKyufuFolderN
        If g_lngKyufuSWN = 1 Then
            cmdKyufuFolderN.Enabled = True
            txtKyufuFolderN.Enabled = True
        Else
            cmdKyufuFolderN.Enabled = False
            txtKyufuFolderN.Enabled = False
        End If

        If Not g_lngConvDispFlagN = 1 Then
            chkUseConvSWN.Visible = False
            cmdInFixFolderN.Visible = False
            txtInFixFolderN.Visible = False
            cmdOutFixFolderN.Visible = False
            txtOutFixFolderN.Visible = False
            lblInFixFolderN.Visible = False
            lblOutFixFolderN.Visible = False
        Else
            chkUseConvSWN.Visible = True
            cmdInFixFolderN.Visible = True
            txtInFixFolderN.Visible = True
            cmdOutFixFolderN.Visible = True
            txtOutFixFolderN.Visible = True
            lblInFixFolderN.Visible = True
            lblOutFixFolderN.Visible = True
        End If

        If Not g_lngPrintDispFlagN = 1 Then
            chkUsePrintSWN.Visible = False
        Else
            chkUsePrintSWN.Visible = True
        End If

        If Not g_lngKyufuDispFlagN = 1 Then
            chkKyufuSWN.Visible = False
            cmdKyufuFolderN.Visible = False
            txtKyufuFolderN.Visible = False
            lblKyufuFolderN.Visible = False
        Else
            chkKyufuSWN.Visible = True
            cmdKyufuFolderN.Visible = True
            txtKyufuFolderN.Visible = True
            lblKyufuFolderN.Visible = True
        End If

        ' The CR switch only sets the box state and its visibility. No other controls depend on
        ' it.
        chkUseCrSWN.CheckState = CType(g_lngCrSW, System.Windows.Forms.CheckState)
        If Not g_lngCrDispFlagN = 1 Then
            chkUseCrSWN.Visible = False
        Else
            chkUseCrSWN.Visible = True
        End If

        ' These four folder paths are plain text with no switch or display flag.
        txtInFileFolderPH.Text = g_strInFileFolderPH
        txtOutFileFolderPH.Text = g_strOutFileFolderPH
        txtInFileFolderPS.Text = g_strInFileFolderPS
        txtOutFileFolderPS.Text = g_strOutFileFolderPS

        '一覧の列設定
        With lstListView
            ' Column 0 has width 0, so it is hidden. It holds each row's index into g_UserIdTbl,
            ' while the visible columns show the user ID and the connection type.
            .Columns.Clear()
            .Columns.Add("", "", 0)
            .Columns.Add("", "ユーザID", 240)
            .Columns.Add("", "接続方式（エントリー名）", 360)
        End With

        'ユーザＩＤに応じたタブの選択
        If VB.Left(g_strUserID, 1) = "K" Or VB.Left(g_strUserID, 1) = "H" Or VB.Left(g_strUserID, 1) = "F" Or VB.Left(g_strUserID, 1) = "J" Then
            TabControl1.SelectedIndex = m_tabIndex
            g_intSystemSelected = 0
        ElseIf VB.Left(g_strUserID, 1) = "S" Or VB.Left(g_strUserID, 1) = "T" Then
            TabControl1.SelectedIndex = m_tabIndex + 1
            g_intSystemSelected = 1
        ElseIf VB.Left(g_strUserID, 1) = "N" Then
            TabControl1.SelectedIndex = m_tabIndex + 2
            g_intSystemSelected = 2
        ElseIf VB.Left(g_strUserID, 1) = "A" Then
            TabControl1.SelectedIndex = m_tabIndex + 3
            g_intSystemSelected = 3
        ElseIf VB.Left(g_strUserID, 1) = "B" OrElse VB.Left(g_strUserID, 1) = "C" Then
            TabControl1.SelectedIndex = m_tabIndex + 4
            g_intSystemSelected = 4
        Else
            TabControl1.SelectedIndex = m_tabIndex
            g_intSystemSelected = 0
        End If

        ' In VB a string compared to Nothing with = also matches the empty string. So m_blnUserID
        ' is True when the first table entry has no user ID at all.
        If g_UserIdTbl(0).strTblUserID = Nothing Then
            m_blnUserID = True
        Else
            m_blnUserID = False
        End If

        ' Focus goes to the tab control, not to the list. Activated later focuses it again after
        ' filling the list.
        TabControl1.Focus()

        Exit Sub

' Builds the message from the error number and its description, then shows it. The End that
' follows stops the program, so a failed load never leaves the form half-initialised.
NAAG90_Load_Err:
        strErrMsg = "NAAG90(Form_Load)でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & CStr(Err.Number) & vbNewLine & " Reason=" & Err.Description
        MsgBox(strErrMsg, MsgBoxStyle.Critical, Me.Text)
        End

    End Sub

    ''' <summary>
    ''' Runs every time the form becomes active, not only the first time. Each run re-fetches the
    ''' user IDs and rebuilds the list.
    ''' </summary>
    Private Sub NAAG90_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        Dim lngUserIDRtn As Integer
        Dim strUserIDErr As String = ""

        ' If NAAP01_N2010_UserID_Get returns False, its return code and reason are shown and the
        ' program ends. On success the global table g_UserIdTbl is read below.
        If Not NAAP01.NAAP01_N2010_UserID_Get(lngUserIDRtn, strUserIDErr) Then
            MsgBox("ユーザＩＤの取得でエラーが発生しました。" & vbNewLine _
                  & "処理を終了します。" _
                  & vbNewLine & " Code=" & lngUserIDRtn _
                  & vbNewLine & " Reason=" & strUserIDErr _
                  , MsgBoxStyle.Critical, Text)
            End
        End If

        ' Calls the tab-change handler directly, because selecting the starting tab at load may
        ' not have gone through that handler for the current contents.
        If TabControl1.SelectedIndex = m_tabIndex Then

            Call TabControl1_SelectedIndexChanged(eventSender, eventArgs)
        End If

        ' This covers the case where TabPage1 was removed: m_tabIndex is -1 and the first
        ' remaining tab is at index 0, which the test above does not match.
        If m_tabIndex = -1 And TabControl1.SelectedIndex = 0 Then
            Call TabControl1_SelectedIndexChanged(eventSender, eventArgs)
        End If

        ' The list is cleared before the empty-table check, so an empty table leaves the list
        ' empty instead of showing stale rows.
        Call lstListView.Items.Clear()

        If g_UserIdTbl(0).strTblUserID = Nothing Then

            Exit Sub
        End If

        ' The sorter is detached while rows are added so that each Add does not re-sort. It is
        ' reattached after the loop.
        lstListView.ListViewItemSorter = Nothing
        Dim i As Integer
        Dim strConnTypeName As String = ""
        ' Walks every entry from 0 to UBound. strConnTypeName is recomputed for each entry before
        ' the tab filter, so it is never carried over from the previous row.
        For i = 0 To UBound(g_UserIdTbl)
            Dim item As System.Windows.Forms.ListViewItem

            '高速回線対応

            If g_UserIdTbl(i).strConnType = "0" Or String.IsNullOrEmpty(g_UserIdTbl(i).strConnType) Then
                'ISDNの場合
                strConnTypeName = "ＩＳＤＮ(" & g_UserIdTbl(i).strTblEntryName & ")"
            Else
                '高速回線の場合
                strConnTypeName = "高速回線"
            End If

            ' Only one branch runs for each entry, chosen by the selected tab. Inside it, the
            ' entry is kept only if its first character matches that tab's prefixes, and each kept
            ' row follows the same column layout. The final Else catches m_tabIndex + 2 and any
            ' other index, and lists N entries.
            If TabControl1.SelectedIndex = m_tabIndex Then '   国保
                If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "K" _
                    Or Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "H" _
                    Or Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "F" _
                     Or Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "J" Then

                    ' The row text is the table index i, placed in the hidden column 0. This lets
                    ' a selected row be mapped back to its entry in g_UserIdTbl.
                    item = lstListView.Items.Add(CStr(i))
                    'OSが異なると、電文連番でソートされない

                    With item
                        '項目の設定（２列目）
                        If .SubItems.Count > 1 Then
                            .SubItems(1).Text = CStr(g_UserIdTbl(i).strTblUserID)
                        Else
                            .SubItems.Insert(1, New ListViewItem.ListViewSubItem(item, CStr(g_UserIdTbl(i).strTblUserID)))
                        End If

                        '項目の設定
                        If .SubItems.Count > 2 Then
                            .SubItems(2).Text = CStr(strConnTypeName)
                        Else
                            .SubItems.Insert(2, New ListViewItem.ListViewSubItem(item, CStr(strConnTypeName)))
                        End If

                    End With

                End If

            ElseIf TabControl1.SelectedIndex = m_tabIndex + 1 Then '   健康
                ' The S/T prefixes match the choice made at load for g_intSystemSelected 1.
                If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "S" _
                    Or Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "T" Then

                    item = lstListView.Items.Add(CStr(i))
                    With item
                        '項目の設定
                        If .SubItems.Count > 1 Then
                            .SubItems(1).Text = CStr(g_UserIdTbl(i).strTblUserID)
                        Else
                            .SubItems.Insert(1, New ListViewItem.ListViewSubItem(item, CStr(g_UserIdTbl(i).strTblUserID)))
                        End If

                        '項目の設定
                        If .SubItems.Count > 2 Then
                            .SubItems(2).Text = CStr(strConnTypeName)
                        Else
                            .SubItems.Insert(2, New ListViewItem.ListViewSubItem(item, CStr(strConnTypeName)))
                        End If
                    End With

                End If

            ElseIf TabControl1.SelectedIndex = m_tabIndex + 3 Then '   介護
                ' Only IDs starting with "A" are listed on the m_tabIndex + 3 tab.
                If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "A" Then

                    item = lstListView.Items.Add(CStr(i))
                    With item
                        '項目の設定
                        If .SubItems.Count > 1 Then
                            .SubItems(1).Text = CStr(g_UserIdTbl(i).strTblUserID)
                        Else
                            .SubItems.Insert(1, New ListViewItem.ListViewSubItem(item, CStr(g_UserIdTbl(i).strTblUserID)))
                        End If

                        '項目の設定
                        If .SubItems.Count > 2 Then
                            .SubItems(2).Text = CStr(strConnTypeName)
                        Else
                            .SubItems.Insert(2, New ListViewItem.ListViewSubItem(item, CStr(strConnTypeName)))
                        End If
                    End With

                End If
            ElseIf TabControl1.SelectedIndex = m_tabIndex + 4 Then '   生活
                ' B and C share the m_tabIndex + 4 tab, the same pair that load maps to
                ' g_intSystemSelected 4.
                If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "B" OrElse Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "C" Then

                    item = lstListView.Items.Add(CStr(i))
                    With item
                        '項目の設定
                        If .SubItems.Count > 1 Then
                            .SubItems(1).Text = CStr(g_UserIdTbl(i).strTblUserID)
                        Else
                            .SubItems.Insert(1, New ListViewItem.ListViewSubItem(item, CStr(g_UserIdTbl(i).strTblUserID)))
                        End If

                        '項目の設定
                        If .SubItems.Count > 2 Then
                            .SubItems(2).Text = CStr(strConnTypeName)
                        Else
                            .SubItems.Insert(2, New ListViewItem.ListViewSubItem(item, CStr(strConnTypeName)))
                        End If
                    End With

                End If

            Else '   年金
                ' Only N IDs are listed here. This branch is reached for m_tabIndex + 2 and for
                ' any index not matched above.
                If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "N" Then

                    item = lstListView.Items.Add(CStr(i))
                    With item
                        '項目の設定
                        If .SubItems.Count > 1 Then
                            .SubItems(1).Text = CStr(g_UserIdTbl(i).strTblUserID)
                        Else
                            .SubItems.Insert(1, New ListViewItem.ListViewSubItem(item, CStr(g_UserIdTbl(i).strTblUserID)))
                        End If

                        '項目の設定
                        If .SubItems.Count > 2 Then
                            .SubItems(2).Text = CStr(strConnTypeName)
                        Else
                            .SubItems.Insert(2, New ListViewItem.ListViewSubItem(item, CStr(strConnTypeName)))
                        End If
                    End With

                End If
            End If
        Next

        ' Reattaching the sorter re-sorts the rows once with its current settings.
        lstListView.ListViewItemSorter = lvwColumnSorter

        ' If the list has rows but nothing focused, the first row receives focus before
        ' FirstRowSelectedInListView runs.
        If lstListView.FocusedItem Is Nothing And lstListView.Items.Count > 0 Then
            lstListView.Items.Item(0).Focused = True
        End If
        TabControl1.Focus()
        FirstRowSelectedInListView(lstListView)


    End Sub

    ''' <summary>
    ''' Any change forces the box back to Checked. Setting the same state again raises no further
    ''' CheckStateChanged, so the handler does not loop.
    ''' </summary>
    Private Sub chkUseCsvSW_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseCsvSW.CheckStateChanged

        chkUseCsvSW.CheckState = System.Windows.Forms.CheckState.Checked

    End Sub

    ''' <summary>
    ''' The folder button and text box follow the box. Indeterminate counts as not checked and
    ''' disables them.
    ''' </summary>
    Private Sub chkKougakuSW_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKougakuSW.CheckStateChanged

        '高額療養費外来月単位の画面使用スイッチ変更時処理

        If chkKougakuSW.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdKougakuFolder.Enabled = True
            txtKougakuFolder.Enabled = True
        Else
            cmdKougakuFolder.Enabled = False
            txtKougakuFolder.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same rule as chkKougakuSW, applied to the S-tab controls.
    ''' </summary>
    Private Sub chkKougakuSWS_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKougakuSWS.CheckStateChanged
        '高額療養費外来月単位の画面使用スイッチ変更時処理

        If chkKougakuSWS.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdKougakuFolderS.Enabled = True
            txtKougakuFolderS.Enabled = True
        Else
            cmdKougakuFolderS.Enabled = False
            txtKougakuFolderS.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same forced-checked rule as chkUseCsvSW.
    ''' </summary>
    Private Sub chkUseFileSWS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseFileSWS.CheckStateChanged

        chkUseFileSWS.CheckState = System.Windows.Forms.CheckState.Checked

    End Sub

    Private Sub chkUseFileSWN_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseFileSWN.CheckStateChanged

        chkUseFileSWN.CheckState = System.Windows.Forms.CheckState.Checked

    End Sub

    ''' <summary>
    ''' The error-list count and day boxes are editable only while the box is Checked, matching how
    ''' load enabled them from chkUkeiSW.
    ''' </summary>
    Private Sub chkUkeiSW_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUkeiSW.CheckStateChanged

        '指定過誤等データ管理リスト有無スイッチの変更時処理

        If chkUkeiSW.CheckState = System.Windows.Forms.CheckState.Checked Then
            txtErrListCnt.Enabled = True
            txtHanteiDays.Enabled = True
        Else
            txtErrListCnt.Enabled = False
            txtHanteiDays.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enables all four conversion folder controls together, or disables them together. This keeps
    ''' them consistent with the rule applied at load.
    ''' </summary>
    Private Sub chkUseConvSW_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseConvSW.CheckStateChanged

        If chkUseConvSW.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdInFixFolder.Enabled = True
            txtInFixFolder.Enabled = True
            cmdOutFixFolder.Enabled = True
            txtOutFixFolder.Enabled = True
        Else
            cmdInFixFolder.Enabled = False
            txtInFixFolder.Enabled = False
            cmdOutFixFolder.Enabled = False
            txtOutFixFolder.Enabled = False
        End If

    End Sub

    Private Sub chkUseConvSWS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseConvSWS.CheckStateChanged

        If chkUseConvSWS.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdInFixFolderS.Enabled = True
            txtInFixFolderS.Enabled = True
            cmdOutFixFolderS.Enabled = True
            txtOutFixFolderS.Enabled = True
        Else
            cmdInFixFolderS.Enabled = False
            txtInFixFolderS.Enabled = False
            cmdOutFixFolderS.Enabled = False
            txtOutFixFolderS.Enabled = False
        End If

    End Sub

    Private Sub chkUseConvSWN_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseConvSWN.CheckStateChanged

        If chkUseConvSWN.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdInFixFolderN.Enabled = True
            txtInFixFolderN.Enabled = True
            cmdOutFixFolderN.Enabled = True
            txtOutFixFolderN.Enabled = True
        Else
            cmdInFixFolderN.Enabled = False
            txtInFixFolderN.Enabled = False
            cmdOutFixFolderN.Enabled = False
            txtOutFixFolderN.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only the Checked state enables the folder controls here. The N and S versions below follow
    ''' the same rule for their tabs.
    ''' </summary>
    Private Sub chkKyufuSW_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKyufuSW.CheckStateChanged

        If chkKyufuSW.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdKyufuFolder.Enabled = True
            txtKyufuFolder.Enabled = True
        Else
            cmdKyufuFolder.Enabled = False
            txtKyufuFolder.Enabled = False
        End If

    End Sub

    Private Sub chkKyufuSWS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKyufuSWS.CheckStateChanged

        If chkKyufuSWS.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdKyufuFolderS.Enabled = True
            txtKyufuFolderS.Enabled = True
        Else
            cmdKyufuFolderS.Enabled = False
            txtKyufuFolderS.Enabled = False
        End If

    End Sub

    Private Sub chkKyufuSWN_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKyufuSWN.CheckStateChanged

        If chkKyufuSWN.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdKyufuFolderN.Enabled = True
            txtKyufuFolderN.Enabled = True
        Else
            cmdKyufuFolderN.Enabled = False
            txtKyufuFolderN.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens a folder picker for the CSV input folder. The result goes only into the text box. The
    ''' global is written before the dialog, from the text box value.
    ''' </summary>
    Private Sub cmdInCsvFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInCsvFolder.Click

        Dim strErrMsg As String
        Dim newFolderDialog As New System.Windows.Forms.FolderBrowserDialog
        '「入力」フォルダ指定処理

        On Error GoTo cmdInCsvFolder_Click_Err

        ' The global is overwritten with the current text box contents even if the dialog is
        ' cancelled afterwards. The path chosen in the dialog is not copied back to the global
        ' here.
        g_strInCsvFolder = txtInCsvFolder.Text '入力フォルダ選択用

        ' 文字列をバイト型配列に変換
        Dim bytBuff() As Byte = System.Text.Encoding.Unicode.GetBytes(g_strInCsvFolder & vbNullChar)

        Dim strMes As String = "ＣＳＶファイル（入力）"

        strMes = strMes & vbNewLine & "フォルダ参照ダイアログ"

        newFolderDialog.Description = strMes
        ' The dialog opens at the path currently in the text box. The text box changes only when
        ' the user confirms with OK.
        newFolderDialog.SelectedPath = txtInCsvFolder.Text
        If newFolderDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            txtInCsvFolder.Text = newFolderDialog.SelectedPath

        End If

        Exit Sub

' Unlike the load handler, this handler only shows the message and returns. The form stays open
' after an error.
cmdInCsvFolder_Click_Err:
        strErrMsg = "NAAG90(cmdInCsvFolder_Click)でエラーが発生しました。" & vbNewLine & vbNewLine & " Code=" & CStr(Err.Number) & vbNewLine & " Reason=" & Err.Description
        MsgBox(strErrMsg, MsgBoxStyle.Critical, Me.Text)

    End Sub

End Class
