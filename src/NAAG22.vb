' Shows the form-error list. On load the form centres itself, builds a six-column list view, then
' reads CsvErr.txt from the g_StrFilePassCSVTXT folder one line at a time and adds a row for each
' comma-separated record. Any runtime error goes to one handler, which reports the error number
' and description, and the exit button closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class NAAG22
	Inherits System.Windows.Forms.Form
	
	Private Sub NAAG22_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo NAAG22_Load_Err
		
		'    フォームの表示位置を設定
		Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
		
		'----- ファイルの読込み -----
		'  ｴﾗｰﾘｽﾄﾌｧｲﾙを読み込み、リストビューにセットする
		
		Dim pLItem As System.Windows.Forms.ListViewItem
		Dim intFile As Short
		
		Dim strLine As String
		Dim strLines() As String
		
		Dim strFile As String
		Dim vntMsg As String
		
		'----- リストビューテーブルのカラムを設定 -----
		With lstListView
			
			'----- クリア -----
			.Items.Clear()
			.Columns.Clear()
			
			'----- 表示カラムの設定 -----
			.Columns.Add("", "", 0)
			.Columns.Add("", "ファイル名", 144)
			.Columns.Add("行番号", 80, System.Windows.Forms.HorizontalAlignment.Right)
			.Columns.Add("項目番号", 80, System.Windows.Forms.HorizontalAlignment.Right)
			.Columns.Add("", "ｴﾗｰｺｰﾄﾞ", 80)
			.Columns.Add("", "エラー内容", 400)
			
		End With
		
		'----- リストビューデータの読込み -----
		strFile = g_StrFilePassCSVTXT & "\CsvErr.txt"
		intFile = FreeFile
		FileOpen(intFile, strFile, OpenMode.Input)
		
		Do While Not EOF(intFile)
			
			'----- 行読込 -----
			strLine = LineInput(intFile)
			'----- デリミタ","で区切る -----
			strLines = Split(strLine, ",")
			' A line is accepted only when it splits into exactly five fields; "a,1,2,E1,x,y"
			' gives UBound 5, shows a message instead of a row, and reading continues.
			If UBound(strLines) <> 4 Then
				vntMsg = "様式エラーファイル(CsvErr.txt)の形式が誤っています。" & vbCrLf & vbCrLf & " File=" & strFile
				MsgBox(vntMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
				
			Else
				
				'----- リストビュー書込 -----
				' ファイル名
				pLItem = lstListView.Items.Add("")
				With pLItem
					' A new item has only sub-item 0, so each Else branch inserts at the next
					' index; the five steps must run in order from 1 to 5 so each index is valid
					' when it is used.
					If .SubItems.Count > 1 Then
						.SubItems.Item(1).Text = strLines(0)
					Else
						.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strLines(0)))
					End If
					' 行番号
					If .SubItems.Count > 2 Then
						.SubItems.Item(2).Text = strLines(1)
					Else
						.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strLines(1)))
					End If
					' 項目番号
					If .SubItems.Count > 3 Then
						.SubItems.Item(3).Text = strLines(2)
					Else
						.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strLines(2)))
					End If
					' エラーコード
					If .SubItems.Count > 4 Then
						.SubItems.Item(4).Text = strLines(3)
					Else
						.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strLines(3)))
					End If
					' エラー内容
					If .SubItems.Count > 5 Then
						.SubItems.Item(5).Text = strLines(4)
					Else
						.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strLines(4)))
					End If
				End With
				pLItem = Nothing
			End If
			
		Loop 
		
		FileClose(intFile)
		
		Exit Sub
		
NAAG22_Load_Err: 
		vntMsg = "NAAG22(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & VB.Err.Number & vbCrLf & " Reason=" & Err.Description
		MsgBox(vntMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
		
	End Sub
	
	Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		Me.Close()
	End Sub
End Class
