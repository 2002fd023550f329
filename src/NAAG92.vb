' Shows the message-type rows already stored in a database table and proposes new ones read from
' an INI file. On load, DenbSbt_Get fills the upper list from the table and leaves the highest
' stored code in m_DenbSbt_Last_Code, and then the lower list gets the same eight-column layout.
' The read-data button depends on that order, because it starts from m_DenbSbt_Last_Code and gives
' each INI definition the next two-character code. The code shown only reads from the database and
' never writes to it.
Option Strict Off
Option Explicit On


Imports ADODB
Friend Class NAAG92
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Highest code read from the database. Each settings read advances a local copy once per
	''' definition. It stays empty when no rows exist, and the settings read then starts at the
	''' bottom of the range.
	''' </summary>
	Dim m_DenbSbt_Last_Code As String
	
	''' <summary>
	''' Rebuilds the upper list from scratch, clearing its columns and rows first, so calling it
	''' again does not duplicate rows.
	''' </summary>
	Private Sub DenbSbt_Get()
		On Error GoTo DB_ERR
		
		Dim rs As Recordset
		Dim SortKey As String
		Dim RetStr As String
		Dim ListRecord As Short
		Dim SQL As String
		Dim NewItem As System.Windows.Forms.ListViewItem
        With lstListView
            .Items.Clear()
            .Columns.Clear()
            ' The first column has zero width, so the running row number in each item's text stays
            ' hidden and the visible data starts at sub-item 1.
            .Columns.Add("", "", 0)
            .Columns.Add("", "電文種別", 18)
            .Columns.Add("", "電文種別名", 100)
            .Columns.Add("", "Subject", 130)
            .Columns.Add("", "パラメータ", 70)
            .Columns.Add("", "メール作成区分", 30)
            .Columns.Add("", "到達確認電文有無区分", 42)
            .Columns.Add("", "添付可能ファイル数", 40)
        End With
        rs = New Recordset
		' Only codes from '31' to '3z' by string comparison are read, which is the range the
		' generator in cmdReadData works within. The ascending order makes the last row's code the
		' highest.
		SQL = "SELECT * FROM N1020_DENBSBTTBL WHERE N1020_DENBNSBT BETWEEN '31' AND '3z' ORDER BY N1020_DENBNSBT ASC;"
		rs.Open(SQL, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
		' With no rows the field is left untouched, so on a freshly loaded form it is still
		' Nothing, which compares equal to "" and makes the next read start at "31".
		If rs.EOF = True Then
			rs.Close()
			Exit Sub
		End If
		
		Do While Not rs.EOF
			ListRecord = ListRecord + 1
			NewItem = lstListView.Items.Add(ListRecord)
			With NewItem
				' A new item holds only its own text as sub-item 0, so the Insert branch is the
				' one taken here. Each branch turns a null column into an empty string.
				If .SubItems.Count > 1 Then
					.SubItems(1).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNSBT").Value), "", rs.Fields("N1020_DENBNSBT").Value)
				Else
					.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNSBT").Value), "", rs.Fields("N1020_DENBNSBT").Value)))
				End If
				If .SubItems.Count > 2 Then
					.SubItems(2).Text = IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)
				Else
					.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_DENBNNM").Value), "", rs.Fields("N1020_DENBNNM").Value)))
				End If
				If .SubItems.Count > 3 Then
					.SubItems(3).Text = IIf(IsDBNull(rs.Fields("N1020_SUBJECT").Value), "", rs.Fields("N1020_SUBJECT").Value)
				Else
					.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_SUBJECT").Value), "", rs.Fields("N1020_SUBJECT").Value)))
				End If
				If .SubItems.Count > 4 Then
					.SubItems(4).Text = IIf(IsDBNull(rs.Fields("N1020_PARAMETER").Value), "", rs.Fields("N1020_PARAMETER").Value)
				Else
					.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_PARAMETER").Value), "", rs.Fields("N1020_PARAMETER").Value)))
				End If
				If .SubItems.Count > 5 Then
					.SubItems(5).Text = IIf(IsDBNull(rs.Fields("N1020_MAILKBN").Value), "", rs.Fields("N1020_MAILKBN").Value)
				Else
					.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_MAILKBN").Value), "", rs.Fields("N1020_MAILKBN").Value)))
				End If
				If .SubItems.Count > 6 Then
					.SubItems(6).Text = IIf(IsDBNull(rs.Fields("N1020_ACCKBN").Value), "", rs.Fields("N1020_ACCKBN").Value)
				Else
					.SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_ACCKBN").Value), "", rs.Fields("N1020_ACCKBN").Value)))
				End If
				If .SubItems.Count > 7 Then
					.SubItems(7).Text = IIf(IsDBNull(rs.Fields("N1020_TEMPFILE").Value), "", rs.Fields("N1020_TEMPFILE").Value)
				Else
					.SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(IsDBNull(rs.Fields("N1020_TEMPFILE").Value), "", rs.Fields("N1020_TEMPFILE").Value)))
				End If
			End With
			' Overwritten on every row, so after the loop it holds the last and therefore highest
			' code. A null code in the final row would leave it empty.
			m_DenbSbt_Last_Code = IIf(IsDBNull(rs.Fields("N1020_DENBNSBT").Value), "", rs.Fields("N1020_DENBNSBT").Value)
			rs.MoveNext()
		Loop 
		
		rs.Close()
		Exit Sub
		
' Any error ends the load with a message, and rows already added stay in the list.
DB_ERR: 
		' The recordset is closed only when it exists and is still open, so a failure inside Open
		' does not raise a second error here.
		If rs IsNot Nothing AndAlso rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
		MsgBox(Err.Description, , Me.Text)
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub
	
	''' <summary>
	''' Fills the lower list with up to ten definitions from sections Nobori_DenbSbt_1 to
	''' Nobori_DenbSbt_10 of a fixed INI file. Each definition gets a proposed code that continues
	''' after the highest stored code.
	''' </summary>
	Private Sub cmdReadData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadData.Click
		Dim NewItem As System.Windows.Forms.ListViewItem
		Dim Index As Short
		' One 512-character buffer is reused for every key, and each call overwrites it, so its
		' value is taken with ToString right after each call.
		Dim VBIniRetStr As New System.Text.StringBuilder(512)
		Dim DenbSbt_Subject As String
		Dim DenbSbt_SubjectName As String
		Dim DenbSbt_Parameter As String
		Dim DenbSbt_MailMake As String
		Dim DenbSbt_Accept As String
		Dim DenbSbt_TempFile As String
		Dim GlobalIniFile As String
		Dim IniHeading As String
		Dim NewDenbSbtCode As String
		Dim LastCode As String
		On Error GoTo DB_ERR
		NewDenbSbtCode = ""
		' A local copy is advanced instead of the field, so the field keeps the database's highest
		' code between reads.
		LastCode = m_DenbSbt_Last_Code
		GlobalIniFile = "C:\PELTANO\PELTANO\NoboriDenbSbt.ini"
		
		' Each read numbers from m_DenbSbt_Last_Code, so reading again assigns the same codes as
		' the previous read.
		lstListAddView.Items.Clear()
		
		For Index = 1 To 10
			IniHeading = "Nobori_DenbSbt_" & CStr(Index)
			GetPrivateProfileString(IniHeading, "DenbSbtSubject", "", VBIniRetStr, 512, GlobalIniFile)
			DenbSbt_Subject = VBIniRetStr.ToString
			' A missing or empty subject ends the whole read, not just this section, so sections
			' after a gap are never read, while rows already added stay.
			If DenbSbt_Subject = "" Then
				Exit Sub
			End If
			
			GetPrivateProfileString(IniHeading, "DenbSbtSubjectName", "", VBIniRetStr, 512, GlobalIniFile)
			DenbSbt_SubjectName = VBIniRetStr.ToString
			
			GetPrivateProfileString(IniHeading, "DenbSbtParameter", "", VBIniRetStr, 512, GlobalIniFile)
			DenbSbt_Parameter = VBIniRetStr.ToString
			
			GetPrivateProfileString(IniHeading, "DenbSbtMailMake", "", VBIniRetStr, 512, GlobalIniFile)
			DenbSbt_MailMake = VBIniRetStr.ToString
			
			GetPrivateProfileString(IniHeading, "DenbSbtAccept", "", VBIniRetStr, 512, GlobalIniFile)
			DenbSbt_Accept = VBIniRetStr.ToString
			
			GetPrivateProfileString(IniHeading, "DenbSbtTempFile", "", VBIniRetStr, 512, GlobalIniFile)
			DenbSbt_TempFile = VBIniRetStr.ToString
			
			' Only the second character of the code advances. '9' (57) rolls over to 'a', 'z'
			' (122) means the range is full, and anything else steps to the next character, so
			' "35" becomes "36" and "39" becomes "3a". On the full-range branch the read ends.
			' An empty last code starts at the bottom of the range.
			If LastCode = "" Then
				NewDenbSbtCode = "31"
			ElseIf Asc(Mid(LastCode, 2)) = 57 Then
				NewDenbSbtCode = "3a"
			Else
				If Asc(Mid(LastCode, 2)) = 122 Then
					' When the last code is "3z" the read stops with this message, even before the
					' first definition is added, and rows already added stay.
					MsgBox("コード設定領域がありません", , Me.Text)
					Exit Sub
				Else
					NewDenbSbtCode = "3" & Chr(Asc(Mid(LastCode, 2)) + 1)
				End If
			End If
			' Carrying the new code forward makes the next definition in this loop take the
			' following code.
			LastCode = NewDenbSbtCode
			
			' The row text is the section number, shown in the hidden first column.
			NewItem = lstListAddView.Items.Add(CStr(Index))
			With NewItem
				If .SubItems.Count > 1 Then
					.SubItems(1).Text = NewDenbSbtCode
				Else
					.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, NewDenbSbtCode))
				End If
				If .SubItems.Count > 2 Then
					.SubItems(2).Text = DenbSbt_SubjectName
				Else
					.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, DenbSbt_SubjectName))
				End If
				If .SubItems.Count > 3 Then
					.SubItems(3).Text = DenbSbt_Subject
				Else
					.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, DenbSbt_Subject))
				End If
				If .SubItems.Count > 4 Then
					.SubItems(4).Text = DenbSbt_Parameter
				Else
					.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, DenbSbt_Parameter))
				End If
				If .SubItems.Count > 5 Then
					.SubItems(5).Text = DenbSbt_MailMake
				Else
					.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, DenbSbt_MailMake))
				End If
				If .SubItems.Count > 6 Then
					.SubItems(6).Text = DenbSbt_Accept
				Else
					.SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, DenbSbt_Accept))
				End If
				If .SubItems.Count > 7 Then
					.SubItems(7).Text = DenbSbt_TempFile
				Else
					.SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, DenbSbt_TempFile))
				End If
			End With
		Next Index
		Exit Sub
		
' Any error ends the read silently with no message, and rows already added stay in the list.
DB_ERR: 
	End Sub
	
	
	''' <summary>
	''' The database load runs before the lower list's columns are set. That column setup happens
	''' only here, so the read button relies on the form having loaded.
	''' </summary>
	Private Sub NAAG92_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		DenbSbt_Get()

        ' Uses the same eight columns as the upper list so that each proposed row lines up with
        ' the stored rows.
        With lstListAddView
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("", "", 0)
            .Columns.Add("", "電文種別", 18)
            .Columns.Add("", "電文種別名", 100)
            .Columns.Add("", "Subject", 130)
            .Columns.Add("", "パラメータ", 70)
            .Columns.Add("", "メール作成区分", 30)
            .Columns.Add("", "到達確認電文有無区分", 42)
            .Columns.Add("", "添付可能ファイル数", 40)
        End With
    End Sub
End Class
