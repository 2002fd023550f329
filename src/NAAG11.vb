' Builds a cancellation mail for a record chosen in NAAG00's list and registers it in the
' transmission table. Load copies the number to cancel from the selected row. The first activation
' obtains a new number through NAAP01_KakuNo_Get. The Run button then writes a mail folder of
' small text files, calls NAAP01_KakuNo_Let, and adds a table row through NAAP01_DensoTbl_Add. If
' a step fails after the folder exists, the folder is deleted, except when the table add fails
' with code -2.
Option Strict Off
Option Explicit On
Friend Class NAAG11
	Inherits System.Windows.Forms.Form
	'********************************************************************************
	'*  システム名        : 日医標準（自動）レセプトオンラインソフト
	'*  サブシステム名    : ネットワーク伝送
	'*
	'*  モジュール名      : データ取消しメール作成
	'*
	'*  create            : 2005/05/10
	'*  update            : 2008/06/17  (病院対応）
	'*                    : 11/06/11  マルチｳｨﾝﾄﾞｳ対応
	'*
	'********************************************************************************
	'モジュール変数
	Private m_lngActivateSW As Integer                 'Formロード処理回避フラグ

	'********************************************************************************
	'*  処理概要  : Form_Load
	'*  create    : 2005/05/10
	'********************************************************************************
	Private Sub NAAG11_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'計算
		Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		' Centres the form on the primary screen, e.g. a screen 1024 wide and a form 400 wide give
		' Left = (1024 - 400) / 2 = 312.
		Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)

		' Needs a focused item in NAAG00's list with at least four columns; the fourth column
		' becomes the number this mail cancels.
		txtDeleteNo.Text = NAAG00.lstListView.FocusedItem.SubItems(3).Text         '一覧選択ﾃﾞｰﾀの整理番号

		' Resetting the flag here makes the next Activated event allocate the new number exactly
		' once.
		m_lngActivateSW = 0
	End Sub

	'********************************************************************************
	'*  処理概要  : Activated
	'*  create    : 2005/05/10
	'********************************************************************************
	Private Sub NAAG11_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Dim w_blnRtn As Boolean
		Dim w_strKakuNo As String
		Dim w_lngErrNo As Integer
		Dim w_strErrDescription As String

		w_strKakuNo = ""
		w_strErrDescription = ""
		' Activated fires every time the form regains focus, for example after a message box
		' closes. Case 0 runs only on the first activation, and case 1 deliberately does nothing,
		' so no extra numbers are drawn.
		Select Case m_lngActivateSW
			Case 0
				m_lngActivateSW = 1

				'取消メールの場合はNAAG00(一覧表)で取消対象のデータが選択され
				'デジピタに何らかの値が入っていることが確認されている。
				'その上でNAA-Ddeteを通過してきているので、デジピタに入っている
				'前提条件で整理番号を発行する。
				w_blnRtn = NAAP01_KakuNo_Get(w_strKakuNo, w_lngErrNo, w_strErrDescription)

				'失敗した時の処理
				If w_blnRtn = False Then
					' If no number can be obtained, the error code and reason are shown and the
					' form closes before anything is written.
					MsgBox("管理番号テーブルでエラーが発生しました。" & vbCrLf _
						 & vbCrLf _
						 & " Code=" & CStr(w_lngErrNo) & vbCrLf _
						 & " Reason=" & w_strErrDescription, MsgBoxStyle.Critical, Me.Text)
					Close()
				Else
					' This number later names the mail folder and fills both number columns of the
					' table row.
					txtSeirNo.Text = w_strKakuNo
				End If

			Case 1
		End Select

	End Sub


	'********************************************************************************
	'*  処理概要  : 閉じるボタン
	'*  create    : 2005/05/10
	'********************************************************************************
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
        Close()
	End Sub

	'********************************************************************************
	'*  処理概要  : 実行ボタン
	'*  create    : 2005/05/10
	'********************************************************************************
	Private Sub cmdGoRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRun.Click
		'宣言
		Dim w_strMsg As String
        Dim w_strErrMsg As String

		Dim w_objFileSet As Object
		Dim w_blnRtn As Boolean
		Dim w_lngErrNo As Integer
		Dim w_strErrDescription As String

		' Every file and folder operation in the Run handler goes through this Scripting runtime
		' object.
		Dim w_objFS As New Scripting.FileSystemObject

		Dim w_strHEADER_IFAREABUF As String                                         'IFAREA
        Dim w_NAAG11MAILTBL As NAAP01.N0010MAILTBL
		Dim w_strDirectoryPath As String
		Dim w_strMailDataDiPath As String
        Dim w_dteDate As Date

        w_strErrMsg = ""

        On Error GoTo cmdGoRun_Click_Err
        ' Taken once, this stored time is used only for the row's processing date. date.txt and
        ' strTblDate each make their own Now call.
        w_dteDate = Now

		'文字列設定
		w_strDirectoryPath = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail"

		'取消メールフォルダ
		w_strMailDataDiPath = w_strDirectoryPath & "\S_" & txtSeirNo.Text

		' Path of the Files subfolder, with a trailing backslash. With directory C:\App, own
		' number X and new number 123, this is C:\App\System\MailData\X\S_Mail\S_123\Files\, and
		' creating it also creates S_123.
		w_strHEADER_IFAREABUF = w_strMailDataDiPath & "\Files\"

		'既に同一整理番号のフォルダがあった場合のエラー処理 
		On Error Resume Next

		' GetFolder raises an error when the folder is missing. Under Resume Next, Err.Number = 0
		' therefore means the number is already in use, and End then stops the whole application.
		w_objFS.GetFolder(w_strMailDataDiPath)
		If Err.Number = 0 Then
			'エラーにならない場合は既に整理番号が使用されている
			w_strMsg = "すでに同一整理番号のフォルダが存在します。" & Chr(13) & Chr(10) _
					 & Chr(13) & Chr(10) _
						   & "データベースとの整合性のため、伝送通信ソフトを終了します。"
            MsgBox(w_strMsg, MsgBoxStyle.Critical, Me.Text)
			End
		End If


        ' From here on, any runtime error jumps to cmdGoRun_Click_Err, which deletes the partly
        ' written folder.
        On Error GoTo cmdGoRun_Click_Err

		'作成を開始する場合、ボタンを押せないようにする
		Me.Enabled = False

		'ディレクトリ作成 注意　サブデレクトリも一緒に作成する
		w_blnRtn = MakeSureDirectoryPathExists(w_strHEADER_IFAREABUF)

		'失敗時の処理
		If w_blnRtn = False Then
			'あらかじめ終了する
			w_strErrMsg = "フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" & vbCrLf _
					& vbCrLf _
					& " Code=" & Err.LastDllError & vbCrLf _
					& " Reason=" _
							  & w_strHEADER_IFAREABUF & "フォルダが作成できません。"
            MsgBox(w_strErrMsg, MsgBoxStyle.Critical, Me.Text)
			' The form stays open after this failure, so it must be re-enabled.
			Me.Enabled = True
			Exit Sub
		End If

		'Subject.txt .
        w_objFileSet = w_objFS.CreateTextFile(w_strMailDataDiPath & "\Subject.txt", True, False)
        ' This subject must match strTblSubject set further down.
        w_objFileSet.WriteLine("Transmit DataDelete")
        w_objFileSet.Close()

		'from.txt
        w_objFileSet = w_objFS.CreateTextFile(w_strMailDataDiPath & "\from.txt", True, False)
        w_objFileSet.WriteLine(g_strUserID & "@" & g_strKDomain)
        w_objFileSet.Close()

		'to.txt
        w_objFileSet = w_objFS.CreateTextFile(w_strMailDataDiPath & "\to.txt", True, False)
        w_objFileSet.WriteLine(g_strKUserName & "@" & g_strKDomain)
        w_objFileSet.Close()

		'date.txt
        w_objFileSet = w_objFS.CreateTextFile(w_strMailDataDiPath & "\date.txt", True, False)
        ' The offset is the fixed text +0900 whatever the machine's time zone. InvariantInfo gives
        ' English day and month abbreviations in the pattern "ddd, dd MMM yyyy HH:mm:ss".
        w_objFileSet.WriteLine(System.DateTime.Now.ToString( _
        "ddd, dd MMM yyyy HH:mm:ss +0900", _
        System.Globalization.DateTimeFormatInfo.InvariantInfo))
        w_objFileSet.Close()

		'headerad.txt IFAREA: IFAREAヘッダ
        w_objFileSet = w_objFS.CreateTextFile(w_strMailDataDiPath & "\headerad.txt", True, False)
        ' The value is characters 2 to 11 of the user ID plus the new number, a comma, then the
        ' same characters plus the number to cancel. With user ID A1234567890Z, new number 0005
        ' and cancel number 0003, this gives 12345678900005,12345678900003.
        w_objFileSet.WriteLine("X-IFArea: " & Mid(g_strUserID, 2, 10) & txtSeirNo.Text _
 & "," & Mid(g_strUserID, 2, 10) & txtDeleteNo.Text)
        w_objFileSet.Close()

		'body.txt body.txtはＯＲＣＡメールからは必ず送られる
        w_objFileSet = w_objFS.CreateTextFile(w_strMailDataDiPath & "\body.txt", True, False)
        ' The body is a single empty line, because the mail carries no text of its own.
        w_objFileSet.WriteLine("")
        w_objFileSet.Close()

		'管理番号テーブルの廃止に伴い
		'INSERT前にNAAP01_KakuNo_Letの実行が必要となった。
		w_blnRtn = NAAP01_KakuNo_Let(1, w_lngErrNo, w_strErrDescription)

		'失敗した時の処理
		If w_blnRtn = False Then
			' The folder is removed and the form closes, so a new attempt reopens the form and
			' draws a fresh number.
			w_strMsg = "整理番号テーブルが更新できません。" & vbCrLf _
					 & "再度、取消ﾒｰﾙ登録を行って下さい。" & vbCrLf _
					 & " Code=" & CStr(w_lngErrNo) & vbCrLf _
					 & " Reason=" & w_strErrDescription

			MsgBox(w_strMsg, MsgBoxStyle.Critical, Me.Text)

			'スクリプティングオブジェクトのFOLDERを削除
			w_objFS.DeleteFolder(w_strMailDataDiPath, True)

			Me.Close()
			Exit Sub
		End If

		'整理部追加
		w_NAAG11MAILTBL.strTblKakuNo = txtSeirNo.Text                                           '管理番号
		w_NAAG11MAILTBL.strTblSeirNo = txtSeirNo.Text                                           '整理番号
		w_NAAG11MAILTBL.dteTblSrDate = w_dteDate                                                '処理日時
		w_NAAG11MAILTBL.strTblDenbnSbt = "22"                                                   '電文種別
		w_NAAG11MAILTBL.strTblDeleteNo = txtDeleteNo.Text                                       '取消対象整理番号
		w_NAAG11MAILTBL.strTblAnserKbn = "1"                                                    '応答区分
		w_NAAG11MAILTBL.strTblNewMailKbn = "●"                                                  '新着
		w_NAAG11MAILTBL.strTblSubject = "Transmit DataDelete"                                         '件名
		w_NAAG11MAILTBL.strTblParameter = " "                                                   'パラメータ--
        w_NAAG11MAILTBL.strTblDate = System.DateTime.Now.ToString( _
        "ddd, dd MMM yyyy HH:mm:ss +0900", _
        System.Globalization.DateTimeFormatInfo.InvariantInfo)
		w_NAAG11MAILTBL.strTblFrom = g_strUserID & "@" & g_strKDomain                           'From
		w_NAAG11MAILTBL.strTblTo = g_strKUserName & "@" & g_strKDomain                          'To
		' Mid keeps at most the first 40 characters of the remark.
		w_NAAG11MAILTBL.strTblTextSubject = Mid(txtTextSubject.Text, 1, 40)                     '備考･1
		w_NAAG11MAILTBL.strTblText = txtText.Text                                               '備考･２
		' No attachments are written, so the count is zero and the directory name is empty.
		w_NAAG11MAILTBL.lngTblFileNum = 0                                                       '添付ファイル数
		w_NAAG11MAILTBL.strTblAddFileNm = ""                                                    'ディレクトリ名
		w_NAAG11MAILTBL.strTblDataSbt = ""                                                      'データ種別
		w_NAAG11MAILTBL.strTblNGErrorCD = ""                                                    'ＮＧエラーＣＤ
		w_NAAG11MAILTBL.strTblSinsaYM = ""                                                      '審査年月
		w_NAAG11MAILTBL.lngTblSinsaFileNum = 0                                                  '審査年月添付ファイル数
		w_NAAG11MAILTBL.strTblIFContactURL = ""                                                 'ＩＦ契約者のURL

        'データベース書き込みエラーの処理
        w_blnRtn = NAAP01_DensoTbl_Add(w_NAAG11MAILTBL, w_lngErrNo, w_strErrDescription)
        If w_blnRtn = False Then
            w_strMsg = "取消メール作成でデータベース書き込みエラーが発生しました。" & Chr(13) & Chr(10) _
                     & "再度、データ作成を実行して下さい。" & Chr(13) & Chr(10) _
                     & Chr(13) & Chr(10) _
                     & " Code=" & w_lngErrNo & Chr(13) & Chr(10) _
                     & " Reason=" & w_strErrDescription

            MsgBox(w_strMsg, MsgBoxStyle.Critical, Me.Text)

            '２重登録以外の時には、スクリプティングオブジェクトのFOLDERを削除
            If w_lngErrNo <> -2 Then
                w_objFS.DeleteFolder(w_strMailDataDiPath, True)
            End If

            ' The form stays open and enabled after a table failure so the user can run it again.
            Me.Enabled = True
            Exit Sub
        End If

		Me.Enabled = True
        ' On success the form closes. The folder and the table row are left in place.
        Close()
        Exit Sub

' Reached through On Error GoTo for any unexpected runtime error after the existence check; the
' form is re-enabled and the error code and description are shown.
cmdGoRun_Click_Err:
		Me.Enabled = True

        w_strErrMsg = "NAAG11(cmdGoRun_Click_Err)でエラーが発生しました。" & vbCrLf _
             & vbCrLf _
             & " Code=" & Err.Number & vbCrLf _
             & " Reason=" & Err.Description

        MsgBox(w_strErrMsg, MsgBoxStyle.Critical, Me.Text)

        ' The folder may not exist yet, so Resume Next keeps a failed delete from raising another
        ' error inside the handler.
        On Error Resume Next
        w_objFS.DeleteFolder(w_strMailDataDiPath, True)

        End Sub
End Class
