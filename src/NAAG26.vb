' Copies a previously downloaded update program, identified by the focused row of NAAG00's list
' view, into a folder the user picks, and then records the copy in the download history table. On
' load, the form shows that row's details. The browse button fills txtOutFolder. The run button
' reads txtOutFolder, resolves the source folder through NAAP01_AppKbn_To_DownloadPath, copies the
' file with retries and calls NAAP01_N9020_YOBI4_Update. NAAG00 must have a focused row before
' this form is used, because both Load and Run read it again.
Option Strict Off
Option Explicit On

Imports Scripting
Friend Class NAAG26
	Inherits System.Windows.Forms.Form
	'更新プログラム保存
	
	'↓↓2008/12/02 ADD BEGIN
	'汎用ダウンロード対応
	Private Sub NAAG26_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim strMSG As String
		
		Try

			'初期処理（フォーム表示位置の設定）
			'-- 位置調整
			Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
			Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

			' ************
			' * 画面を表示 *
			' ************
			
			' * アプリケーション情報の表示 *
			Dim AppName As String
			Dim Verjon As String
			Dim Relese As String
			Dim Download As String
			Dim FileName As String
			Dim AppSbt As String
			
			'ADD 2012/8/28
			AppName = NAAG00.lstListView.FocusedItem.SubItems(3).Text
			Verjon = NAAG00.lstListView.FocusedItem.SubItems(4).Text
			Relese = NAAG00.lstListView.FocusedItem.SubItems(5).Text
			Download = NAAG00.lstListView.FocusedItem.SubItems(6).Text
			FileName = NAAG00.lstListView.FocusedItem.SubItems(7).Text
			AppSbt = NAAG00.lstListView.FocusedItem.SubItems(8).Text
			txtAppInf.Text = "アプリケーション名　：" & AppName & vbCrLf & vbCrLf & "バージョン　　　　　：" & Verjon & vbCrLf & "リリース日付　　　　：" & Relese & vbCrLf & vbCrLf & "ダウンロード日時　　：" & Download & vbCrLf & "ファイル名　　　　　：" & FileName
			
			'出力先フォルダーの表示初期化
			txtOutFolder.Text = vbNullString
			
		Catch ex As Exception
			' Err.Number and Err.Description here reflect the exception just caught.
			strMSG = "NAAG26(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description
			MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)
		End Try
		
	End Sub
	'↑↑2008/12/02 ADD END
	
	Private Sub NAAG26_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		'        ****************************************************************
		'        *　２．フォームのアクティブ化
		'        ****************************************************************
		
	End Sub
	
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOutFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFile.Click
		
		Dim objFBD As New FolderBrowserDialog
		Dim strFolderDefault As String
		Dim strTitle As String
		Dim strMSG As String

		Try

			' * 出力先フォルダの入力をダイアログボックスにより行う *
			'保存先フォルダの選択画面を表示
			strTitle = "保存フォルダ"
			'フォルダの初期値
			If txtOutFolder.Text = vbNullString Then
				'NO DATA
				strFolderDefault = My.Application.Info.DirectoryPath
			Else
				strFolderDefault = txtOutFolder.Text
			End If
			'フォルダ指定ダイアログタイトル表示
			strTitle = strTitle & vbCrLf & "フォルダ参照ダイアログ"

			' * 選択フォルダの内容を画面にセット *
			objFBD.Description = strTitle
			objFBD.SelectedPath = strFolderDefault
			' Cancelling the dialog leaves any previously chosen folder unchanged.
			If objFBD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
				txtOutFolder.Text = objFBD.SelectedPath
			End If

		Catch ex As Exception
			strMSG = "NAAG26(cmdOutFile_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description
			MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)
		End Try
	End Sub
	
	Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click
		
		Dim fs As New FileSystemObject
		
		Dim FileName As String
		Dim FilePath As String = ""
		Dim Sagyen As Date
		Dim OutPath As String = ""
		Dim Sagyouyo As Integer
		Dim AppName As String
		Dim DLDATE As String
		Dim wkSagyoustatus As Short
		Dim strMSG As String
		
		strMSG = ""
		
		Try
			
			' * フォルダが入力されているか? *
			If txtOutFolder.Text = "" Then
				strMSG = "保存先のフォルダが指定されていません 。" & vbCrLf & vbCrLf & "保存先フォルダを指定してください。"
				MsgBox(strMSG, MsgBoxStyle.Exclamation, Me.Text)
				Exit Sub
			End If
			
			' The application key comes from sub-item 8 (shown as AppSbt at load), not the display
			' name in sub-item 3, and the date comes from sub-item 5; CDate throws on text it
			' cannot parse, which falls through to the outer Catch.
			AppName = NAAG00.lstListView.FocusedItem.SubItems(8).Text
			FileName = NAAG00.lstListView.FocusedItem.SubItems(7).Text
			DLDATE = NAAG00.lstListView.FocusedItem.SubItems(5).Text
			Sagyen = CDate(DLDATE)

			' * リカバリーモードに応じた更新プログラムパスの取得 *
			Call NAAP01_AppKbn_To_DownloadPath(AppName, FilePath, OutPath)

			' If the target already exists, the user must confirm; answering No aborts before
			' anything is changed, and Yes deletes the existing file with force set to True.
			If System.IO.File.Exists(txtOutFolder.Text & "\" & FileName) Then

				'UPGRADE_WARNING: MsgBox の Style 引数の既定メンバーは新しい MsgBoxStyle 列挙体メンバーにマップされました。 詳細については、'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="33586B5D-B335-48E0-A81A-BBEE45DAF4F1"' をクリックしてください。
				wkSagyoustatus = CShort(MsgBox("保存先フォルダに同一ファイル名が存在します。" & vbCrLf & "指定されたファイルで置き換えますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text))
				'UPGRADE_WARNING: vbNo の優先順位が若干変更されました。 詳細については、'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="29B3E9F5-34AF-432F-80AF-82734FC42ADC"' をクリックしてください。
				If wkSagyoustatus = MsgBoxResult.No Then
					Exit Sub
				End If
				fs.DeleteFile(txtOutFolder.Text & "\" & FileName, True)
			End If
			
			'フォーム選択のコントロールを操作させない
			Me.Enabled = False
			'実行ボタンを操作させない
			cmdGoRun.Enabled = False


			' ******************
			' * ファイルコピー *
			' ******************
			Dim i As Integer

			' Makes up to g_lngRetryCnt attempts; for example, a count of 3 gives attempts i = 0,
			' 1 and 2, with a sleep after the first two failures only, while a third failure
			' restores the controls, shows the error and stops.
			For i = 0 To g_lngRetryCnt - 1
				Try
					fs.CopyFile(OutPath & "\" & FileName, txtOutFolder.Text & "\" & FileName, True)
					Exit For
				Catch ex As Exception
					'エラーがあった場合Waitしてリトライ
					If i = g_lngRetryCnt - 1 Then
						'最終回
						Me.Enabled = True
						cmdGoRun.Enabled = True
						strMSG = "選択されたダウンロード履歴ファイルのコピーでエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description
						MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)
						Exit Sub
					Else
						Call Sleep(g_lngRetrySleepTime)
					End If
				End Try
			Next


			' *******************
			' * 処理日時の更新 *
			' *******************
			If NAAP01_N9020_YOBI4_Update(AppName, Sagyen, Sagyouyo, strMSG) = False Then
				MsgBox("ダウンロード履歴テーブル[コピー済区分]の更新でエラーが発生しました。" & vbCrLf & "処理を終了します。" & vbCrLf & vbCrLf & " Code=" & CStr(Sagyouyo) & vbCrLf & " Reason=" & strMSG, MsgBoxStyle.Critical, Me.Text)
				End
			End If

			'--------------------------------------------------------------------------------
			' ○ 指定されたフォルダに更新プログラムを保存しました。
			'   保存した更新プログラムでインストール作業を行ってください。
			'--------------------------------------------------------------------------------
			' * フォーム選択のコントロールを解除
			Me.Enabled = True
			'実行ボタンを解除
			cmdGoRun.Enabled = True

			'完了通知
			MsgBox("指定されたフォルダに更新プログラムを保存しました。" & vbCrLf & "保存した更新プログラムでインストール作業を行ってください。", MsgBoxStyle.Information, Me.Text)

			' 終了
			Me.Close()

		Catch ex As Exception
			'初期処理
			Me.Enabled = True
			' Restores the controls disabled before the copy so that the user can retry after any
			' unexpected error.
			cmdGoRun.Enabled = True
			strMSG = "更新プログラム保存処理(cmdGoRun_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description
			MsgBox(strMSG, MsgBoxStyle.Critical, Me.Text)
		End Try

	End Sub
End Class
