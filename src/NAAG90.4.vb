' Event handlers for a settings form that holds a set of folder-path text boxes and a list of user
' IDs. Each folder button copies its text box into a matching g_str global, opens a folder browser
' seeded with that text box's path, and writes the chosen folder back to the text box only when
' the user clicks OK. The add, edit and delete buttons set the shared g_lngNAAG91_SW switch to 1,
' 2 or 3 before showing NAAG91 modally, then dispose it. Delete first compares the focused row's
' ID against g_strOwnNo so the logged-in user cannot be removed. Clicking a column header re-sorts
' lstListView through lvwColumnSorter.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Friend Class NAAG90
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Lets the user pick the folder shown in txtInFileFolderS. The folder buttons below follow the
	''' same shape, each bound to its own text box, global and dialog caption.
	''' </summary>
	Private Sub cmdInFileFolderS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInFileFolderS.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		' Any runtime error in the steps below jumps to ErrorHandler, so the click event shows a
		' message box instead of raising an unhandled exception.
		On Error GoTo ErrorHandler
		
		' The global is refreshed from the text box before the dialog opens, so it holds the text
		' as it was before browsing. A folder picked on OK reaches only the text box in this
		' handler.
		g_strInFileFolderS = txtInFileFolderS.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strInFileFolderS & vbNullChar) 
		
		' The two-line caption names which folder is being chosen and appears as the dialog's
		' description text.
		MsgInf = "障害者総合支援用ＣＳＶファイル（入力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		' Seeding SelectedPath from the text box opens the dialog at the current folder. An empty
		' text box leaves the dialog at its default starting point.
		Cdlg.SelectedPath = txtInFileFolderS.Text 
		
		' Only OK writes back. Cancel or closing the dialog leaves the text box and its earlier
		' path unchanged.
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtInFileFolderS.Text = Cdlg.SelectedPath 
		End If 
		
		' Exit Sub keeps the normal path from running into the ErrorHandler label below.
		Exit Sub
		
ErrorHandler: 
		' The message names the form and the handler, then adds the error number and description.
		' It is shown as a critical box captioned with the form's title.
		MsgWrn = "NAAG90(cmdInFileFolderS_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow as the handler above, for the text box txtInFileFolderN and the global
	''' g_strInFileFolderN.
	''' </summary>
	Private Sub cmdInFileFolderN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInFileFolderN.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strInFileFolderN = txtInFileFolderN.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strInFileFolderN & vbNullChar) 
		
		MsgInf = "特別徴収用ＣＳＶファイル（入力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtInFileFolderN.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtInFileFolderN.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdInFileFolderN_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same folder-picker flow for the CSV output folder. g_strOutCsvFolder is synced from
	''' txtOutCsvFolder before the dialog opens.
	''' </summary>
	Private Sub cmdOutCsvFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutCsvFolder.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strOutCsvFolder = txtOutCsvFolder.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strOutCsvFolder & vbNullChar) 
		
		MsgInf = "ＣＳＶファイル（出力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtOutCsvFolder.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtOutCsvFolder.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdOutCsvFolder_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtKougakuFolder. Its parameters are named sender and e rather than
	''' eventSender and eventArgs, but the Handles binding works the same way.
	''' </summary>
	Private Sub cmdKougakuFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKougakuFolder.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strKougakuFolder = txtKougakuFolder.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strKougakuFolder & vbNullChar) 
		
		MsgInf = "高額合算（国保データ）解凍保存"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtKougakuFolder.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtKougakuFolder.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdKougakuFolder_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtKougakuFolderS and g_strKougakuFolderS.
	''' </summary>
	Private Sub cmdKougakuFolderS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKougakuFolderS.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strKougakuFolderS = txtKougakuFolderS.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strKougakuFolderS & vbNullChar) 
		
		MsgInf = "障害者総合支援用高額合算（国保データ）解凍保存"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtKougakuFolderS.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtKougakuFolderS.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdKougakuFolderS_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtOutFileFolderS. The global again gets the pre-dialog text, not the newly
	''' picked path.
	''' </summary>
	Private Sub cmdOutFileFolderS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFileFolderS.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strOutFileFolderS = txtOutFileFolderS.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strOutFileFolderS & vbNullChar) 
		
		MsgInf = "障害者総合支援用ＣＳＶファイル（出力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtOutFileFolderS.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtOutFileFolderS.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdOutFileFolderS_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtOutFileFolderN and g_strOutFileFolderN.
	''' </summary>
	Private Sub cmdOutFileFolderN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFileFolderN.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strOutFileFolderN = txtOutFileFolderN.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strOutFileFolderN & vbNullChar) 
		
		MsgInf = "特別徴収用ＣＳＶファイル（出力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtOutFileFolderN.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtOutFileFolderN.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdOutFileFolderN_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for the fixed-length input folder in txtInFixFolder.
	''' </summary>
	Private Sub cmdInFixFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInFixFolder.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strInFixFolder = txtInFixFolder.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strInFixFolder & vbNullChar) 
		
		MsgInf = "固定長ファイル（入力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtInFixFolder.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtInFixFolder.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdInFixFolder_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtInFixFolderS and g_strInFixFolderS.
	''' </summary>
	Private Sub cmdInFixFolderS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInFixFolderS.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strInFixFolderS = txtInFixFolderS.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strInFixFolderS & vbNullChar) 
		
		MsgInf = "自立支援固定長ファイル（入力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtInFixFolderS.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtInFixFolderS.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdInFixFolderS_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtInFixFolderN and g_strInFixFolderN.
	''' </summary>
	Private Sub cmdInFixFolderN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInFixFolderN.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strInFixFolderN = txtInFixFolderN.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strInFixFolderN & vbNullChar) 
		
		MsgInf = "特別徴収固定長ファイル（入力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtInFixFolderN.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtInFixFolderN.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdInFixFolderN_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for the fixed-length output folder in txtOutFixFolder.
	''' </summary>
	Private Sub cmdOutFixFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFixFolder.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strOutFixFolder = txtOutFixFolder.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strOutFixFolder & vbNullChar) 
		
		MsgInf = "固定長ファイル（出力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtOutFixFolder.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtOutFixFolder.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdOutFixFolder_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtOutFixFolderS and g_strOutFixFolderS.
	''' </summary>
	Private Sub cmdOutFixFolderS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFixFolderS.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strOutFixFolderS = txtOutFixFolderS.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strOutFixFolderS & vbNullChar) 
		
		MsgInf = "自立支援固定長ファイル（出力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtOutFixFolderS.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtOutFixFolderS.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdOutFixFolderS_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtOutFixFolderN and g_strOutFixFolderN.
	''' </summary>
	Private Sub cmdOutFixFolderN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutFixFolderN.Click

		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strOutFixFolderN = txtOutFixFolderN.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strOutFixFolderN & vbNullChar) 
		
		MsgInf = "特別徴収固定長ファイル（出力）"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtOutFixFolderN.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtOutFixFolderN.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdOutFixFolderN_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtKyufuFolder and g_strKyufuFolder.
	''' </summary>
	Private Sub cmdKyufuFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKyufuFolder.Click
		
		' A new dialog is created on every click, so no selection carries over between clicks
		' except through the text box.
		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strKyufuFolder = txtKyufuFolder.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strKyufuFolder & vbNullChar) 
		
		MsgInf = "給付実績"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtKyufuFolder.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtKyufuFolder.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdKyufuFolder_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtKyufuFolderS and g_strKyufuFolderS.
	''' </summary>
	Private Sub cmdKyufuFolderS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKyufuFolderS.Click
		
		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strKyufuFolderS = txtKyufuFolderS.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strKyufuFolderS & vbNullChar) 
		
		MsgInf = "自立支援給付実績"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtKyufuFolderS.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtKyufuFolderS.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdKyufuFolderS_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Same flow for txtKyufuFolderN and g_strKyufuFolderN.
	''' </summary>
	Private Sub cmdKyufuFolderN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKyufuFolderN.Click
		
		Dim Cdlg As New System.Windows.Forms.FolderBrowserDialog
		Dim Buffer As Byte()
		Dim MsgInf As String
		Dim MsgWrn As String
		
		On Error GoTo ErrorHandler
		
		g_strKyufuFolderN = txtKyufuFolderN.Text 
		
		Buffer = System.Text.Encoding.Unicode.GetBytes(g_strKyufuFolderN & vbNullChar) 
		
		MsgInf = "特別徴収給付実績"
		MsgInf = MsgInf & vbCrLf & "フォルダ参照ダイアログ"
		
		Cdlg.Description = MsgInf 
		Cdlg.SelectedPath = txtKyufuFolderN.Text 
		
		If Cdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			txtKyufuFolderN.Text = Cdlg.SelectedPath 
		End If 
		
		Exit Sub
		
ErrorHandler: 
		MsgWrn = "NAAG90(cmdKyufuFolderN_Click)でエラーが発生しました。" & vbCrLf & vbCrLf
		MsgWrn = MsgWrn & " Code=" & Err.Number & vbCrLf
		MsgWrn = MsgWrn & " Reason=" & Err.Description
		MsgBox(MsgWrn, MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	''' <summary>
	''' Opens NAAG91 in mode 1. Unlike edit and delete, it does not require the list to contain any
	''' rows.
	''' </summary>
	Private Sub cmdUserAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserAdd.Click

		' The shared switch is set before ShowDialog, so it is already in place when NAAG91 loads.
		' Edit uses 2 and delete uses 3.
		g_lngNAAG91_SW = 1
		
		NAAG91.ShowDialog()
		
		' A form shown with ShowDialog is not disposed when it closes. Disposing the default
		' instance makes the next NAAG91 reference create a fresh form with no leftover state.
		NAAG91.Dispose()
		
	End Sub
	
	Private Sub cmdUserEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserEdit.Click

		' Only an empty list is rejected here. A non-empty list passes this check even if no row
		' has been chosen.
		If lstListView.Items.Count = 0 Then
			MsgBox("修正対象のユーザＩＤがありません。" & vbCrLf & vbCrLf & "修正対象のユーザＩＤを選択し、[修正]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
		Else
			
			g_lngNAAG91_SW = 2
			
			NAAG91.ShowDialog()
			
			NAAG91.Dispose()
			
		End If 
		
	End Sub
	
	Private Sub cmdUserDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserDelete.Click

		Dim strUID As String
		
		' As in edit, an empty list stops the delete with an informational message before any row
		' is read.
		If lstListView.Items.Count = 0 Then
			MsgBox("削除対象のユーザＩＤがありません。" & vbCrLf & vbCrLf & "削除対象のユーザＩＤを選択し、[削除]を実行して下さい。", MsgBoxStyle.Information, Me.Text)
		Else
			
			' When m_blnUserID is True, the logged-in-user check is skipped and the delete dialog
			' opens directly.
			If m_blnUserID = False Then
				
				' Subitem 1 of the focused row holds the user ID. The focused row is the one with
				' keyboard focus, which can differ from the highlighted selection.
				strUID = lstListView.FocusedItem.SubItems(1).Text
				
				' For IDs that start with S, T, N, A, B or C, the login number is rebuilt as that
				' letter, then "000", then characters 6 to 11 of the ID. For example,
				' "S0000123456" gives "S000" & "123456" = "S000123456". If that equals g_strOwnNo,
				' the delete is blocked.
				If VB.Left(strUID, 1) = "S" Then
					If "S000" & Mid(strUID, 6, 6) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				ElseIf VB.Left(strUID, 1) = "T" Then 
					If "T000" & Mid(strUID, 6, 6) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				ElseIf VB.Left(strUID, 1) = "N" Then 
					If "N000" & Mid(strUID, 6, 6) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				ElseIf VB.Left(strUID, 1) = "A" Then 
					If "A000" & Mid(strUID, 6, 6) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				ElseIf VB.Left(strUID, 1) = "B" Then 
					If "B000" & Mid(strUID, 6, 6) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				ElseIf VB.Left(strUID, 1) = "C" Then 
					If "C000" & Mid(strUID, 6, 6) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				Else 
					' Any other first character is dropped and the next ten characters are
					' compared. For example, "X1234567890" gives "1234567890". Mid returns fewer
					' characters when the ID is shorter, so a short ID simply fails to match.
					If Mid(strUID, 2, 10) = g_strOwnNo Then
						MsgBox("現在ログインしているユーザーは削除できません。", MsgBoxStyle.Exclamation, Me.Text)
						Exit Sub
					End If 
				End If 
				
			End If 
			
			' This point is reached when the list is non-empty and the ID is not the logged-in
			' user's, or when the check was skipped.
			g_lngNAAG91_SW = 3
			
			NAAG91.ShowDialog()
			
			NAAG91.Dispose()
			
		End If 
		
	End Sub
	
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click

		' Closing the form runs its closing events, just as closing it from the title bar would.
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Closes the form the same way cmdExitEnd does. It has no Handles clause, so no control event
	''' is bound to it here.
	''' </summary>
	Private Sub NAAG90_cmdCancel_Click()

		Me.Close()
	End Sub
	
	Private Sub lstListView_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lstListView.ColumnClick
		
		' The column header for the clicked column is looked up from the event's column index.
		Dim ch As System.Windows.Forms.ColumnHeader = lstListView.Columns(eventArgs.Column)
		
		' Determine whether the column is the same as the last column clicked.
		If eventArgs.Column = lvwColumnSorter.SortColumn Then
			' Reverse the current sort direction for this column.
			If lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending Then
				lvwColumnSorter.Order = Windows.Forms.SortOrder.Descending
			Else
				' The Else covers both Descending and None, so a column whose order was never set
				' or was reset starts ascending.
				lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
			End If
		Else
			' Set the column number that is to be sorted; default to ascending.
			lvwColumnSorter.SortColumn = eventArgs.Column
			lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
		End If
		
		' Perform the sort with these new sort options.
		lstListView.Sort()
		
	End Sub
	
	''' <summary>
	''' This handler has an empty body and no Handles clause, so tab strip clicks trigger no action
	''' through it.
	''' </summary>
	Private Sub tabStrip_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

	End Sub
End Class
