' Shows details of the entry focused in the NAAG00 list view and, on request, removes that entry's
' download history. Load reads the focused row's subitems into a text box. The run button reads
' the same row again and resolves the download and copy folders for its type with
' NAAP01_AppKbn_To_DownloadPath. It then clears the history record, deletes the copied file with
' retries and reloads the download table. Both handlers depend on NAAG00 still having a focused
' item while this form is open.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ControlChars
Friend Class NAAG62
	Inherits System.Windows.Forms.Form
	'2018.04.26 ソース修正
	'  リニューアル対応
	'2023/01/16 10／1改正対応
	'2023/01/27 10／1改正対応(追加修正)

	Private Sub NAAG62_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim strErrMsg As String
		
		Try
			
			'****************************************************************************
			' フォームを画面の中央にする
			'****************************************************************************
			Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
			Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
			
			Dim AppName As String
			Dim Version As String
			Dim UpdateDate As String
			Dim DownloadDate As String
			Dim DownloadFile As String
			Dim KaishaCode As String
			
			' Subitems 3 to 8 supply the values shown below; with no focused item or too few
			' columns an exception is raised and reported by the Catch.
			AppName = NAAG00.lstListView.FocusedItem.SubItems(3).Text
			Version = NAAG00.lstListView.FocusedItem.SubItems(4).Text
			UpdateDate = NAAG00.lstListView.FocusedItem.SubItems(5).Text
			DownloadDate = NAAG00.lstListView.FocusedItem.SubItems(6).Text
			DownloadFile = NAAG00.lstListView.FocusedItem.SubItems(7).Text
			KaishaCode = NAAG00.lstListView.FocusedItem.SubItems(8).Text
			
			' Two CR LF pairs separate the name, the version and release date pair, and the
			' download time and file name pair.
			txtAppInf.Text = "アプリケーション名　：" & AppName & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "バージョン　　　　　：" & Version & Chr(13) & Chr(10) & "リリース日付　　　　：" & UpdateDate & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "ダウンロード日時　　：" & DownloadDate & Chr(13) & Chr(10) & "ファイル名　　　　　：" & DownloadFile
			
		Catch ex As System.Exception
			
			' Inside the Catch, Err.Number and Err.Description describe the caught exception, so
			' the message shows its code and text.
			strErrMsg = "NAAG62(Form_Load)でエラーが発生しました。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Code=" & CStr(Err.Number) & Chr(13) & Chr(10) & " Reason=" & Err.Description
			MsgBox(strErrMsg, MsgBoxStyle.Critical, Me.Text)
			
			Exit Sub
			
		End Try
		
	End Sub
	
	Private Sub NAAG62_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		'処理なし
		
	End Sub
	
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click
		
		Dim objFileSystemObject As New Scripting.FileSystemObject
		
		Dim intRtn As Integer
		Dim strPath As String
		Dim strErr As String
		Dim strCD As String
		Dim strDL As String
		Dim dtmDay As Date
		Dim bolRtn As Boolean
		Dim i As Integer
		Dim strDownloadPath As String
		Dim strCopyPath As String
		
		Try
			
			strDownloadPath = ""
			strCopyPath = ""
			
			'ダウンロード種別を取得
			strErr = ""
			strDL = NAAG00.lstListView.FocusedItem.SubItems(8).Text '2018.04.26 ｶﾗﾑ追加
			strPath = NAAG00.lstListView.FocusedItem.SubItems(7).Text
			strCD = NAAG00.lstListView.FocusedItem.SubItems(5).Text
			' A release date that CDate cannot parse throws here, before anything is changed, and
			' the outer Catch reports it.
			dtmDay = CDate(strCD)
			
			'ダウンロードフォルダ取得
			Call NAAP01_AppKbn_To_DownloadPath(strDL, strDownloadPath, strCopyPath)
			
			' The form stays disabled through the history update and the file deletion so the
			' button cannot be pressed again; each exit path below enables it again.
			Me.Enabled = False
			cmdGoRun.Enabled = False
			
			' The history record is handled before the file, so a failure here stops before the
			' file is touched.
			If Not NAAP01_N9020_Delete(strDL, dtmDay, intRtn, strErr) Then
				Me.Enabled = True
				cmdGoRun.Enabled = True
				MsgBox("ダウンロード履歴テーブル[コピー済区分]の更新でエラーが発生しました。" & Chr(13) & Chr(10) & "処理を終了します。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Code=" & CStr(intRtn) & Chr(13) & Chr(10) & " Reason=" & strErr, MsgBoxStyle.Critical, Me.Text)
				Exit Sub
			End If
			
			' With a retry count of 3, failures at i = 0 and 1 sleep for g_lngRetrySleepTime and
			' try again, and a failure at i = 2 reports the error and exits; a count of zero or
			' less skips the deletion entirely.
			For i = 0 To NAAP01.g_lngRetryCnt - 1 Step 1
				Try
					
					' Force is True, so read-only files are deleted too; the file is looked for
					' under the copy folder, not the download folder.
					Call objFileSystemObject.DeleteFile(strCopyPath & "\" & strPath, True)
					
					Exit For
					
				Catch ex As System.Exception
					
					If i = NAAP01.g_lngRetryCnt - 1 Then
						
						Me.Enabled = True
						cmdGoRun.Enabled = True
						
						strErr = "選択されたダウンロード履歴ファイルの削除でエラーが発生しました。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Code=" & CStr(Err.Number) & Chr(13) & Chr(10) & " Reason=" & Err.Description
						MsgBox(strErr, MsgBoxStyle.Critical, Me.Text)
						
						Exit Sub
						
					Else
						
						Call NAAP01.Sleep(NAAP01.g_lngRetrySleepTime)
						
					End If
					
				End Try
			Next 
			
			Me.Enabled = True
			cmdGoRun.Enabled = True
			
			strErr = ""
			' Fetches version information from the download history table again; if this fails,
			' End terminates the whole application instead of returning to the list.
			bolRtn = NAAP01_DownloadTbl_Set(intRtn, strErr)
			If bolRtn = False Then
				MsgBox("ダウンロード履歴テーブルよりバージョン情報の取得でエラーが発生しました。" & Chr(13) & Chr(10) & "処理を終了します。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Code=" & CStr(intRtn) & Chr(13) & Chr(10) & " Reason=" & strErr, MsgBoxStyle.Critical, Me.Text)
				End
			End If
			
			MsgBox("正常にダウンロード履歴を削除しました。", MsgBoxStyle.Information, Me.Text)
			
			Me.Close()
			
		Catch ex As System.Exception
			
			' Any other failure restores both controls so the user can try again.
			Me.Enabled = True
			cmdGoRun.Enabled = True
			
			strErr = "NAAG62(cmdGoRun_Click)でエラーが発生しました。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Code=" & CStr(Err.Number) & Chr(13) & Chr(10) & " Reason=" & Err.Description
			MsgBox(strErr, MsgBoxStyle.Critical, Me.Text)
			
			Exit Sub
			
		End Try
		
	End Sub
	' 2019/12/10 会社コードを入れる処理を削除
	'UPGRADE_WARNING: Event NAAG62.Activated may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE26-1539912CF493"'
End Class
