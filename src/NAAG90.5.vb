' Handles tab changes on the NAAG90 form and writes option settings to an INI file. When the
' selected tab changes, the handler shows the matching frame and records the chosen tab in
' g_intSystemSelected. It then rebuilds lstListView from g_UserIdTbl, keeping only the entries
' whose user ID starts with the letters tied to that tab. NAAG90_WriteIni writes three settings,
' in a fixed order, to the "Option InformationN" section. It copies each setting into its global
' only after that write has succeeded.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Friend Class NAAG90
	Inherits System.Windows.Forms.Form

#Region "変数"
	'---<<ｿｰﾄｸﾗｽ>>---------------------------------------------------------------------------------------

#End Region

#Region "コントロール"
#End Region

#Region "TabControl_SelectedIndexChanged"
	Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
		' On any runtime error, control jumps to the label at the end of the handler, which shows
		' a message box and then ends the whole application.
		On Error GoTo TabControl1_SelectedIndexChanged_Error
		''TabControlの選択状態によってそれぞれの表示・非表示を切り替える

		If TabControl1.SelectedIndex = m_tabIndex + 0 Then '##NAA
			Frame6.Visible = False
			Frame5.Visible = False
			Frame4.Visible = False
			Frame3.Visible = False
			Frame1.Visible = True
			g_intSystemSelected = 0

		ElseIf TabControl1.SelectedIndex = m_tabIndex + 1 Then
			Frame6.Visible = False
			Frame5.Visible = False
			Frame4.Visible = False
			Frame1.Visible = False
			Frame3.Visible = True
			g_intSystemSelected = 1

		ElseIf TabControl1.SelectedIndex = m_tabIndex + 3 Then
			Frame6.Visible = False
			Frame4.Visible = False
			Frame3.Visible = False
			Frame1.Visible = False
			Frame5.Visible = True
			g_intSystemSelected = 3

		ElseIf TabControl1.SelectedIndex = m_tabIndex + 4 Then
			Frame5.Visible = False
			Frame4.Visible = False
			Frame3.Visible = False
			Frame1.Visible = False
			Frame6.Visible = True
			g_intSystemSelected = 4

		Else
			Frame6.Visible = False
			Frame5.Visible = False
			Frame3.Visible = False
			Frame1.Visible = False
			Frame4.Visible = True
			g_intSystemSelected = 2
		End If

		' The list is cleared before the empty-table check, so an empty table leaves the list
		' blank rather than showing the previous tab's rows.
		lstListView.Items.Clear()

		''UserIDテーブルが空の場合は一覧の作成を行わない（バグコール９２）
		If g_UserIdTbl(0).strTblUserID = Nothing Then
			' The VB = operator treats Nothing and "" as equal, so an empty first user ID also
			' stops here.
			Return
		End If

		Dim i As Integer
		' The setter of ListViewItemSorter triggers a sort, so the sorter is detached while rows
		' are added. Reassigning it at the end sorts the finished list once.
		lstListView.ListViewItemSorter = Nothing
		Dim objListItem As ListViewItem     'ListViewアイテム
		For i = 0 To UBound(g_UserIdTbl)
			Dim strConnType As String = ""

			'接続単位の表示（０はISDN回線）
			If g_UserIdTbl(i).strConnType = "0" Or String.IsNullOrEmpty(g_UserIdTbl(i).strConnType) Then
				strConnType = "ＩＳＤＮ(" & g_UserIdTbl(i).strTblEntryName & ")"
			Else
				strConnType = "高速回線"
			End If
			If TabControl1.SelectedIndex = m_tabIndex + 0 Then '##NAA
				' Only the first character of the user ID selects rows. This branch takes K, H, F
				' or J, the next branch S or T, then A, then B or C, and the Else branch N. An ID
				' starting with any other letter appears on no tab.
				If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "K" Or _
				   Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "H" Or _
				   Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "F" Or _
				   Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "J" Then                  '##NAA

					' With Option Strict Off, the index i becomes the item's text, so column 0
					' holds the table position; for example, i = 3 shows "3".
					objListItem = Me.lstListView.Items.Add(i)
					With objListItem
						' A fresh item has a single subitem, so the Insert branches run. Column 1
						' gets the user ID and column 2 the connection text.
						If .SubItems.Count > 1 Then
							.SubItems(1).Text = g_UserIdTbl(i).strTblUserID
						Else
							.SubItems.Insert(1, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, g_UserIdTbl(i).strTblUserID))
						End If
						If .SubItems.Count > 2 Then
							.SubItems(2).Text = strConnType
						Else
							.SubItems.Insert(2, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strConnType))
						End If
					End With
					objListItem = Nothing
				End If
			ElseIf TabControl1.SelectedIndex = m_tabIndex + 1 Then
				If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "S" Or
				   Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "T" Then

					objListItem = Me.lstListView.Items.Add(i)
					With objListItem
						If .SubItems.Count > 1 Then
							.SubItems(1).Text = g_UserIdTbl(i).strTblUserID
						Else
							.SubItems.Insert(1, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, g_UserIdTbl(i).strTblUserID))
						End If
						If .SubItems.Count > 2 Then
							.SubItems(2).Text = strConnType
						Else
							.SubItems.Insert(2, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strConnType))
						End If
					End With
					objListItem = Nothing
				End If
			ElseIf TabControl1.SelectedIndex = m_tabIndex + 3 Then
				If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "A" Then

					objListItem = Me.lstListView.Items.Add(i)
					With objListItem
						If .SubItems.Count > 1 Then
							.SubItems(1).Text = g_UserIdTbl(i).strTblUserID
						Else
							.SubItems.Insert(1, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, g_UserIdTbl(i).strTblUserID))
						End If
						If .SubItems.Count > 2 Then
							.SubItems(2).Text = strConnType
						Else
							.SubItems.Insert(2, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strConnType))
						End If
					End With
					objListItem = Nothing
				End If
			ElseIf TabControl1.SelectedIndex = m_tabIndex + 4 Then
				If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "B" OrElse Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "C" Then
					objListItem = Me.lstListView.Items.Add(i)
					With objListItem
						If .SubItems.Count > 1 Then
							.SubItems(1).Text = g_UserIdTbl(i).strTblUserID
						Else
							.SubItems.Insert(1,
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, g_UserIdTbl(i).strTblUserID))
						End If
						If .SubItems.Count > 2 Then
							.SubItems(2).Text = strConnType
						Else
							.SubItems.Insert(2,
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strConnType))
						End If
					End With
					objListItem = Nothing
				End If
			Else
				If Mid(g_UserIdTbl(i).strTblUserID, 1, 1) = "N" Then

					objListItem = Me.lstListView.Items.Add(i)
					With objListItem
						If .SubItems.Count > 1 Then
							.SubItems(1).Text = g_UserIdTbl(i).strTblUserID
						Else
							.SubItems.Insert(1, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, g_UserIdTbl(i).strTblUserID))
						End If
						If .SubItems.Count > 2 Then
							.SubItems(2).Text = strConnType
						Else
							.SubItems.Insert(2, _
								New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strConnType))
						End If
					End With
					objListItem = Nothing
				End If
			End If
		Next i

		lstListView.ListViewItemSorter = lvwColumnSorter

		' When nothing is focused and at least one row exists, the first row gets focus.
		If lstListView.FocusedItem Is Nothing And lstListView.Items.Count > 0 Then
			lstListView.Items(0).Focused = True
		End If


		Exit Sub

TabControl1_SelectedIndexChanged_Error:
		Dim strErrMsg As String
		strErrMsg = "NAAG90(tabStrip_Click)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & CStr(Err.Number) & vbCrLf & " Reason=" & Err.Description
		MsgBox(strErrMsg, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, Me.Text)
		End
	End Sub
#End Region

#Region "Functions"
	''--------------------------------------------------------------------------------
	''機能：INIファイルへの書き込み
	''返値：True  = 成功
	''　　：False = 失敗

	Public Function NAAG90_WriteIni(ByVal strIniFile As String _
									, ByRef lngErrCode As Integer _
									, ByRef strErrMsg As String) As Boolean

		Try
			Dim lngRtn As Integer

			'受付チェックを実施有無を更新
			lngRtn = WritePrivateProfileString("Option InformationN", "UkeiSW", chkUkeiSW.CheckState, strIniFile) ''日本語対応

			' A failure returns at once, so any setting written before it stays in the file and
			' later settings are not attempted.
			If lngRtn = 0 Then
				lngErrCode = Err.LastDllError
				strErrMsg = "特別徴収における受付チェックを実施有無の更新に失敗しました"
				Return False
			Else
				g_lngUkeiSW = chkUkeiSW.CheckState
			End If

			'エラーリスト出力件数の更新
			lngRtn = WritePrivateProfileString("Option InformationN", "ListCount", txtErrListCnt.Text, strIniFile) ''日本語対応

			If lngRtn = 0 Then
				lngErrCode = Err.LastDllError
				strErrMsg = "特別徴収におけるエラーリスト出力件数の更新に失敗しました"
				Return False
			Else
				' CInt runs only after the text has been written. Non-numeric text therefore
				' reaches the INI file, then throws, and ends in the Catch with the global
				' unchanged.
				g_lngListCount = CInt(txtErrListCnt.Text)
			End If
			'作成年月日の判定日数の更新
			lngRtn = WritePrivateProfileString("Option InformationN", "HanteiDate", txtHanteiDays.Text, strIniFile) ''日本語対応

			If lngRtn = 0 Then
				lngErrCode = Err.LastDllError
				strErrMsg = "特別徴収における作成年月日の判定日数の更新に失敗しました"
				Return False
			Else
				g_lngHanteiDate = CInt(txtHanteiDays.Text)
			End If

			'戻り値セット
			lngErrCode = 0
			' On success, the error outputs are reset so a caller sees code 0 and no message.
			strErrMsg = Nothing

			Return True

		Catch ex As Exception
			' Inside Catch, VB fills Err from the caught exception, so its number and description
			' are passed back.
			lngErrCode = Err.Number
			strErrMsg = Err.Description

			Return False
		End Try

	End Function

#End Region


End Class
