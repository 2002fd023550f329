' Shows the mail records that share a reference number with the row focused in NAAG00's list, with
' the selected record's body text, error fields and attached report files. Load reads the
' reference values from NAAG00, queries the matching records into lstListView, lists the record
' folder's csverr.txt and transmitinfo.txt in lstListViewAddFil, and loads the body text. Clicking
' a row, or releasing any key in the list, reloads these for the management number in column 5.
' Double-clicking opens a viewer form. The message type in txtDenbnSbt decides whether paths point
' under S_Mail or R_Mail, so it must be filled before any path is built.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class NAAG03
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Created in Load and attached again on each column click, because the column-click handler
	''' detaches it after every sort.
	''' </summary>
	Dim lvwColumnSorter As NAAP01.ListViewColumnSorter
	
	
	Private Sub NAAG03_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim Item As System.Windows.Forms.ListViewItem
		Dim RecCNT As Integer
		Dim LoopCNT As Integer
		Dim Rtn As Boolean
		Dim strFILEPASS As String
		Dim strFILE As String
		Dim strMSG As String
		Dim strWORK As String
		Dim ABSDL0102_ERR_RTN As Integer
		' Filled by the query below; RecCNT tells the loop how many entries to read.
		Dim Q0010MAILTBL(0) As Q0010MAILTBL
		Dim DefaultData As Q0010MAILTBL

		lvwColumnSorter = New NAAP01.ListViewColumnSorter()

		'関連付けをする
		Me.lstListView.ListViewItemSorter = lvwColumnSorter

		Call ListViewVB6(lstListView)
		Call ListViewVB6(lstListViewAddFil)

		' From here on, any runtime error jumps to the handler at the end, which shows a message
		' and leaves the form partly filled.
		On Error GoTo NAAG03_Load_Err

		strMSG = ""
		strWORK = ""	
		'// 初期化
        DefaultData = New Q0010MAILTBL
		
		'// Formの集中配置
		Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		' Centres the form on the primary screen, e.g. screen width 1920 and form width 800 give
		' Left = (1920 - 800) / 2 = 560.
		Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
		
		'// パラメータの設定
		txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(11).Text
		txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(11).Text
		' Left empty so the attachment folder below always resolves to S_Mail\S_<KakuNo>\Files
		' during load. The real type is only filled in after the list is read.
		txtDenbnSbt.Text = ""
		' Reads NAAG00's focused row, so if that list has no focused item the access raises an
		' error and goes to the handler.
		txtParam.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
		
		'ListView部分クリア処理
		With lstListView
			.Items.Clear()
			.Columns.Clear()
			' Column 0 has width 0 and holds the loop index. Columns 1–5 are filled by the loop,
			' and column 5 is read back as the management number on a row click.
			.Columns.Add("", "", 0)
			.Columns.Add("", "電文種別", 248)
			.Columns.Add("", "整理番号", 104)
			.Columns.Add("", "処理日時", 168)
			.Columns.Add("", "状況/結果", 104)
			.Columns.Add("", "管理番号", 104)
		End With
		
		' Fetches every record matching the owner number and reference number. On failure the code
		' and reason are shown and Load ends before the list, files and body are filled.
		Rtn = NAAP01_MatchiSeirno_Get(g_strOwnNo, txtSeirNo.Text, RecCNT, Q0010MAILTBL, ABSDL0102_ERR_RTN, strMSG)
		If Rtn = False Then
			Call MsgBox("伝送メール情報(Q_N0010)クエリーでエラーが発生しました。" & vbCrLf & " Code=" & ABSDL0102_ERR_RTN & vbCrLf & " Reason=" & strMSG, MsgBoxStyle.Exclamation, Me.Text)
			Exit Sub
		End If
		'ListView表示
		For LoopCNT = 0 To RecCNT - 1
			
			' An item made by Items.Add starts with one subitem, its own text, so for a new item
			' each Count test below fails and the Else branch inserts the column.
			Item = lstListView.Items.Add(CStr(LoopCNT))
			With Item
				
				If .SubItems.Count > 1 Then
                    .SubItems(1).Text = Q0010MAILTBL(LoopCNT).strTblDenbnNm
				Else
                    .SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Q0010MAILTBL(LoopCNT).strTblDenbnNm))
				End If

				If .SubItems.Count > 2 Then
                    .SubItems(2).Text = Q0010MAILTBL(LoopCNT).strTblSeirNo
				Else
                    .SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Q0010MAILTBL(LoopCNT).strTblSeirNo))
				End If

				If .SubItems.Count > 3 Then
                    .SubItems(3).Text = Q0010MAILTBL(LoopCNT).strTblSrDate
				Else
                    .SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Q0010MAILTBL(LoopCNT).strTblSrDate))
				End If

				If .SubItems.Count > 4 Then
                    .SubItems(4).Text = Q0010MAILTBL(LoopCNT).strTblAnserInf
				Else
                    .SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Q0010MAILTBL(LoopCNT).strTblAnserInf))
				End If

				If .SubItems.Count > 5 Then
                    .SubItems(5).Text = Q0010MAILTBL(LoopCNT).strTblKakuNo
				Else
                    .SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Q0010MAILTBL(LoopCNT).strTblKakuNo))
				End If

                ' Selects every row whose management number equals txtKakuNo. If several rows
                ' match, the NG fields end up holding the last match's values.
                If txtKakuNo.Text = Q0010MAILTBL(LoopCNT).strTblKakuNo Then
                    Item.Selected = True
                    txtNGErrorCD.Text = Q0010MAILTBL(LoopCNT).strTblNGErrorCD
                    txtNGErrorIF.Text = Q0010MAILTBL(LoopCNT).strTblNGErrorIF
                Else
                    Item.Selected = False
                End If
				
			End With
		Next LoopCNT
		
		'添付ファイル情報の取得
		If txtDenbnSbt.Text = "" Then
			' Example: with owner number 001 and management number 123, this gives <app
			' folder>\System\MailData\001\S_Mail\S_123\Files.
			strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\Files"
		Else
			strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
		End If
		' Global path reset on every row click.
		g_StrFilePassCSVTXT = strFILEPASS
		' Dir with no arguments continues the same listing and returns an empty string when done,
		' which ends the loop. Only csverr.txt and transmitinfo.txt are listed, case-insensitive.
		' Their ImageKey later picks the viewer when it is double-clicked.
		strFILE = Dir(strFILEPASS & "\*.*", FileAttribute.Normal)
        Do Until strFILE = Nothing
            ''SR_No.00657 2010.08.31 指定した拡張子のファイルだけを表示する 追加START----------------------------------
            If LCase(strFILE) = "csverr.txt" Then
                lstListViewAddFil.Items.Add(strFILE, "CSVERR")
            Else
                If LCase(strFILE) = "transmitinfo.txt" Then
                    lstListViewAddFil.Items.Add(strFILE, "TRNINF")
                End If
            End If
            ''SR_No.00657 2010.08.31 指定した拡張子のファイルだけを表示する 追加END------------------------------------
            strFILE = Dir()
        Loop


		'// 本文表示処理
		'// メールデータの取得
		
		Rtn = NAAP01_N0010_Text_Get(g_strOwnNo, txtKakuNo.Text, DefaultData, strWORK, ABSDL0102_ERR_RTN, strMSG)
		' A body read failure is reported but does not stop Load, so the list and file list stay
		' filled and only the body is blanked.
		If Rtn = False Then
			strMSG = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & ABSDL0102_ERR_RTN & vbCrLf & " Reason=" & strMSG
			Call MsgBox(strMSG, MsgBoxStyle.Exclamation, Me.Text)
			txtText.Text = vbNullString
		Else
			txtText.Text = strWORK
		End If
        ' Takes the type from the first query row, not from the row matched above.
        txtDenbnSbt.Text = Q0010MAILTBL(0).strTblDenbnSbt
		'// パス情報の取得
		If txtDenbnSbt.Text Like "A*" Or txtDenbnSbt.Text Like "C*" Or txtDenbnSbt.Text Like "E*" Or txtDenbnSbt.Text Like "G*" Or txtDenbnSbt.Text Like "I*" Or txtDenbnSbt.Text Like "K*" Or txtDenbnSbt.Text Like "M*" Or txtDenbnSbt.Text Like "O*" Or txtDenbnSbt.Text Like "Q*" Or txtDenbnSbt.Text Like "S*" Or txtDenbnSbt.Text Like "U*" Or txtDenbnSbt.Text Like "W*" Or txtDenbnSbt.Text Like "Y*" Then
			' A type starting with one of the thirteen letters A, C, E, G, I, K, M, O, Q, S, U, W
			' or Y selects S_Mail\WorkFiles. For example "C10" goes here, while "B10" or "21" goes
			' to R_Mail\Files.
			strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\WorkFiles"
		Else
			strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
		End If
		
		' Only whether Dir returns a first name matters: an empty result means the folder holds no
		' matching file or cannot be read.
		strFILE = Dir(strFILEPASS & "\*.*", FileAttribute.Normal)
        If strFILE = "" Then
            ' The same folder test is repeated in the click handler and in the double-click
            ' handler, so this enabled state matches what the double-click will find.
            tbToolbar.Items(0).Enabled = False
        Else
            tbToolbar.Items(0).Enabled = True
        End If

        FirstRowSelectedInListView(lstListView)
        FirstRowSelectedInListView(lstListViewAddFil)

		Exit Sub
		
' Any error after the On Error line ends here with the error number and description. Steps that
' had not run yet stay undone.
NAAG03_Load_Err: 
		strMSG = "NAAG03(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
		Call MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)

	End Sub
	
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		
		Me.Close()
		
	End Sub
	
    ''' <summary>
    ''' Opens NAAG25 for the current record, but only if the same S_Mail\WorkFiles or R_Mail\Files
    ''' folder used for the toolbar state contains a file. The toolbar button also calls this
    ''' handler.
    ''' </summary>
    Private Sub lstListView_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListView.DoubleClick
        Dim strFILEPASS As String
        Dim strFILE As String

        On Error GoTo lstListView_DblClick_Err

        If txtDenbnSbt.Text Like "A*" Or txtDenbnSbt.Text Like "C*" Or txtDenbnSbt.Text Like "E*" Or txtDenbnSbt.Text Like "G*" Or txtDenbnSbt.Text Like "I*" Or txtDenbnSbt.Text Like "K*" Or txtDenbnSbt.Text Like "M*" Or txtDenbnSbt.Text Like "O*" Or txtDenbnSbt.Text Like "Q*" Or txtDenbnSbt.Text Like "S*" Or txtDenbnSbt.Text Like "U*" Or txtDenbnSbt.Text Like "W*" Or txtDenbnSbt.Text Like "Y*" Then
            strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\WorkFiles"
        Else
            strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If

        strFILE = Dir(strFILEPASS & "\*.*", FileAttribute.Normal)
		' An empty folder gives an information message and no dialog.
		If strFILE = "" Then
			
            Call MsgBox("添付ファイルのデータがありません。" & vbCrLf & vbCrLf & "添付対象のデータを選択し、[添付確認]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
			Exit Sub
		End If

		'添付ファイル情報表示
		g_strFormObjectName = Me.Name
		' Shown modally, and then the default instance is disposed so the next open builds a new
		' one.
		NAAG25.ShowDialog()
		NAAG25.Dispose()
		
		Exit Sub
		
' Errors end this handler silently, without a message.
lstListView_DblClick_Err: 
		
	End Sub
	
	''' <summary>
	''' Runs for every key released in the list, including arrow keys that move the focus without a
	''' Click event, so each key reloads the record of the focused row.
	''' </summary>
	Private Sub lstListView_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstListView.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000

		' // 移動したボタンイベント
		On Error Resume Next
		' Errors from the replayed click are ignored here. The click handler also has its own
		' error handler.
		lstListView_Click(lstListView, New System.EventArgs())
		On Error GoTo 0

	End Sub
	
	''' <summary>
	''' Opens the viewer that matches the double-clicked file: the CSVERR key opens NAAG22 and the
	''' TRNINF key opens NAAG23. Any other key does nothing.
	''' </summary>
	Private Sub lstListViewAddFil_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListViewAddFil.DoubleClick
		Dim strFILEPASS As String

        On Error GoTo lstListViewAddFil_DblClick_Err
		
		' With no listed files there is nothing to open. If items exist but none has focus, the
		' FocusedItem access below fails and goes to the error handler.
		If lstListViewAddFil.Items.Count = 0 Then
			Exit Sub
		End If
		
		If txtDenbnSbt.Text = "25" Or txtDenbnSbt.Text = "21" Or txtDenbnSbt.Text = "22" Then
			strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\Files"
		Else
			strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
		End If

        ' The keys compared here are the image keys given when the folder listing added each file.
        If lstListViewAddFil.FocusedItem.ImageKey = "CSVERR" Then
            NAAG22.ShowDialog()
            NAAG22.Dispose()
        ElseIf lstListViewAddFil.FocusedItem.ImageKey = "TRNINF" Then
            NAAG23.ShowDialog()
            NAAG23.Dispose()
        End If


		Exit Sub
		
lstListViewAddFil_DblClick_Err: 
		Dim strMSG As String
		strMSG = "NAAG01(lstListViewAddFil_DblClick)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
		Call MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)
	End Sub
	
    ''' <summary>
    ''' Sorts lstListView by the clicked column. The sorter is attached only for this one sort and
    ''' then removed, so later item changes are not re-sorted automatically.
    ''' </summary>
    Private Sub lstListView_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lstListView.ColumnClick
        Dim ClickedCol As System.Windows.Forms.ColumnHeader = Me.lstListView.Columns(eventArgs.Column)

        'このListViewItemSorterを取得する
        Me.lstListView.ListViewItemSorter = lvwColumnSorter

        ' Clicking the same column again flips the order: for example, column 3 clicked twice
        ' sorts ascending and then descending, and clicking column 2 next restarts at ascending.
        If eventArgs.Column = lvwColumnSorter.SortColumn Then
            'すでにこの列でソートされている時は、昇順降順を入れ替える
            If lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.SortColumn = eventArgs.Column
            lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        'Sortする
        Me.lstListView.Sort()

        '列ごとに昇順・降順アイコンを変えるために必要
        Me.lstListView.Refresh()

        'ListViewの2列目（ソートをかけていない列）をソートしようとしてもできないようにする
        Me.lstListView.ListViewItemSorter = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the record whose management number is in column 5 of the focused row. It refills the
    ''' body and error fields, rebuilds the file list and sets the toolbar item, in the same way as
    ''' the second half of Load.
    ''' </summary>
    Private Sub lstListView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstListView.Click
        Dim ABSDL0102_ERR_RTN As Integer
        Dim DefaultData As Q0010MAILTBL
        Dim strFILE As String
        Dim strFILEPASS As String
        Dim Rtn As Boolean
        Dim strWORK As String
        Dim strMSG As String

        On Error GoTo lstListView_Click_Err

        DefaultData = New Q0010MAILTBL

        strWORK = ""
        strMSG = ""

        ' An empty list has no focused row to read, so the handler returns and leaves every field
        ' as it was.
        If lstListView.Items.Count = 0 Then
            Exit Sub
        End If

        ' Column 5 holds the management number, the key for the body query and for both folder
        ' paths.
        txtKakuNo.Text = lstListView.FocusedItem.SubItems(5).Text

        '添付ファイルをクリア
        lstListViewAddFil.Items.Clear()

        ' If the query fails, the fields are cleared and the handler returns. The file list then
        ' stays empty, because it was cleared above, and the toolbar item keeps its previous
        ' state.
        Rtn = NAAP01_N0010_Text_Get(g_strOwnNo, txtKakuNo.Text, DefaultData, strWORK, ABSDL0102_ERR_RTN, strMSG)
        If Rtn = False Then
            strMSG = "メール本文の取得でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & ABSDL0102_ERR_RTN & vbCrLf & " Reason=" & strMSG
            Call MsgBox(strMSG, MsgBoxStyle.Exclamation, Me.Text)
            txtDenbnSbt.Text = vbNullString
            txtSeirNo.Text = vbNullString
            txtText.Text = vbNullString
            txtNGErrorCD.Text = vbNullString
            txtNGErrorIF.Text = vbNullString
            Exit Sub
        Else
            ' txtDenbnSbt must be set before the path tests below, because they select S_Mail or
            ' R_Mail from its first letter.
            txtDenbnSbt.Text = DefaultData.strTblDenbnSbt
            txtSeirNo.Text = DefaultData.strTblSeirNo
            txtText.Text = strWORK
            txtNGErrorCD.Text = DefaultData.strTblNGErrorCD
            txtNGErrorIF.Text = DefaultData.strTblNGErrorIF
            ' An empty URL leaves txtIFURL unchanged, so a previous record's URL can stay on
            ' screen.
            If DefaultData.strTblIFContactURL <> "" Then
                txtIFURL.Text = DefaultData.strTblIFContactURL
            End If
        End If

        '// パス情報の取得
        If txtDenbnSbt.Text Like "A*" Or txtDenbnSbt.Text Like "C*" Or txtDenbnSbt.Text Like "E*" Or txtDenbnSbt.Text Like "G*" Or txtDenbnSbt.Text Like "I*" Or txtDenbnSbt.Text Like "K*" Or txtDenbnSbt.Text Like "M*" Or txtDenbnSbt.Text Like "O*" Or txtDenbnSbt.Text Like "Q*" Or txtDenbnSbt.Text Like "S*" Or txtDenbnSbt.Text Like "U*" Or txtDenbnSbt.Text Like "W*" Or txtDenbnSbt.Text Like "Y*" Then
            ' The attachment list reads Files here, while the toolbar check below reads WorkFiles
            ' for the same types.
            strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\Files"
        Else
            ' Types outside the thirteen letters read R_Mail\Files for both the file list and the
            ' toolbar check.
            strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If

        ' Updated before the listing so it names the folder of the files that will be shown.
        g_StrFilePassCSVTXT = strFILEPASS
        strFILE = Dir(strFILEPASS & "\*.*", FileAttribute.Normal)
        Do Until strFILE = Nothing
            ''SR_No.00657 2010.08.31 指定した拡張子のファイルだけを表示する 追加START----------------------------------
            If LCase(strFILE) = "csverr.txt" Then
                lstListViewAddFil.Items.Add(strFILE, "CSVERR")
            Else
                If LCase(strFILE) = "transmitinfo.txt" Then
                    lstListViewAddFil.Items.Add(strFILE, "TRNINF")
                End If
            End If
            ''SR_No.00657 2010.08.31 指定した拡張子のファイルだけを表示する 追加END------------------------------------
            strFILE = Dir()
        Loop

        ' // 添付ファイル表示
        If txtDenbnSbt.Text Like "A*" Or txtDenbnSbt.Text Like "C*" Or txtDenbnSbt.Text Like "E*" Or txtDenbnSbt.Text Like "G*" Or txtDenbnSbt.Text Like "I*" Or txtDenbnSbt.Text Like "K*" Or txtDenbnSbt.Text Like "M*" Or txtDenbnSbt.Text Like "O*" Or txtDenbnSbt.Text Like "Q*" Or txtDenbnSbt.Text Like "S*" Or txtDenbnSbt.Text Like "U*" Or txtDenbnSbt.Text Like "W*" Or txtDenbnSbt.Text Like "Y*" Then
            ' This folder is tested only to enable or disable the toolbar item, just as Load and
            ' the double-click handler do.
            strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & txtKakuNo.Text & "\WorkFiles"
        Else
            strFILEPASS = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & txtKakuNo.Text & "\Files"
        End If

        strFILE = Dir(strFILEPASS & "\*.*", FileAttribute.Normal)
        If strFILE = "" Then
            tbToolbar.Items(0).Enabled = False
        Else
            tbToolbar.Items(0).Enabled = True
        End If

        Exit Sub

lstListView_Click_Err:

        ' Shows the error number and description, and leaves the fields and file list as far as
        ' they had been filled.
        strMSG = "NAAG01(lstListView_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
        Call MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)

    End Sub
	
	''' <summary>
	''' Picks the action by the button's trimmed text. Only "添付確認" is handled, and it reuses the
	''' list double-click, with the same empty-folder check. Errors are ignored.
	''' </summary>
	Private Sub tbToolbar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbToolbar_Button1.Click
		Dim Button As System.Windows.Forms.ToolStripItem = CType(eventSender, System.Windows.Forms.ToolStripItem)
		
		On Error Resume Next
		
		Select Case Button.Text.Trim()
			
            Case "添付確認"
                lstListView_DoubleClick(lstListView, New System.EventArgs())
			
			
		End Select
		
	End Sub
End Class
