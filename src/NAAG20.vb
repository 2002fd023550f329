' Deletes one mail record chosen in the main form NAAG00, both from the database and from the mail
' data folders on disk. On load, it copies fields from NAAG00's focused list row into this form's
' text boxes. On run, it does three things in order: it queries the mail rows matching the 整理番号
' with NAAP01_MatchiSeirno_Get, deletes the table rows with NAAP01_DensoTbl_Delete, and then
' removes the folders. The query must come before the table delete, because the folder loop for
' R1C1M2 and R1C2M2 walks the rows it returned.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Scripting
Friend Class NAAG20
	Inherits System.Windows.Forms.Form
	
	'********************************************************************************
	'*  名称         : NAAG20                                                       *
	'*  機能         : メール削除                                                   *
	'********************************************************************************
	
	Private Sub NAAG20_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Centers the form on the primary screen; for example, a 1920-pixel-wide screen and a
		' 400-pixel-wide form give Left = (1920 - 400) / 2 = 760.
		Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
		'************************************************************
		'ListView1のデータを削除用画面に表示
		'************************************************************
		
		Select Case NAAG00.tvTreeView.SelectedNode.Name
			' Reads NAAG00's selected tree node and focused list row, so both must be set when
			' this form opens. The sub-item indexes differ per node because each node fills the
			' list with its own column layout.
			Case "R1C1M1"
				'送信データ
				txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
				txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
				txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(5).Text
				txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
				lblSeirNo.Text = "整理番号"
				
			Case "R1C1M2"
				txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(13).Text
				txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
				txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(14).Text
				' For this node the type code is fixed at "21" rather than read from the list.
				txtDenbnSbt.Text = "21"
				lblSeirNo.Text = "整理番号"
				
			Case "R1C2M1"
				txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
				txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
				txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(4).Text
				txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
				lblSeirNo.Text = "整理番号"
				
			Case "R1C2M2"
				txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(11).Text
				txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
				txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(12).Text
				txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(13).Text
				lblSeirNo.Text = "整理番号"
				
			Case "R1C3M1"
				'受信データ
				If VB.Mid(g_strUserID, 1, 1) = "A" Then
					' For user IDs starting with "A", every index is one higher than in the Else
					' branch (3, 10, 3, 6, 9 against 2, 9, 2, 5, 8). Here txtKakuNo and txtSeirNo
					' read the same column, and the label changes to 管理番号.
					txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
					txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
					txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
					txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
					txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
					lblSeirNo.Text = "管理番号"
				Else
					txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
					txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
					txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
					txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(5).Text
					txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(8).Text
					lblSeirNo.Text = "管理番号"
				End If
			Case "R1C4M1"
				If VB.Mid(g_strUserID, 1, 1) = "A" Then
					' Same one-column shift as R1C3M1: 3, 11, 3, 7, 10 for "A" users against 2,
					' 10, 2, 6, 9 for others.
					txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
					txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(11).Text
					txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
					txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(7).Text
					txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
					lblSeirNo.Text = "管理番号"
				Else
					txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
					txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(10).Text
					txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
					txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
					txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(9).Text
					lblSeirNo.Text = "管理番号"
				End If
			Case "R1C5M1"
				txtKakuNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtDenbnSbtNm.Text = NAAG00.lstListView.FocusedItem.SubItems(2).Text
				txtSeirNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text
				txtSrDate.Text = NAAG00.lstListView.FocusedItem.SubItems(6).Text
				txtDenbnSbt.Text = NAAG00.lstListView.FocusedItem.SubItems(8).Text
				lblSeirNo.Text = "管理番号"
				
				
			' For any other node the fields are left empty, so an empty 整理番号 is what the run step
			' would pass to the query and delete calls.
			Case Else
				'画面クリア
				txtKakuNo.Text = vbNullString
				txtDenbnSbtNm.Text = vbNullString
				txtSeirNo.Text = vbNullString
				txtSrDate.Text = vbNullString
				txtDenbnSbt.Text = vbNullString
				lblSeirNo.Text = "整理番号"
				
		End Select 
		
		' Keeps the node key on this form, so cmdGoRun_Click chooses its delete mode from it
		' rather than from NAAG00's current selection.
		txtTreeViewKey.Text = NAAG00.tvTreeView.SelectedNode.Name
		
	End Sub
	Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click
		
		'＊＊＊ファイル操作用定義＊＊＊
		
		Dim objScrCtrl As New FileSystemObject
		
		Dim lRecordCount As Integer
		Dim iM_L As Integer
		Dim iRet As Integer
		
		' Any error not handled inline jumps to cmdGoRun_Click_Err, which re-enables the form and
		' shows the error code.
		On Error GoTo cmdGoRun_Click_Err
		
		'クリック不可
		Me.Enabled = False
		
		'********************************************************************************
		'PHASE1 : 伝送メールステータス取得
		'********************************************************************************
		
		Dim strWinFolder As String
		Dim blnRc As Boolean
		' Filled by the query; only the first lRecordCount entries are read by the folder loop.
		Dim Q_N0010_SOUNSIN As NAAP01.Q0010MAILTBL() = Nothing
		Dim strSelectKey As String = ""
		
		'クエリーエラー表示
		
		blnRc = NAAP01_MatchiSeirno_Get(NAAP01.g_strOwnNo, (txtSeirNo.Text), lRecordCount, Q_N0010_SOUNSIN, iRet, strSelectKey)
		
		' If the query fails, nothing has been deleted yet; the form is re-enabled because it was
		' disabled above, and it stays open.
		If blnRc = False Then
			MsgBox("伝送メール情報(Q_N0010)クエリーでエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(iRet) & vbCrLf & " Reason=" & strSelectKey, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
			Me.Enabled = True
			Exit Sub
		End If
		
		'********************************************************************************
		'PHASE2 : 対象データを削除する
		'********************************************************************************
		blnRc = NAAP01_DensoTbl_Delete(txtSeirNo.Text, txtTreeViewKey.Text, iRet, strSelectKey)
		' If the table delete fails, no folders have been touched, so running the delete again
		' repeats the whole sequence.
		If blnRc = False Then
			MsgBox("データベース・テーブルの削除ができません。 " & vbCrLf & vbCrLf & " 整理番号=" & txtSeirNo.Text & vbCrLf & " Code=" & CStr(iRet) & vbCrLf & " Reason=" & strSelectKey & vbCrLf & vbCrLf & "再度、［ﾒｰﾙ削除］を実行して下さい。", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
			Me.Enabled = True
			Exit Sub
		End If
		
		
		' The delete is written to the log only when g_IsNumUser is set.
		If g_IsNumUser Then
			Call NAAP01_AddLogMsg(String.Format("メール削除：{0}（{1}）", lblSeirNo.Text, txtSeirNo.Text))
		End If
		
		
		
		' For these two keys, one folder is deleted for each queried row sharing the 整理番号. For
		' every other key, a single folder is deleted, named from txtKakuNo.
		If txtTreeViewKey.Text = "R1C1M2" Or txtTreeViewKey.Text = "R1C2M2" Then
			
			'正常処理
			
			For iM_L = 0 To lRecordCount - 1
				' Type codes "25", "21" and "22" always go to S_Mail.
				If Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt = "25" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt = "21" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt = "22" Then
					strWinFolder = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\" & "S_" & Q_N0010_SOUNSIN(iM_L).strTblKakuNo
				Else
					' Codes starting with one of the listed alternate letters (A, C, E … Y) go to
					' S_Mail with the prefix S_, and all others go to R_Mail with R_. For example,
					' "C12" gives S_Mail\S_<KakuNo>, while "B12" gives R_Mail\R_<KakuNo>.
					If Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "A*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "C*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "E*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "G*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "I*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "K*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "M*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "O*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "Q*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "S*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "U*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "W*" Or Q_N0010_SOUNSIN(iM_L).strTblDenbnSbt Like "Y*" Then 
						'電文種別が「奇数」の場合(>種別は奇数が要求、偶数が照会、応答で)
						strWinFolder = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\" & "S_" & Q_N0010_SOUNSIN(iM_L).strTblKakuNo
					Else
						strWinFolder = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\" & "R_" & Q_N0010_SOUNSIN(iM_L).strTblKakuNo
					End If
				End If
				
				' I/O待ちエラー回避
				On Error Resume Next
				
				' With force set to True, read-only contents are removed as well. Error 76 (path
				' not found) is excluded from the message, so a folder that is already missing
				' counts as deleted.
				objScrCtrl.DeleteFolder(strWinFolder, True) 'フォルダ削除
				
				' I/O待ちエラー処理
				If Err.Number() <> 0 And Err.Number <> 76 Then MsgBox("フォルダの削除ができません。" & vbCrLf & vbCrLf & " Folder=" & strWinFolder & vbCrLf & " Code=" & CStr(Err.Number()) & vbCrLf & " Reason=" & Err.Description(), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
				' Restores the normal handler after Resume Next. The loop carries on with the next
				' row even after a message is shown.
				On Error GoTo cmdGoRun_Click_Err
				
			Next 
			
			Me.Enabled = True
			Me.Close()
		Else
			' Only the two send nodes use S_Mail; all other keys, including the empty key from
			' Case Else, use R_Mail.
			If txtTreeViewKey.Text = "R1C1M1" Or txtTreeViewKey.Text = "R1C2M1" Then
				strWinFolder = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\S_Mail\" & "S_" & txtKakuNo.Text
			Else
				strWinFolder = My.Application.Info.DirectoryPath & "\System\MailData\" & NAAP01.g_strOwnNo & "\R_Mail\" & "R_" & txtKakuNo.Text
			End If
			
			' I/O待ちエラー回避
			On Error Resume Next
			
			objScrCtrl.DeleteFolder(strWinFolder, True)
			' I/O待ちエラー処理
			If Err.Number() <> 0 And Err.Number() <> 76 Then
				' The table rows are already gone at this point, so the form closes even when the
				' folder could not be removed.
				MsgBox("フォルダの削除ができません。" & vbCrLf & vbCrLf & " Folder=" & strWinFolder & vbCrLf & " Code=" & CStr(Err.Number()) & vbCrLf & " Reason=" & Err.Description(), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
				On Error GoTo cmdGoRun_Click_Err
				Me.Enabled = True
				Me.Close()
				Exit Sub
			End If
			On Error GoTo cmdGoRun_Click_Err
			
			Me.Enabled = True
			Me.Close()
		End If
		
		Exit Sub
		
' Reached from any step after the handler was set. The form is re-enabled but stays open, so the
' user can retry or cancel.
cmdGoRun_Click_Err: 
		
		Me.Enabled = True
		'共通エラー処理（メッセージを表示し、終了する）
		
		Dim strErrMsg As String
		strErrMsg = "NAAG20(cmdGoRun_Click_Err)" & "でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number()) & vbCrLf & " Reason=" & Err.Description()
		MsgBox(strErrMsg, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, Me.Text)
		
	End Sub
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		
		' Closes without deleting anything.
		Me.Close()
	End Sub
End Class
