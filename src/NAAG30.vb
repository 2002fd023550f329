'**********************************************************************************
'   機能      :  障害者総合支援エントリー機能作成済データ一覧のコントロール
'
'   引数      :　なし
'   戻り値    :　なし
'
'　 機能説明  :  障害者総合支援エントリー機能作成済データ一覧を行います。
'
'   備考      :  なし
'**********************************************************************************
Imports Microsoft.Win32
Imports System.IO                       'DirectoryInfo, FileInfo
Imports Dart.Mail
Imports Scripting                       ' FileSystemObject
Imports System.Text

''' <summary>
''' Lists the CSV files in the configured output folder whose control record can be read, and lets
''' the user delete them or turn each one into an outgoing mail folder plus a mail table row. Load
''' fills the list, and Shown warns when it is empty. The delete and make-mail handlers read the
''' selected rows back by fixed sub-item positions: 0 is the full path, 1 the result mark, 2 the
''' file name and 5 the data type. The make-mail handler first loads the telegram type settings into
''' m_StrDateDenbSbt through DateDenbnSBT_Set, which CreateCsvToMail needs for its size limit and
''' subject. It then calls CreateCsvToMail for each selected row and acts on the return code.
''' </summary>
Friend Class NAAG30
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Used only for the character code check in CreateCsvToMail.
  ''' </summary>
  Dim Qcb011 As New Qsec.QCB01
  '電文種別テーブル情報（0:テンポラリファイル最大値, 1:件名）
  Dim m_StrDateDenbSbt() As Object

  ''' ----------------------------------------------------------------------------------------------------------------------------------
  '''  関数名 : NAAG30_Load()
  '''  機能   : 障害者総合支援エントリー機能作成済データ一覧のロード
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  ''' <param name="eventArgs"></param>
  ''' <remarks></remarks>
  Private Sub NAAG30_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim strSrcPath As String        '検索パス
    Dim lngFileNum As Long          '取得ファイルの件数
    Dim strFileName As String       '取得ファイル名
    Dim strDataFileSize As String   '添付ファイルサイズ
    Dim strDataFileCreDate As String  '添付ファイル作成日時
    Dim intDataSbt As Integer       'データ種別
    Dim lvwX As ListViewItem
    Dim objDirInfo As DirectoryInfo
    Dim objFileInfo() As FileInfo
    Dim lngLoopCnt As Integer
    Dim strMessage As String = ""

    Dim strCSVDataFileName As String = ""      'エクセルファイルパス・ファイル名
    Dim strCSVDataSbt As String = ""           'データ種別
    Dim strCSVSinsaNF As String = ""           '審査年月ＮＦ
    Dim strCSVDataSbtName As String = ""       'データ種別名称

    ' Centres the form on the primary screen; the Double from the division is rounded when it is
    ' assigned to Left and Top.
    Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
    Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2

    ' Sets the first date and time; Timer1_Tick keeps both panels current afterwards.
    _sbStatusBar_Panel2.Text = System.DateTime.Now.ToString("yyyy/MM/dd")
    _sbStatusBar_Panel3.Text = System.DateTime.Now.ToString("HH:mm")

    ' From here on, any runtime error shows a message and ends Load, leaving whatever rows were
    ' already added.
    On Error GoTo NAAG30_Load_Err
    '参照パス表示
    frameSansyo.Text = "参照先　" + NAAP01.strCsvOutPath 'フォルダを開く場所固定

    'ファイルの一覧を表示するかもしれないので
    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

    ' The list is rebuilt from scratch on each load.
    Call lstListView.Items.Clear()

    With lstListView

      Call .Columns.Clear()
      ' The zero-width first column holds the full path, which cmdDelete_Click and
      ' cmdMakeMail_Click read back through SubItems(0).
      Call .Columns.Add("", "", 0)                                            'フルパス
      Call .Columns.Add("処理結果", 76, HorizontalAlignment.Center)           '処理結果
      Call .Columns.Add("", "ﾌｧｲﾙ名", 110)                                    'ファイル名
      Call .Columns.Add("", "作成日", 165)                                    '作成日時
      Call .Columns.Add("ﾌｧｲﾙｻｲｽﾞ  ", 93, HorizontalAlignment.Right)            'ファイルサイズ
      Call .Columns.Add("", "ﾃﾞｰﾀ種別", 78)                                   'ﾃﾞｰﾀ種別
      Call .Columns.Add("", "ﾃﾞｰﾀ種別名称", 286)                               'ﾃﾞｰﾀ種別名称
      Call .Columns.Add("", "処理対象年月", 110)                                '処理対象年月

    End With

    ' With no output path set, no files are read and the form is not cancelled, so Shown reports
    ' an empty list.
    If strCsvOutPath <> "" Then
      '指定フォルダのファイル一覧を表示

      objDirInfo = New DirectoryInfo(strCsvOutPath)

      'データファイル（csv）
      objFileInfo = objDirInfo.GetFiles("*.csv")

      '（取得ファイルの数だけ繰り返し）
      For lngLoopCnt = 0 To objFileInfo.Length - 1

        ' Grows the shared g_VersionTbl by one slot for every CSV file examined, whether or not a
        ' row is added for it.
        ReDim Preserve g_VersionTbl(lngLoopCnt)

        ' ControlRecordReadCsv fills the review month, data type and type name through its ByRef
        ' arguments; a file for which it returns False is left out of the list without a message.
        If NAAP01.ControlRecordReadCsv(objFileInfo(lngLoopCnt).FullName, strCSVSinsaNF, strCSVDataSbt, strCSVDataSbtName) = True Then

          'フルパス
          lvwX = lstListView.Items.Add("")

          ' Inserting at index 0 pushes the item's own blank text towards the end, so SubItems 0
          ' to 7 line up with the eight columns, and the item text becomes the full path.
          With lvwX
            '処理結果
            'ﾌｧｲﾙ名
            'ｻｲｽﾞ
            'ﾃﾞｰﾀ種別
            'ﾃﾞｰﾀ種別名称
            'クライアント

            Call .SubItems.Insert(0,
                                  New ListViewItem.ListViewSubItem(Nothing, objFileInfo(lngLoopCnt).FullName))                   'フルパス
            ' The result column starts blank; cmdMakeMail_Click sets it to ○ or ×, and both
            ' buttons refuse a selection that holds a ○ row.
            Call .SubItems.Insert(1,
                                  New ListViewItem.ListViewSubItem(Nothing, ""))                      '処理結果
            Call .SubItems.Insert(2,
                                  New ListViewItem.ListViewSubItem(Nothing, objFileInfo(lngLoopCnt).Name))                       'ファイル名
            Call .SubItems.Insert(3,
                                  New ListViewItem.ListViewSubItem(Nothing, CStr(objFileInfo(lngLoopCnt).CreationTime)))             '作成日時
            ' The pattern ends in 0, so a zero-byte file shows "0", and 1234567 bytes shows
            ' "1,234,567".
            Call .SubItems.Insert(4,
                                  New ListViewItem.ListViewSubItem(Nothing, Format(objFileInfo(lngLoopCnt).Length, "###,###,###,###,##0")))     '添付ファイルサイズ
            Call .SubItems.Insert(5,
                                  New ListViewItem.ListViewSubItem(Nothing, strCSVDataSbt))                                       'データ種別
            Call .SubItems.Insert(6,
                                  New ListViewItem.ListViewSubItem(Nothing, strCSVDataSbtName))                                        'データ種別名称
            ' A six-character review month shows as its first four characters, then 年, then its
            ' last two characters, then 月.
            Call .SubItems.Insert(7,
                                  New ListViewItem.ListViewSubItem(Nothing, Strings.Left(strCSVSinsaNF, 4) & "年" & Strings.Right(strCSVSinsaNF, 2) & "月"))                       '処理対象年月

            ' Every added row is selected, so clicking Make Mail straight after loading processes
            ' all listed files.
            .Selected = True

          End With

        End If

      Next

      ' The cursor is reset only in this branch; with an empty path the wait cursor is not
      ' restored here.
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

      ''1件選択
      Call cmdMakeMail.Select()

      ' When the list is empty and intMessageShow is 1, the form ends itself through DialogResult
      ' (Dispose during Load fails the caller's ShowDialog). The flag is reset so this happens once.
      If lstListView.Items.Count = 0 And intMessageShow = 1 Then
        intMessageShow = 0
        DialogResult = DialogResult.Cancel
      End If

    End If

    ' The normal path leaves before the error handler below.
    Exit Sub

    '-------------------------------------------------------------------------------
    '   エラー処理
    '-------------------------------------------------------------------------------
NAAG30_Load_Err:
    ' The handler only reports Err.Number and Err.Description; the form stays open.
    strMessage = "NAAG30(NAAG30_Load)でエラーが発生しました。" & vbCrLf _
               & vbCrLf _
               & " Code=" & Err.Number & vbCrLf _
               & " Reason=" & Err.Description
    Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)
  End Sub

  ''' ----------------------------------------------------------------------------------------------------------------------------------
  '''  関数名 : NAAG30_Activated()
  '''  機能   : フォーム　アクティベート時
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  ''' <param name="eventArgs"></param>
  ''' <remarks></remarks>
  Private Sub NAAG30_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
    '処理なし
  End Sub
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  '''  関数名 : cmdExitEnd_Click()
  '''  機能   : 閉じるボタン
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  ''' <param name="eventArgs"></param>
  ''' <remarks></remarks>
  Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
    Close()
  End Sub
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  '''  関数名 : cmdDelete_Click()
  '''  機能   : 削除ボタン
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  ''' <param name="eventArgs"></param>
  ''' <remarks></remarks>
  Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
    Dim intLvsCnt As Integer
    Dim strMessage1 As String = "選択された送信可能ファイル（"
    Dim strMessage2 As String = "件）を削除します。よろしいですか？"
    Dim strMes1 As String = "送信可能ファイル（"
    Dim strMes2 As String = "）の削除に失敗しました。"
    Dim bolSend As Boolean = True
    Dim strMessage As String
    Dim intMsgBoxResult As MsgBoxResult
    Dim intCntYes As Integer = 0

    On Error GoTo cmdDelete_Err

    '選択されているかどうか
    If lstListView.SelectedItems.Count = 0 Then
      Call MsgBox("送信可能ファイルが選択されていません。" & vbCrLf & _
                  "送信可能ファイルを選択して下さい。", vbExclamation + vbOKOnly, Me.Text)
      Exit Sub
    End If

    ' All selected rows are checked before anything is deleted, so one ○ row cancels the whole
    ' delete.
    For intLvsCnt = 0 To lstListView.SelectedItems.Count - 1
      If lstListView.SelectedItems(intLvsCnt).SubItems(1).Text = "○" Then
        Call MsgBox("選択されている送信可能ファイルはメール作成済（処理結果：○）です。" & vbCrLf & _
                    "削除できません。再度、選択して下さい。", vbExclamation + vbOKOnly, Me.Text)
        Exit Sub
      End If
    Next

    ' The count in the question is the number of selected rows.
    intMsgBoxResult = MsgBox(strMessage1 & lstListView.SelectedItems.Count.ToString & strMessage2, vbYesNo + vbQuestion, Me.Text)

    If intMsgBoxResult = vbYes Then

      '選択行数だけループ
      For intLvsCnt = 0 To lstListView.SelectedItems.Count - 1
        ' intCntYes indexes SelectedItems rather than the loop counter. Removing a deleted row
        ' shrinks the selection, so the next row moves into the same index. A failed row stays
        ' selected, and the index steps past it. For example, with three rows selected where the
        ' first fails, the index becomes 1, the second and third are each removed at index 1, and
        ' the loop ends when the selection count equals 1.
        If lstListView.SelectedItems.Count = intCntYes Then
          Exit For
        End If

        ' The file is deleted by the full path held in the hidden column.
        bolSend = FileDelete(lstListView.SelectedItems(intCntYes).SubItems(0).Text)        '送信可能ファイルを削除する

        If bolSend = False Then
          Call MsgBox(strMes1 & lstListView.SelectedItems(intCntYes).SubItems(2).Text & strMes2, vbExclamation + vbOKOnly, Me.Text)
          intCntYes += 1
        Else  '削除出来た場合
          Call lstListView.Items.Remove(lstListView.SelectedItems(intCntYes))
        End If
      Next

      ' Clears the selection, so rows that failed to delete are no longer highlighted.
      For intLvsCnt = 0 To lstListView.Items.Count - 1
        lstListView.Items(intLvsCnt).Selected = False
      Next

      Call MsgBox("削除処理が終了しました。", vbInformation + vbOKOnly, Me.Text)
    End If

    Exit Sub

    '-------------------------------------------------------------------------------
    '   エラー処理
    '-------------------------------------------------------------------------------
cmdDelete_Err:
    ' Rows deleted before the error stay removed from both the list and the disk.
    strMessage = "NAAG30(cmdDelete_Click)でエラーが発生しました。" & vbCrLf _
               & vbCrLf _
               & " Code=" & Err.Number & vbCrLf _
               & " Reason=" & Err.Description
    Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)
  End Sub
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  '''  関数名 : cmdMakeMail_Click()
  '''  機能   : メール作成　ボタン
  ''' ----------------------------------------------------------------------------------------------------------------------------------
  ''' <param name="eventArgs"></param>
  ''' <remarks></remarks>
  Private Sub cmdMakeMail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMakeMail.Click
    Dim intLvsCnt As Integer
    Dim intCreateCsvToMail As Integer = 0
    Dim txtDataSbt As String = ""       'ﾃﾞｰﾀ種別
    Dim txtDataFile As String = ""       'ﾌｧｲﾙ名
    Dim strFilepath As String = ""       'ﾌﾙﾊﾟｽﾌｧｲﾙ名
    Dim strMessage As String = ""  'エラーメッセージ格納
    Dim strMessage1 As String = "送信可能ファイル（"
    Dim strMessage2 As String = "）のI/Oエラーが発生しました。" & vbCrLf & "メール作成を中止します"

    On Error GoTo cmdMailMake_Err

    '選択されているかどうか
    If lstListView.SelectedItems.Count = 0 Then
      Call MsgBox("送信可能ファイルが選択されていません。" & vbCrLf & _
                  "送信可能ファイルを選択して下さい。", vbExclamation + vbOKOnly, Me.Text)
      Exit Sub
    End If

    ' This pre-check matches cmdDelete_Click: one ○ row in the selection stops the whole run.
    For intLvsCnt = 0 To lstListView.SelectedItems.Count - 1
      If lstListView.SelectedItems(intLvsCnt).SubItems(1).Text = "○" Then
        Call MsgBox("選択されている送信可能ファイルはメール作成済（処理結果：○）です。" & vbCrLf & _
                    "メール作成できません。再度、選択して下さい。", vbExclamation + vbOKOnly, Me.Text)
        Exit Sub
      End If
    Next

    ' Must succeed before any file is processed, because CreateCsvToMail reads m_StrDateDenbSbt
    ' for the size limit and the subject line.
    If DateDenbnSBT_Set() = False Then
      Call MsgBox("電文種別設定が誤っています。" & vbCrLf & "ﾃﾞｰﾀ送信電文作成できません。", vbExclamation + vbOKOnly, Me.Text)
      Exit Sub
    End If

    ' Disabling the form blocks further clicks while the selected files are processed one by one.
    Me.Enabled = False
    Me.Cursor = Cursors.WaitCursor

    For intLvsCnt = 0 To lstListView.SelectedItems.Count - 1

      ' The data type, full path and name come from sub-items 5, 0 and 2, which are set in
      ' NAAG30_Load.
      txtDataSbt = lstListView.SelectedItems(intLvsCnt).SubItems(5).Text
      strFilepath = lstListView.SelectedItems(intLvsCnt).SubItems(0).Text
      txtDataFile = lstListView.SelectedItems(intLvsCnt).SubItems(2).Text

      ' txtDataFile is passed ByVal, so the renaming inside CreateCsvToMail does not change the
      ' name that FileMove receives below.
      intCreateCsvToMail = CreateCsvToMail(txtDataSbt, strFilepath, txtDataFile)
      Select Case intCreateCsvToMail
        ' -1 marks this row × and carries on with the next selected file.
        Case -1   '処理中断
          lstListView.SelectedItems(intLvsCnt).SubItems(1).Text = "×"
        ' -2 marks the row × and jumps past the loop, leaving the remaining selected rows
        ' untouched.
        Case -2
          'I/Oエラー
          Call MsgBox(strMessage1 & txtDataFile & strMessage2, vbExclamation + vbOKOnly, Me.Text)
          lstListView.SelectedItems(intLvsCnt).SubItems(1).Text = "×"
          GoTo LOOPEND
        ' 0 means the mail folder and table row were written. FileMove is then given the output
        ' folder and the original file name.
        Case 0
          'ファイル移動関数
          If FileMove(strCsvOutPath, txtDataFile) = True Then
            lstListView.SelectedItems(intLvsCnt).SubItems(1).Text = "○"
          Else
            'I/Oエラー
            Call MsgBox(strMessage1 & txtDataFile & strMessage2, vbExclamation + vbOKOnly, Me.Text)
            lstListView.SelectedItems(intLvsCnt).SubItems(1).Text = "○"
            GoTo LOOPEND
          End If
        ' -3 leaves at once, without the summary message; CreateCsvToMail has already called
        ' Me.Close.
        Case -3
          Exit Sub
      End Select
    Next

LOOPEND:
    ' Rows keep their ○ or × marks; only the selection is cleared.
    For intLvsCnt = 0 To lstListView.Items.Count - 1
      lstListView.Items(intLvsCnt).Selected = False
    Next

    Me.Enabled = True
    Me.Cursor = Cursors.Default

    Call MsgBox("メール作成処理が終了しました。", vbInformation + vbOKOnly, Me.Text)

    Exit Sub

    '-------------------------------------------------------------------------------
    '   エラー処理
    '-------------------------------------------------------------------------------
cmdMailMake_Err:
    ' Re-enables the form, because an error inside the loop skips the normal restore at LOOPEND.
    Me.Enabled = True
    Me.Cursor = Cursors.Default

    strMessage = "NAAG30(cmdMakeMail_Click)でエラーが発生しました。" & vbCrLf _
               & vbCrLf _
               & " Code=" & Err.Number & vbCrLf _
               & " Reason=" & Err.Description

    Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)

  End Sub

  ''' <summary>
  ''' The date panel is rewritten only when the day has changed; the time panel is rewritten on
  ''' every tick.
  ''' </summary>
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    Dim DateTimeNow As String

    DateTimeNow = DateTime.Now.ToString("yyyy/MM/dd")

    '既定の日付と当日の日付を比較
    If DateTimeNow <> _sbStatusBar_Panel2.Text Then
      _sbStatusBar_Panel2.Text = DateTime.Now.ToString("yyyy/MM/dd")
    End If

    _sbStatusBar_Panel3.Text = DateTime.Now.ToString("HH:mm")

  End Sub

  Private Sub NAAG30_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    Dim strMessage As String = ""        'エラーメッセージ格納

    On Error GoTo autodatetime_DblClick_err

    ' Shown warns about an empty list only if the form was not ended in Load.
    If lstListView.Items.Count = 0 And DialogResult = DialogResult.None Then
      Call MsgBox("該当する送信可能ファイルは存在しません。", MsgBoxStyle.Exclamation, Me.Text)
    End If

    Exit Sub
    '-------------------------------------------------------------------------------
    '   エラー処理
    '-------------------------------------------------------------------------------
autodatetime_DblClick_err:

    strMessage = "NAAG30(NAAG30_Shown)でエラーが発生しました。" & vbCrLf _
               & vbCrLf _
               & " Code=" & Err.Number & vbCrLf _
               & " Reason=" & Err.Description

    Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)
  End Sub

  '''関数名　：　CreateCsvToMail()
  '''機能　：　障害者総合支援エントリー機能用メール作成＆新規メール作成テーブル書き込み
  ''' <param name="txtDataSbt">データ種別</param>
  ''' <param name="strFilepath">指定されたﾌｧｲﾙ名(ﾌﾙﾊﾟｽ)</param>
  ''' <param name="txtDataFile">ﾌｧｲﾙ名</param>
  ''' <returns>
  ''' 　0　･･･　処理終了
  ''' －1　･･･　処理中断
  ''' －2　･･･　I/Oエラー
  ''' －3　･･･　整理番号テーブル更新エラー（画面終了）
  ''' </returns>
  ''' <remarks></remarks>
  Private Function CreateCsvToMail(ByVal txtDataSbt As String, _
                                   ByVal strFilepath As String, _
                                   ByVal txtDataFile As String) As Integer
    ' Validates one CSV file, takes a reference number and runs the check DLL. It then builds
    ' S_<number> with Files and WorkFiles subfolders, zips the file, checks the size, and encrypts
    ' or copies the zip into Files. It writes the header text files, advances the reference number
    ' and adds the mail table row. fs, the Scripting FileSystemObject, does all the folder work
    ' and text writing.
    Dim fs As New FileSystemObject
    Dim objYobi As Object
    Dim strWorkPath As String = ""
    Dim intMKFlg As Integer = 0
    Dim CheckSend As New NDL10.CheckSendFile
    Dim strChkErrXML As String = ""
    Dim intRetCD As Integer
    Dim lngPrintFlg As Integer
    Dim lngMKErr As Integer = 0
    Dim strMKErr As String = ""
    Dim strPrinterName As String = ""
    Dim lngRetCode As Integer = 0
    Dim datNow As DateTime
    Dim strPath As String = ""
    Dim strFilesDirName As String = ""
    Dim strWorkFilesDirName As String = ""
    Dim strKakuNo As String = ""
    Dim bolRtn As Boolean
    Dim strFilesPath1 As String = ""         'ファイル　添付パス
    Dim strWorkFilesPath As String = ""      'ワークファイル 添付パス＋Zipファイル
    Dim strCrypFilesPath As String = ""      '暗号化ファイルパス
    Dim strcrypErr As String = ""
    Dim strMessage As String = ""         'エラーメッセージ格納
    Dim bolWorkReturn As Boolean          'テーブル抽出結果返送用
    Dim strOutPut As StringBuilder = New StringBuilder(1024)

    ' Stays 0 unless an error path below sets another code.
    CreateCsvToMail = 0

    ' Any runtime error not handled locally goes to Err_trap, which returns -2.
    On Error GoTo Err_trap

    Dim N0010MAILTBL As NAAP01.N0010MAILTBL = Nothing
    Dim lngMsgBoxResult As MsgBoxResult       'MsgBoxの戻り値
    Dim objEncrypt As NDL020.NDLC020 = New NDL020.NDLC020
    Dim strArrySpAdd() As String
    Dim strWork As String

    Me.Cursor = Cursors.WaitCursor

    '------------------------------------------------------------------
    'ファイル存在チェック
    If Not System.IO.File.Exists(strFilepath) Then
      Call MsgBox("指定されたファイルが存在しません。" & vbCrLf & "正しいファイルを選択してください。", MsgBoxStyle.Exclamation, Me.Text)
      Return (-1)
    End If

    'ファイル名(全角文字)チェック
    If Len(txtDataFile) <> System.Text.Encoding.Default.GetByteCount(txtDataFile) Then
      ' On a double-byte default code page, a full-width character takes two bytes. A name such as
      ' "ABC.csv" has 7 characters and 7 bytes, while one full-width character makes the byte
      ' count larger than the character count.
      strMessage = "ﾌｧｲﾙ名に全角文字があります。" & vbCrLf & vbCrLf _
                 & "正しいﾌｧｲﾙ名を選択して下さい。"
      Call MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)
      Return (-1)
    End If

    'ファイル名(使用禁止文字)チェック
    If LCase(txtDataFile) = "cv_err.log" Then
      ' The name is lower-cased before the compare, so any casing of this name is rejected.
      strMessage = "指定されたﾌｧｲﾙ名'cv_err.log'は使用できません。" & vbCrLf & vbCrLf _
                 & "正しいﾌｧｲﾙ名を選択して下さい。"
      Call MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)
      Return (-1)
    End If

    'ファイル名(使用可能文字)チェック NAAP01.bas
    If NAAP01.NAAP01_TempFileNameCheck_Proc(txtDataFile) = False Then
      strMessage = "ﾌｧｲﾙ名に使用できない文字があります。" & vbCrLf & vbCrLf _
                 & "正しいﾌｧｲﾙ名を選択して下さい。"
      Call MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)
      Return (-1)
    End If

    'CSVファイルサイズが０バイトの場合に処理を中断する
    If FileLen(strFilepath) = 0 Then
      ' FileLen is checked on the full path after the name checks, so an empty file is refused
      ' before any folder is made.
      Call MsgBox("０バイトのファイルは添付できません。", MsgBoxStyle.Exclamation, Me.Text)
      Return (-1)
    End If

    '文字コードチェック
    intMKFlg = Qcb011.GetCharacterCode03(strFilepath, 2, lngMKErr, strMKErr)
    ' A nonzero return from GetCharacterCode03 means the check itself failed. Forbidden characters
    ' found in the file are reported separately through lngMKErr.
    If intMKFlg <> 0 Then
      Call MsgBox("指定ファイル(" & txtDataFile & ")でエラーが発生しました。" & vbCrLf _
                  & " Code=" & intMKFlg & vbCrLf _
                  & " Reason=" & strMKErr, MsgBoxStyle.Exclamation, Me.Text)
      Return (-1)
    End If

    ' Codes 1, 2 and 3 name a BOM, an ESC and a question mark; any other nonzero code leaves the
    ' name blank. intMKFlg is reused to hold the user's answer.
    If lngMKErr <> 0 Then 'ファイル内での検出条件（0）もしくはBOMが存在する（1）（検出位置）
      strWork = ""
      Select Case lngMKErr
        Case 1
          strWork = "ＢＯＭ"
        Case 2
          strWork = "ＥＳＣ"
        Case 3
          strWork = "クエスチョンマーク"
      End Select

      intMKFlg = MsgBox("指定ファイル(" & txtDataFile & ")に使用禁止文字(" & strWork & ")を検出しました。" & vbCrLf _
                    & "作成されたファイルの内容をご確認ください。" & vbCrLf _
                    & vbCrLf _
                    & "処理を中断してもよろしいですか？", vbYesNo + vbCritical + vbQuestion, Me.Text)

    End If

    'CSVファイルが文字コードチェックエラーの場合に処理を中断する
    If intMKFlg = 6 Then 'CSVファイルが文字コードチェックエラーの場合に処理を中断する
      ' 6 is the Yes result of MsgBox, so Yes aborts and No continues. When no character was
      ' found, intMKFlg is still 0 from the check and processing continues.
      Return (-1)
    End If

    '送信するファイル名を作成する
    strArrySpAdd = Split(txtDataFile, ".")
    ' Only the text before the first dot is kept, and the extension is always replaced by .csv.
    ' For example, "ab.cd.txt" becomes "ab.csv".
    txtDataFile = strArrySpAdd(0)
    ' An empty first part compares equal to Nothing, so a name that begins with a dot takes this
    ' branch.
    If txtDataFile = Nothing Then
      strMessage = "指定されたﾌｧｲﾙ名がNullです。" & vbCrLf & vbCrLf & _
                   "送信するﾌｧｲﾙ名を'DATA.csv'とします。"
      Call MsgBox(strMessage, MsgBoxStyle.Information, Me.Text)
    Else
      ' The base name is limited to 8 characters. For example, "ABCDEFGHIJ.csv" is sent as
      ' "ABCDEFGH.csv".
      If Len(txtDataFile) > 8 Then
        strMessage = "指定されたﾌｧｲﾙ名が８桁を超えています。" & vbCrLf & vbCrLf & _
                     "送信するﾌｧｲﾙ名を'" & Mid(txtDataFile, 1, 8) & ".csv'とします。"
        Call MsgBox(strMessage, MsgBoxStyle.Information, Me.Text)
        txtDataFile = Mid(txtDataFile, 1, 8) & ".csv"
      Else
        txtDataFile = txtDataFile & ".csv"
      End If
    End If

    'ｺﾝﾄﾛｰﾙﾚｺｰﾄﾞにてﾃﾞｰﾀ種別が誤っている場合の確認メッセージ
    If txtDataSbt = "???" Then
      'テキストボックス上ではデータ種別に[???]を設定し、
      'コントロールレコードで[???]を設定した場合は
      'MsgBoxで処理を中断する選択可能とする
      lngMsgBoxResult = MsgBox("データ種別が誤っています。" & vbCrLf & vbCrLf _
                               & "登録してよろしいですか？", vbYesNo + vbQuestion, Me.Text)

      ' Yes continues with the unknown type; No abandons this file.
      If lngMsgBoxResult = vbYes Then
      Else
        Return (-1)
      End If
    End If

    '整理番号取得処理
    '関数コール（整理番号を取得する）
    bolRtn = NAAP01_KakuNo_Get(strKakuNo, lngMKErr, strMKErr)
    ' The reference number is only read here. The number table is updated later by
    ' NAAP01_KakuNo_Let, after the folder and header files exist.
    If bolRtn = False Then
      Call MsgBox("管理番号テーブルでエラーが発生しました。" & vbCrLf & vbCrLf _
                  & " Code=" & lngMKErr & vbCrLf _
                  & " Reason=" & strMKErr, MsgBoxStyle.Critical, Me.Text)

      Return (-1)
    End If

    'ｴﾗｰ一覧作成用ﾃﾞｨﾚｸﾄﾘ
    strWorkPath = My.Application.Info.DirectoryPath & "\FileS\Work\ErrorList.csv"

    ' The check writes its error list to strWorkPath and returns an XML name. -1 means the DLL
    ' failed, 9 means errors were found, and other values let processing continue.
    intRetCD = CheckSend.CheckSendFile(strFilepath, strWorkPath, strChkErrXML)

    If intRetCD = -1 Then
      Call MsgBox("簡易チェックＤＬＬ(NDL10.DLL)でエラーが発生しました。", vbExclamation, Me.Text)

      Return (-1)
    End If

    'まず、送信ファイルの簡易チェックのルーチンがあります。
    'このチェックで、エラーが検出されたら、印刷を行い、この処理は、スキップします。
    If intRetCD = 9 Then
      ' Whether the user answers Yes or No, this file ends with -1 at the end of this block, and
      ' its row is marked ×.
      lngMsgBoxResult = MsgBox("送信ファイルにエラーがあります。エラーリストを表示しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)
      If lngMsgBoxResult = vbYes Then
        strChkErrXML = My.Application.Info.DirectoryPath & "\System\ChkErrXml\" & strChkErrXML
        lngPrintFlg = 1
        strPrinterName = PCPP01.PCPP01_GetPrinter(lngMKErr, strMKErr)

        If strChkErrXML = "" Then
          Call MsgBox("XMLファイルが設定されていません。" & vbCrLf & vbCrLf & "設定後に実行ボタンをクリックしてください。" & vbCrLf, vbExclamation, Me.Text)

          Return (-1)

        End If

        If strPrinterName = "" Then
          Call MsgBox("プリンタ情報が設定されていません。" & vbCrLf & vbCrLf & "設定後に実行ボタンをクリックしてください。" & vbCrLf, vbExclamation, Me.Text)

          Return (-1)
        End If

        ' ReportPrint is given the XML layout, the error list and the flag set to 1; a nonzero
        ' return is reported with the code and the text returned in strOutPut.
        lngRetCode = PCPP01.ReportPrint(strChkErrXML, strWorkPath, lngPrintFlg, strPrinterName, lngMKErr, strOutPut)

        If lngRetCode = 0 Then
          If lngPrintFlg = 1 Then
          Else
            Call MsgBox("正常に印刷しました。" & vbCrLf & vbCrLf, MsgBoxStyle.Information, Me.Text)
          End If
        Else
          Call MsgBox("印刷エンジンでエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & lngMKErr & vbCrLf & " Reason=" & strOutPut.ToString, MsgBoxStyle.Exclamation, Me.Text)
          CreateCsvToMail = -1
        End If
      End If

      CreateCsvToMail = -1
      Exit Function
    End If

    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

    '日付の取得
    datNow = Now

    'フォルダ名の作成
    strPath = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\S_Mail\S_" & strKakuNo
    ' For example, with reference number 001 the folders are ...\S_Mail\S_001\Files\ and
    ' ...\S_Mail\S_001\WorkFiles\ under the owner number folder.
    strFilesDirName = strPath & "\Files\"
    strWorkFilesDirName = strPath & "\WorkFiles\"

    'フォルダ作成 **************************************************************
    On Error Resume Next
    ' GetFolder raises an error when the folder is missing. Err.Number 0 therefore means the
    ' number is already used, and End stops the whole application.
    fs.GetFolder(strPath)
    If Err.Number = 0 Then
      Call MsgBox("すでに同一整理番号のフォルダが存在します。" & vbCrLf & vbCrLf & _
                  "データベースとの整合性のため、伝送通信ソフトを終了します。", vbCritical + vbOKOnly, Me.Text)
      End
    End If

    ' Restores normal error trapping after the existence probe.
    On Error GoTo Err_trap

    'フォルダ作成（ \S_Mail\S_001\Files）
    bolRtn = NAAP01.MakeSureDirectoryPathExists(strFilesDirName)
    ' A failure here returns before anything is created, so nothing needs removing. From the next
    ' step on, failures delete strPath.
    If bolRtn = False Then
      strMessage = "フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" & vbCrLf _
                 & " Code=" & CStr(Err.LastDllError) & vbCrLf _
                 & " Reason=" & strFilesDirName & "フォルダが作成できません。"
      Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)
      Return (-1)
    End If

    'フォルダ作成 / \S_Mail\S_001\WorkFiles
    bolRtn = NAAP01.MakeSureDirectoryPathExists(strWorkFilesDirName)
    If bolRtn = False Then
      strMessage = "フォルダ作成関数(MakeSureDirectoryPathExists)でエラーが発生しました。" & vbCrLf _
                 & " Code=" & CStr(Err.LastDllError) & vbCrLf _
                 & " Reason=" & strWorkFilesDirName & "フォルダが作成できません。"
      Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)
      fs.DeleteFolder(strPath, True)
      Return (-1)
    End If

    'テンポラリフォルダをクリア（空のときのワイルドカード削除エラーは無視する）
    On Error Resume Next
    fs.DeleteFolder(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*", True)
    fs.DeleteFile(My.Application.Info.DirectoryPath & "\System\Temp\Zip\*.*", True)
    fs.DeleteFolder(My.Application.Info.DirectoryPath & "\System\Temp\Conv\*.*", True)
    fs.DeleteFile(My.Application.Info.DirectoryPath & "\System\Temp\Conv\*.*", True)
    On Error GoTo Err_trap

    'ファイルのコピー
    strFilesPath1 = My.Application.Info.DirectoryPath & "\System\Temp\Conv\" & txtDataFile
    ' The copy takes the shortened send name, so the archive holds the name chosen above rather
    ' than the original file name.
    fs.CopyFile(strFilepath, strFilesPath1, True)

    'ファイル圧縮　ワークフォルダのCSVファイルをZip圧縮
    '拡張子のみ除く
    strWorkFilesPath = strWorkFilesDirName & System.IO.Path.GetFileNameWithoutExtension(txtDataFile) & ".zip"
    ' Zips the Conv copy into WorkFiles\<name>.zip, with Temp\Zip as the working folder cleared
    ' just above.
    intMKFlg = objEncrypt.ArchivePackFilesZip(strFilesPath1, strWorkFilesPath, My.Application.Info.DirectoryPath & "\System\Temp\Zip\", 0)
    If intMKFlg <> 0 Then
      strMessage = "ファイル圧縮ＤＬＬ(NDL020.DLL)でエラーが発生しました。" & vbCrLf _
                 & " Reason=" & objEncrypt.OutPut
      Call MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)

      ' Removes the whole S_ folder, so a failed file leaves no partly built mail behind.
      fs.DeleteFolder(strPath, True)

      Return (-1)

    End If

    '圧縮後ファイルサイズ上限チェック
    If Val(m_StrDateDenbSbt(0)) = 0 Then
    Else
      'ファイルサイズチェック
      If FileLen(strWorkFilesPath) > Val(m_StrDateDenbSbt(0)) Then
        ' Reached only when the limit is nonzero. A blank limit gives Val 0, so it disables the
        ' check. With a limit of 1000000, a 1000001-byte zip is rejected.
        strMessage = "添付ファイルの圧縮後のサイズが上限を超えています。" & vbCrLf & _
                     "圧縮後の最大サイズは、" & m_StrDateDenbSbt(0) & "ﾊﾞｲﾄまでです。" & vbCrLf & vbCrLf & "再度、添付ファイルの指定を行ってください。"
        Call MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)

        fs.DeleteFolder(strPath, True)

        Return (-1)
      End If
    End If

    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

    '暗号化処理へ
    If g_lngEncSW = "1" Then
      ' When encryption is on, the encrypted zip goes into Files\ under the same .zip name. When
      ' it is off, the plain zip is copied there. WorkFiles always keeps the plain zip.
      strCrypFilesPath = strFilesDirName & System.IO.Path.GetFileNameWithoutExtension(txtDataFile) & ".zip"
      intMKFlg = EncryptProc(strWorkFilesPath, strCrypFilesPath, g_strEncPassword, strcrypErr)
      If intMKFlg <> 0 Then
        ' g_strAESFlag only chooses which DLL name appears in the error message.
        If g_strAESFlag.Equals("1") Then
          strMessage = "暗号化ＤＬＬ(NDL050.DLL)でエラーが発生しました。" & vbCrLf _
                       & " Reason=" & strcrypErr
        Else
          strMessage = "暗号化ＤＬＬ(NDL040.DLL)でエラーが発生しました。" & vbCrLf _
                       & " Reason=" & strcrypErr
        End If
        Call MsgBox(strMessage, MsgBoxStyle.Exclamation, Me.Text)
        fs.DeleteFolder(strPath, True)

        Return (-1)

      End If
    Else
      strCrypFilesPath = strFilesDirName & System.IO.Path.GetFileNameWithoutExtension(txtDataFile) & ".zip"
      fs.CopyFile(strWorkFilesPath, strCrypFilesPath, True)
    End If

    'Subject 設定************************
    objYobi = fs.CreateTextFile(strPath & "\Subject.txt", True, False)
    '送信票Subject書込み
    objYobi.WriteLine(m_StrDateDenbSbt(1))
    ' Each header file is created with overwrite on and Unicode off, gets a single line and is
    ' closed before objYobi is reused for the next file.
    objYobi.Close()

    '******************************************************************************************
    'From設定 　通信票ファイル　送信者ID入力ファイル作成
    '******************************************************************************************

    '通信票ファイル作成
    objYobi = fs.CreateTextFile(strPath & "\from.txt", True, False)
    '送信者ID入力
    objYobi.WriteLine(g_strUserID & "@" & g_strKDomain)
    ' The sender is the user ID at g_strKDomain, and the recipient below is g_strKUserName at the
    ' same domain.
    objYobi.Close()

    'To設定　通信票ファイル　送信先ID入力ファイル作成
    '通信票ファイル作成
    objYobi = fs.CreateTextFile(strPath & "\to.txt", True, False)
    '送信先ID入力
    objYobi.WriteLine(g_strKUserName & "@" & g_strKDomain)
    objYobi.Close()

    'DATE設定　通信票ファイル　Date:　入力欄
    '通信票ファイル作成
    objYobi = fs.CreateTextFile(strPath & "\date.txt", True, False)
    'Date入力
    objYobi.WriteLine(datNow.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo))
    ' The invariant culture keeps the day and month names in English on any locale, and the offset
    ' is written as a fixed +0900. The same string is stored in strTblDate below.
    objYobi.Close()

    'Header設定　通信票ファイル　Header入力欄
    '通信票ファイル作成
    objYobi = fs.CreateTextFile(strPath & "\headerad.txt", True, False)
    'Header入力
    objYobi.WriteLine("X-IFArea: " & Mid(g_strUserID, 2, 10) & strKakuNo & ",00001")
    ' Mid takes 10 characters starting at the second character of the user ID. For example,
    ' "A0123456789" gives "0123456789", which is followed by the reference number and ",00001".
    objYobi.Close()

    'body設定　通信票ファイル　本文入力欄
    '通信票ファイル作成
    objYobi = fs.CreateTextFile(strPath & "\body.txt", True, False)
    '本文入力
    objYobi.WriteLine("")
    ' body.txt holds a single empty line.
    objYobi.Close()

    '******************************************************************************************
    '整理番号テーブル更新
    '******************************************************************************************

    bolRtn = NAAP01_KakuNo_Let(1, lngMKErr, strMKErr)
    ' On failure the folder is removed, and -3 closes this form. cmdMakeMail_Click then leaves
    ' without touching the remaining rows.
    If bolRtn = False Then
      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
      strMessage = "整理番号テーブルが更新できません。" & vbCrLf & "再度、新規ﾒｰﾙ登録を行って下さい。" & vbCrLf & " Code=" & lngMKErr & vbCrLf & " Reason=" & strMKErr

      Call MsgBox(strMessage, MsgBoxStyle.Critical, Me.Text)

      fs.DeleteFolder(strPath, True)

      CreateCsvToMail = -3
      Me.Close()
      Exit Function
    End If

    '//////////////////////////////////////////Mailテーブル（Mailtbl）への読み書き
    '整理番号
    N0010MAILTBL.strTblKakuNo = strKakuNo
    ' The same number is stored as both numbers. The telegram type "21" set next matches the
    ' filter used in DateDenbnSBT_Set.
    N0010MAILTBL.strTblSeirNo = strKakuNo
    '作成日(送受信日)
    N0010MAILTBL.dteTblSrDate = datNow
    '電文種別
    N0010MAILTBL.strTblDenbnSbt = "21"
    '削除文書番号
    N0010MAILTBL.strTblDeleteNo = ""
    '応答区分
    N0010MAILTBL.strTblAnserKbn = "1"
    '新着区分
    N0010MAILTBL.strTblNewMailKbn = "●"

    'Subject設定
    N0010MAILTBL.strTblSubject = "Transmit DataSend"

    '処理パラメータ
    N0010MAILTBL.strTblParameter = " "

    'Date
    N0010MAILTBL.strTblDate = datNow.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo)

    'From
    N0010MAILTBL.strTblFrom = g_strUserID & "@" & g_strKDomain

    'To
    N0010MAILTBL.strTblTo = g_strKUserName & "@" & g_strKDomain

    '本文題名
    N0010MAILTBL.strTblTextSubject = ""

    '本文
    N0010MAILTBL.strTblText = ""

    '添付ファイル数
    N0010MAILTBL.lngTblFileNum = 1

    '添付ファイル名
    N0010MAILTBL.strTblAddFileNm = txtDataFile

    'データ種別
    N0010MAILTBL.strTblDataSbt = txtDataSbt

    'NGエラーコード
    N0010MAILTBL.strTblNGErrorCD = ""

    '審査年月
    N0010MAILTBL.strTblSinsaYM = ""

    '審査添付ファイル数
    N0010MAILTBL.lngTblSinsaFileNum = 0

    'NG連絡先（ＵＲＬ）
    N0010MAILTBL.strTblIFContactURL = ""

    'メールテーブルへ書込み
    bolWorkReturn = NAAP01_DensoTbl_Add(N0010MAILTBL, lngMKErr, strMKErr)

    '失敗した場合
    If bolWorkReturn = False Then
      '通信データベースの実体はテキスト情報なので書込み失敗は考えにくいですが、こうしておきます。
      strMessage = "新規メール作成でデータベース書き込みエラーが発生しました。" & vbCrLf & _
                   "再度、データ作成を実行して下さい。" & vbCrLf & vbCrLf & _
                   " Code=" & lngMKErr & vbCrLf & " Reason=" & strMKErr
      Call MsgBox(strMessage, vbCritical + vbOKOnly, Me.Text)
      ' NAAP01_KakuNo_Let has already succeeded at this point. With code -2 the folder is kept;
      ' with any other code it is removed.
      If lngMKErr <> -2 Then
        'I/Oエラー以外はデータベースとの整合性を取る必要があるので
        fs.DeleteFolder(strPath, True)
      End If

      Return (-1)
    End If
    '//Mailテーブルへの読み書き　　ここまで////////////////////////////////////////////

    CreateCsvToMail = 0
    Exit Function

' Any trapped runtime error returns -2. The caller reports this as an I/O error and processes no
' further files. A mail folder already made is removed, as on the other failures.
Err_trap:
    CreateCsvToMail = -2
    ' Resume Next keeps a failing folder delete from re-entering this handler.
    On Error Resume Next
    If strPath <> "" Then fs.DeleteFolder(strPath, True)
    Exit Function
  End Function

  ''' <summary>
  ''' 電文種別テーブル読込
  ''' </summary>
  ''' <returns>True(成功)/False(失敗)</returns>
  ''' <remarks>電文種別テーブル読込</remarks>
  Private Function DateDenbnSBT_Set() As Boolean
    ' Loads the type "21" row that is flagged for mail making, and stores its size limit and
    ' subject for CreateCsvToMail.
    Dim rs As New ADODB.Recordset
    Dim strsql As String
    strsql = ""

    DateDenbnSBT_Set = False

    On Error GoTo DateDenbnSBT_Set_Err

    '電文種別テーブル
    strsql = "SELECT * FROM N1020_DENBSBTTBL " _
     & "WHERE (N1020_MAILMAKESBT = '1') " _
     & "AND N1020_DENBNSBT = '21' " _
     & "ORDER BY N1020_DENBNSBT ASC;"

    ' Opens a read-only keyset cursor on the shared g_objADOCn connection; only the first returned
    ' row is used.
    Call rs.Open(strsql, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

    ' With no matching row the result is False, and m_StrDateDenbSbt keeps whatever an earlier
    ' call stored.
    If rs.EOF = True Then
      Call rs.Close()
      DateDenbnSBT_Set = False
      GoTo DateDenbnSBT_Set_End
    End If

    ' Without Preserve, each call starts a fresh two-element array.
    ReDim m_StrDateDenbSbt(1)

    'テンポラリファイル作成最大値（バイト）
    m_StrDateDenbSbt(0) = IIf(IsDBNull(rs.Fields("N1020_TEMPFILESIZE").Value), "", rs.Fields("N1020_TEMPFILESIZE").Value)
    '件名
    m_StrDateDenbSbt(1) = IIf(IsDBNull(rs.Fields("N1020_SUBJECT").Value), "", rs.Fields("N1020_SUBJECT").Value)

    Call rs.Close()

    DateDenbnSBT_Set = True

    Exit Function

DateDenbnSBT_Set_Err:

    ' The recordset is closed only if it was opened before the error.
    If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then Call rs.Close()

    DateDenbnSBT_Set = False

    Exit Function
' Reached from the EOF branch; the function falls through to return False.
DateDenbnSBT_Set_End:
  End Function

End Class
