Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' 送受信ログ表示。メール送受信(NAAG40/NAAG42/NAAG43)が追記する System\Log\Log_yyyyMMdd.txt を
''' 日付ごとに選んで表示する（新しい日付が先頭、当日分があれば当日を表示）。
''' </summary>
Friend Class NAAG41
	Inherits System.Windows.Forms.Form

	'一覧に対応するログファイル名
	Private m_strLogFile As New System.Collections.Generic.List(Of String)

	Private Sub NAAG41_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo NAAG41_Load_Err

		Dim strFile As String
		Dim i As Integer

		'----- ログファイルの一覧 -----
		strFile = Dir(My.Application.Info.DirectoryPath & NAA_SYS_LOG & "Log_*.txt")
		' Dir with a pattern starts a listing, and each Dir() without an argument below returns
		' the next match. The loop ends when Dir returns an empty string, which compares equal to
		' Nothing.
		Do Until strFile = Nothing
			'Log_yyyyMMdd.txt のみ
			If Len(strFile) = 16 Then
				' Only names of exactly 16 characters are kept: "Log_" (4) + yyyyMMdd (8) + ".txt"
				' (4). Any other file matching Log_*.txt is skipped.
				m_strLogFile.Add(strFile)
			End If
			strFile = Dir()
		Loop
		' Because yyyyMMdd sorts as plain text in date order, Sort followed by Reverse puts the
		' newest file at index 0.
		m_strLogFile.Sort()
		m_strLogFile.Reverse()

		lstLogDate.Items.Clear()
		For i = 0 To m_strLogFile.Count - 1
			strFile = m_strLogFile(i)
			' Mid is 1-based, so characters 5-8 are the year, 9-10 the month and 11-12 the day,
			' and each name is shown as yyyy/MM/dd. The list index stays equal to the m_strLogFile
			' index, which the selection handler uses to find the file.
			lstLogDate.Items.Add(Mid(strFile, 5, 4) & "/" & Mid(strFile, 9, 2) & "/" & Mid(strFile, 11, 2))
		Next i

		'----- 当日分（なければ最新）を表示 -----
		If m_strLogFile.Count > 0 Then
			' IndexOf gives -1 when there is no file for today, and the next line then falls back
			' to index 0, the newest file.
			i = m_strLogFile.IndexOf("Log_" & Now.ToString("yyyyMMdd") & ".txt")
			If i < 0 Then i = 0
			' Setting SelectedIndex raises SelectedIndexChanged, which loads and shows the file.
			' With no files, nothing is selected and the text box stays empty.
			lstLogDate.SelectedIndex = i
		End If

		Exit Sub

NAAG41_Load_Err:
		MsgBox("NAAG41(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & VB.Err.Number & vbCrLf & " Reason=" & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)

	End Sub

	Private Sub lstLogDate_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstLogDate.SelectedIndexChanged
		On Error GoTo lstLogDate_Err

		Dim objFso As New Scripting.FileSystemObject
		Dim objTextStream As Object
		Dim strPath As String

		If lstLogDate.SelectedIndex < 0 Then Exit Sub

		'----- ログファイルの読込み -----
		strPath = My.Application.Info.DirectoryPath & NAA_SYS_LOG & m_strLogFile(lstLogDate.SelectedIndex)
		txtLog.Text = ""
		' An empty file is not opened, so the text box just stays blank.
		If FileLen(strPath) > 0 Then
			objTextStream = objFso.OpenTextFile(strPath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateUseDefault)
			txtLog.Text = objTextStream.ReadAll
			objTextStream.Close()
		End If
		' Moving the caret to the end and scrolling to it shows the last lines, which are the
		' entries appended most recently.
		txtLog.SelectionStart = Len(txtLog.Text)
		txtLog.ScrollToCaret()

		Exit Sub

lstLogDate_Err:
		MsgBox("送受信ログの読み込みでエラーが発生しました。" & vbCrLf & vbCrLf & " File=" & strPath & vbCrLf & " Code=" & VB.Err.Number & vbCrLf & " Reason=" & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)

	End Sub

	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		Me.Close()
	End Sub

End Class
