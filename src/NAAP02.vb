' Lists, selectively receives and deletes mails for the list on form NAAG43, and classifies each
' received mail into a two-character code and a mailbox name. NAAP02_MailLists_Proc fills the
' ListView from NAAPC1.dtbMailRcvList after the HanyoRI dialog. NAAP02_MailRcv_Proc reserves a
' number, receives through NAAP02_MailReceive and the HanyoRJ dialog, writes every entry of
' g_InfoTbl, stores the new sequence, then logs and prunes the list. NAAP02_MailDel_Proc logs and
' prunes the same way after HanyoRK. State is shared through module globals: g_lngErrCD and
' g_strErrMsg are reset before each dialog and read after it, g_strTxtStatus collects timestamped
' log lines, and rows whose strSelectSW is "0" stay in the list. The codes NAAP02_DenbnSbt_Get
' produces are the keys NAAP02_MailBox switches on, and NAAP02_TopNext_Field_Get parses a mail
' line by line with its position held in g_strTopNextStatus.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text.RegularExpressions
''' <summary>
''' Apart from the constants and arrays below, the module keeps no state of its own. Every procedure
''' reads and writes program-wide globals such as g_strTxtStatus, g_lngErrCD and g_strUserID, so
''' calls affect each other.
''' </summary>
Module NAAP02

    ''' <summary>
    ''' Per-mail display data that NAAP02_MailRcv_Proc reads at the same index as g_InfoTbl when it
    ''' logs a successful write. All three fields are strings, so the size is logged exactly as
    ''' stored, without the thousands grouping the list view uses.
    ''' </summary>
    Structure MailTbl                               'Top-Nextメール管理テーブル 
        Dim strTbl_DenbnNm As String                '電文種別名
        Dim strTbl_MailSize As String               'メールサイズ
        Dim strTbl_Date As String                   '日付(YYYY/MM/DD HH24:MI:SS)
    End Structure

    '===================================================================
    'モジュール変数定義
    '===================================================================
    Public NAAPC1 As NAAPC1
    '===================================================================
    'モジュール定数定義

    'mailhead - Top-Nextメール管理テーブル
    Public Const NTR_DATA_MAILHEAD As String = "mailhead"

    'データ送信情報・送信結果 - Top-Nextメール管理テーブル
    Public Const NAA_DENBUN_DATASEND_H As String = "ﾃﾞｰﾀ送信情報・送信結果"

    '送信連絡情報・送信結果 - Top-Nextメール管理テーブル
    Public Const NAA_DENBUN_RENRAKU_H As String = "送信連絡情報・送信結果"

    '審査支払 - Top-Nextメール管理テーブル
    Public Const NAA_DENBUN_SINSA_H As String = "審査支払"

    '審査印刷情報 - Top-Nextメール管理テーブル
    Public Const NAA_DENBUN_PRINT_H As String = "審査印刷情報"

    '連絡文書 - Top-Nextメール管理テーブル
    Public Const NAA_DENBUN_RENRAKUBUNSYO_H As String = "連絡文書"

    'その他 その他 - Top-Nextメール管理テーブル
    Public Const NAA_DENBUN_OTHER_H As String = "その他"

    'ﾃﾞｰﾀ送信情報・送信結果 - 処理単位毎メール管理テーブル
    Public Const NAA_DENBUN_DATASEND_S As String = "ﾃﾞｰﾀ送信情報・送信結果"

    '送信連絡情報・送信結果 - 処理単位毎メール管理テーブル
    Public Const NAA_DENBUN_RENRAKU_S As String = "送信連絡情報・送信結果"

    '点検済 - 処理単位毎メール管理テーブル
    Public Const NAA_DENBUN_TENKEN_S As String = "点検済"

    '印刷 - 処理単位毎メール管理テーブル
    Public Const NAA_DENBUN_PRINT_S As String = "印刷"

    '連絡文書 - 処理単位毎メール管理テーブル
    Public Const NAA_DENBUN_RENRAKUBUNSYO_S As String = "連絡文書"

    'その他 その他 - 処理単位毎メール管理テーブル
    Public Const NAA_DENBUN_OTHER_S As String = "その他"

    'ﾃﾞｰﾀ送信情報・送信結果 - 交換情報電文メール管理テーブル
    Public Const NAA_DENBUN_DATASEND_N As String = "ﾃﾞｰﾀ送信情報・送信結果"

    '送信連絡情報・送信結果 - 交換情報電文メール管理テーブル
    Public Const NAA_DENBUN_RENRAKU_N As String = "送信連絡情報・送信結果"

    '交換情報 交換情報 - 交換情報電文メール管理テーブル
    Public Const NAA_DENBUN_KOUKAN_N As String = "交換情報"

    '連絡文書 - 交換情報電文メール管理テーブル
    Public Const NAA_DENBUN_RENRAKUBUNSYO_N As String = "連絡文書"

    '印刷 - 交換情報電文メール管理テーブル
    Public Const NAA_DENBUN_PRINT_N As String = "印刷"

    'その他 その他 - 交換情報電文メール管理テーブル
    Public Const NAA_DENBUN_OTHER_N As String = "その他"
    ''' <summary>
    ''' The two month lists run in parallel: element i of g_strMonth_CN and element i of
    ''' g_strMonth_EN name the same month. For example, index 2 holds "3" in one and "Mar" in the
    ''' other, so an index found in one list reads the other.
    ''' </summary>
    Public g_strMonth_CN() As String = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"}

    Public g_strMonth_EN() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
    'メール情報のTop-Nextメール管理テーブルの取得処理中に使用する状態
    Public g_strTopNextStatus As Integer

    ''' <summary>
    ''' Prompt and error texts. Each two-sentence message joins its parts with vbCrLf. Within this
    ''' module, the 1000 in NAA_MSG_SELECT_MAX_ERR appears only as text.
    ''' </summary>
    Public Const NAA_MSG_SELECT_RCVMAIL As String = "メール選択受信"                  'メールサーバーにログインし、受信するメール情報を取得します。
    Public Const NAA_MSG_NOSELECT_ERR As String = "メールが選択されていません。" & vbCrLf & "対象のメールを選択してください。"
    Public Const NAA_MSG_SEIRINO_ERR As String = "選択された「ﾃﾞｰﾀ送信情報・送信結果」には同一整理番号のメールが存在します。" & vbCrLf & "同一整理番号のメールはすべて選択受信します。よろしいですか？"
    Public Const NAA_MSG_DATA_DEL_ERR As String = "選択されたデータを削除します。" & vbCrLf & "削除されたデータは復旧できませんが、よろしいですか？"
    Public Const NAA_MSG_INFOR_NO_ERR As String = "選択されたメール情報が「メール選択受信一覧データセット」に存在しません。" & vbCrLf & "［一覧表示］ボタンをクリックし、正しいメール情報を取得してください。"
    Public Const NAA_MSG_DEL_TAISYOU_ERR As String = "「ﾃﾞｰﾀ送信情報・送信結果」は削除できません。" & vbCrLf & "再度、正しい削除対象の情報を選択してください。"
    Public Const NAA_MSG_SELECT_MAX_ERR As String = "選択できる最大件数を超えています。" & vbCrLf & "1000件以内で選択してください。"
    '===================================================================
    'モジュール配列定義
    Public g_MailTbl() As MailTbl
    '===================================================================
    'モジュール関数定義
    '===================================================================
    Function NAAP02_MailLists_Proc() As Boolean
        ' The result depends on the HanyoRI dialog. g_lngErrCD is cleared before the dialog is
        ' shown and read after it closes, so any nonzero value left there sends the method to the
        ' error branch. True comes only when that code is 0 and filling the list raises no
        ' exception.
        Try
            '変数初期化
            g_lngErrCD = 0
            g_strErrMsg = Nothing

            '入力データの検索処理(漢字No.2.7.)
            g_strPopServer = g_strPop3Server
            g_lngErrorLogSW_HanyoRB = g_lngActLogSW
            g_lngTraceLogSW_HanyoRB = g_lngTraceLogSW
            HanyoRI.ShowDialog()
            ' Disposing the default form instance after the modal call means the next use of
            ' HanyoRI creates a fresh form.
            HanyoRI.Dispose()

            '【リターンコード=0のとき】
            If g_lngErrCD = 0 Then
                ' The count in this message comes from g_lngMailMany, not from the number of rows
                ' added below.
                g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & g_lngMailMany & "件のメールを受信しました。 " & vbCrLf

                'メール受信一覧ボックスへのデータセットと表示部
                For lstListView As Integer = 0 To NAAPC1.dtbMailRcvList.Rows.Count - 1
                    Dim strKb As System.Windows.Forms.ListViewItem = NAAG43.lstListView.Items.Add("")
                    With strKb
                        .SubItems.Insert(0, New ListViewItem.ListViewSubItem(Nothing, ""))
                        .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strKakuBox")))
                        .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strDenbnNm")))
                        .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strMailHead")))
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strDate")))
                        ' "#,##0" groups thousands and shows no decimals, so a size of 1234567
                        ' appears as "1,234,567" and 0 appears as "0".
                        Dim lngMailSize As String = Format(NAAPC1.dtbMailRcvList.Rows(lstListView)("lngMailSize"), "#,##0")
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, lngMailSize))
                        .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strSeirNo")))
                        .SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strDeleteNo")))
                        .SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strUidl")))
                        .SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, NAAPC1.dtbMailRcvList.Rows(lstListView)("strDenbnSbt")))
                    End With
                Next

                '「メール選択受信」メニュー
                NAAG43.mnuMailRcv.Enabled =  True

                '「メール削除」メニュー
                NAAG43.mnuMailDel.Enabled =  True

                '「メール選択受信」ボタン
                NAAG43.cmdMailRcv.Enabled = True

                NAAP02_MailLists_Proc = True
            Else
                ' On failure the log line reports the dialog's code and message. Both the visible
                ' list and the data table are then emptied, so no stale rows remain selectable.
                g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 一覧表示処理でエラーが発生しました。  Code=" & g_lngErrCD & " Reason=" & g_strErrMsg & vbCrLf
                NAAG43.lstListView.Items.Clear()
                '一覧表示エラーの場合は「メール一覧データセット」をクリアする。
                NAAPC1.dtbMailRcvList.Clear()

                '「メール選択受信」メニュー
                NAAG43.mnuMailRcv.Enabled = False

                '「メール削除」メニュー
                NAAG43.mnuMailDel.Enabled = False

                '「メール選択受信」ボタン
                NAAG43.cmdMailRcv.Enabled = False

                NAAP02_MailLists_Proc = False
            End If

        Catch ex As Exception
            ' An exception while building the list is reported through Err.Number and
            ' Err.Description. Unlike the error branch, this path leaves the list, the table and
            ' the menus as they were.
            g_strTxtStatus = g_strTxtStatus & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 一覧表示処理でエラーが発生しました。 Code=" & Err.Number & " Reason=" & Err.Description & vbCrLf
            NAAP02_MailLists_Proc = False
        End Try
    End Function
    '漢数字固有部分
    Function NAAP02_TopNext_Field_Get(ByVal strLine As String, ByRef strFieldName As String, ByRef strFieldValue As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        ' Parses one mail line per call and keeps its position in g_strTopNextStatus between
        ' calls. State 1 reads header fields until a blank line, 2 scans the body for a line
        ' starting with "--", 3 waits for the blank line after it, and 4 returns the next line
        ' once under NTR_DATA_MAILHEAD and moves to 5. Header parsing happens only if the status
        ' is 1 at the first call. At 5, at 0, or at any value without a case, every line returns
        ' empty name and value with True.
        Try

            '変数初期化
            strFieldName = ""
            strFieldValue = ""

            '固有処理部
            Select Case g_strTopNextStatus
                Case 1     ' メールヘッダー部より
                    '終了(空行あり)
                    If strLine.Equals("") Then
                        g_strTopNextStatus = 2

                        'メールヘッダー情報の処理
                    Else
                        '前後の空白は削除する。
                        strLine = Trim$(strLine)

                        'メールヘッダー項目名取得
                        Dim varPos As Integer = strLine.IndexOf(":")
                        If Not (varPos.Equals(-1)) Then
                            '項目名に":"がある場合
                            strFieldName = strLine.Substring(0, varPos)
                            strFieldValue = LTrim(strLine.Substring(varPos + 1))
                        End If
                    End If
                    Exit Select

                Case 2     'メール文書部  
                    'メール文書部より、"--"で始まるときにステータス3
                    If strLine.Length > 1 Then
                        If strLine.Substring(0, 2).Equals("--") Then
                            g_strTopNextStatus = 3
                        End If
                    End If
                    Exit Select

                Case 3     '空行(物理添付の直前)
                    If strLine.Equals("") Then
                        g_strTopNextStatus = 4
                    End If
                    Exit Select

                ' The line is returned as is, untrimmed. Moving to 5 ensures only the first line
                ' after the blank is reported.
                Case 4     '添付ファイル名を取得
                    strFieldName = NTR_DATA_MAILHEAD
                    strFieldValue = strLine
                    g_strTopNextStatus = 5
            End Select

            ' Every path that reaches here reports success, including lines that only change
            ' state; False comes only from an exception.
            lngErrCode = 0
            strErrMsg = ""
            NAAP02_TopNext_Field_Get = True
            Exit Function

        Catch ex As Exception
            'エラー時の処理
            lngErrCode = Err.Number
            strErrMsg = "NAAP02_TopNext_Field_Get " & Err.Description
            NAAP02_TopNext_Field_Get = False
            Exit Function
        End Try

    End Function
    '===================================================================

    Function NAAP02_DenbnSbt_Get(ByVal strSubject As String, ByVal strIFContactType As String, ByVal strIFContactInfo As String, ByVal strIFContactUniNO As String, ByVal strMailHead As String, ByRef strDenbnSbt As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean
        ' Derives a two-character code from the subject and, for contact mails, from the contact
        ' fields. The trimmed subject must split on single spaces into exactly two words, and the
        ' first must be "transmit" in any letter case. For example, "Transmit Result" gives "61",
        ' while "transmit  result" with two spaces splits into three parts and gives "91". Any
        ' unknown second word also gives "91".
        Try

            Dim varLine() As String
            Dim lngPos As Integer
            Dim varPos As Boolean

            Dim strDenbnYMDHMS As String
            Dim udtQ0010mailtbl As Q0010MAILTBL

            '変数初期化
            udtQ0010mailtbl = New Q0010MAILTBL
            strDenbnSbt = ""
            lngErrCode = 0
            strErrMsg = ""
            Dim strStringMailHead As String = ""
            ' The mail head is compared as a whole against the fixed text followed by three tab
            ' characters, so extra or missing tabs select "71" rather than "62". Val reads an
            ' empty or non-numeric contact type as 0, so such mails also go through this tab-text
            ' test.
            strDenbnYMDHMS = strMailHead

            '件名を半角スペース1個で分割する
            varLine = Split(Trim(strSubject), " ")

            If UBound(varLine) <> 1 Then
                strDenbnSbt = "91"
            ElseIf LCase(varLine(0)) <> "transmit" Then
                strDenbnSbt = "91"
            ElseIf LCase(varLine(1)) = "accept" Then
                strDenbnSbt = "41"
            ElseIf LCase(varLine(1)) = "regist" Then
                strDenbnSbt = "51"
            ElseIf LCase(varLine(1)) = "deleteregist" Then
                strDenbnSbt = "52"
            ElseIf LCase(varLine(1)) = "result" Then
                strDenbnSbt = "61"
            ElseIf LCase(varLine(1)) = "contact" Then
                '連絡情報の場合
                If Val(strIFContactType) = 0 Then
                    '0の場合
                    If strDenbnYMDHMS = "暗号化連絡電文" & vbTab & vbTab & vbTab Then
                        '暗号化連絡電文の場合
                        strDenbnSbt = "62"
                    ElseIf strDenbnYMDHMS <> "暗号化連絡電文" & vbTab & vbTab & vbTab Then
                        '暗号化連絡電文以外
                        strDenbnSbt = "71"
                    Else
                        strDenbnSbt = "91"
                    End If
                ElseIf strIFContactType = "1" And strIFContactInfo = "8" Then
                    '暗号化連絡の場合
                    strDenbnSbt = "81"
                ElseIf strIFContactType = "1" And strIFContactInfo = "22" Then
                    ' Contact type "1" gives "81" only when the contact info is exactly "8" or
                    ' "22"; any other info with type "1" falls through to "71". The type is
                    ' compared as a string here, so " 1" does not match even though Val reads it
                    ' as 1.
                    strDenbnSbt = "81"
                ElseIf strIFContactType = "3" Then
                    'エラー電文以外の場合（下記の処理をする） 
                    'N1020_DENBNSBTTBLより検索する。
                    Dim strUniNO1 As String
                    Dim strUniNO2 As String

                    '利用者の権限に応じた共通番号の条件取得
                    'N0010_USERTBL.N0010_USERACSレベル = ["S"の場合 = N0010_UNINO1先頭に"S"を付加,N0010_UNINO2を設定]
                    'N0010_USERTBL.N0010_USERACSレベル = ["T"の場合 = N0010_UNINO2先頭に"T"を付加,N0010_UNINO1を設定]
                    'N0010_USERTBL.N0010_USERACSレベル = ["N"の場合 = N0010_UNINO1先頭に"N"を付加,N0010_UNINO2を設定]
                    If Left(g_strUserID, 1) = "S" Then
                        ' Two ten-character numbers are cut from the trimmed strIFContactUniNO:
                        ' characters 2–10 and characters 11–20. For S, T and N users, the user's
                        ' prefix replaces the first character, and the prefixed number is always
                        ' passed first. For example, with "X123456789ABCDEFGHIJ" an S user queries
                        ' "S123456789" and "ABCDEFGHIJ". Short input gives shorter or empty pieces
                        ' from Mid rather than an error.
                        strUniNO1 = "S" + Mid(Trim(strIFContactUniNO), 2, 9)
                        strUniNO2 = Mid(Trim(strIFContactUniNO), 11, 10)
                        varPos = NAAP01_N0010_Text_Get(strUniNO1, strUniNO2, udtQ0010mailtbl, strStringMailHead, lngErrCode, strErrMsg)
                    ElseIf Left(g_strUserID, 1) = "T" Then
                        ' For T users the variable names are swapped, but the prefixed value still
                        ' goes into the first argument of the lookup.
                        strUniNO2 = "T" + Mid(Trim(strIFContactUniNO), 2, 9)
                        strUniNO1 = Mid(Trim(strIFContactUniNO), 11, 10)
                        varPos = NAAP01_N0010_Text_Get(strUniNO2, strUniNO1, udtQ0010mailtbl, strStringMailHead, lngErrCode, strErrMsg)
                    ElseIf Left(g_strUserID, 1) = "N" Then
                        strUniNO1 = "N" + Mid(Trim(strIFContactUniNO), 2, 9)
                        strUniNO2 = Mid(Trim(strIFContactUniNO), 11, 10)
                        varPos = NAAP01_N0010_Text_Get(strUniNO1, strUniNO2, udtQ0010mailtbl, strStringMailHead, lngErrCode, strErrMsg)
                    Else
                        ' Users with no recognised prefix pass characters 1–10 and 11–20
                        ' unchanged.
                        strUniNO1 = Mid(Trim(strIFContactUniNO), 1, 10)
                        strUniNO2 = Mid(Trim(strIFContactUniNO), 11, 10)
                        varPos = NAAP01_N0010_Text_Get(strUniNO1, strUniNO2, udtQ0010mailtbl, strStringMailHead, lngErrCode, strErrMsg)

                    End If
                    'DB読み込みでエラーの場合
                    If varPos = False Then
                        strDenbnSbt = "71"
                    Else
                        strDenbnSbt = udtQ0010mailtbl.strTblDenbnSbt
                        ' The first character of the stored code moves to the next character code.
                        ' For example, "41" becomes "51" and "A1" becomes "B1". An empty stored
                        ' code makes Asc raise, which ends in the Catch with False.
                        strDenbnSbt = Chr(Asc(Mid(Trim(strDenbnSbt), 1, 1)) + 1) + Mid(Trim(strDenbnSbt), 2)
                    End If
                Else
                    ' Any other contact type, such as "2", gives "71".
                    strDenbnSbt = "71"
                End If

            Else
                strDenbnSbt = "91"
            End If

            ' Every branch above assigns strDenbnSbt, so True never comes with an empty code.
            lngErrCode = 0
            strErrMsg = ""
            NAAP02_DenbnSbt_Get = True

        Catch ex As Exception
            'エラー時の処理
            lngErrCode = Err.Number
            strErrMsg = "NAAP02_DenbnSbt_Get " & Err.Description
            NAAP02_DenbnSbt_Get = False
            Exit Function
        End Try

    End Function
    '===================================================================
    Function NAAP02_DenbnSbtNM_get(ByVal strDenbnSbt As String, ByRef strDenbnSbtNM As String) As Boolean

        ' Looks up the display name for a code in N1020_DENBSBTTBL through the shared connection
        ' g_objADOCn. Single quotes are doubled before the value goes into the SQL text, so "A'1"
        ' is sent as 'A''1'. Only the first matching row is read. No row, a failed open or any
        ' exception gives False with an empty name.
        Dim rstRecordset As Recordset = New Recordset

        Dim strSQL As String = ""
        strDenbnSbtNM = ""

        NAAP02_DenbnSbtNM_get = False

        Try

            '電文種別テーブルより、電文種別名称を取得する
            strSQL = "SELECT * FROM N1020_DENBSBTTBL WHERE  N1020_DENBNSBT = '" & Replace(strDenbnSbt, "'", "''") & _
                     "'"

            rstRecordset.Open(strSQL, g_objADOCn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            ' An empty result is closed here because the early Exit Function skips the Close
            ' below.
            If rstRecordset.EOF Then
                rstRecordset.Close()
                NAAP02_DenbnSbtNM_get = False
                Exit Function
            End If

            ' A NULL name column becomes "" while the method still returns True, so True does not
            ' guarantee a non-empty name.
            strDenbnSbtNM = IIf(IsDBNull(rstRecordset.Fields("N1020_DENBNNM").Value), "", rstRecordset.Fields("N1020_DENBNNM").Value)
            rstRecordset.Close()
            NAAP02_DenbnSbtNM_get = True


        Catch ex As Exception
            ' State 0 is the closed state. Closing only an open recordset avoids a second error
            ' when the failure came before or during Open.
            If rstRecordset.State <> 0 Then rstRecordset.Close() 'レコードセットのクローズ
            'リターン値

            NAAP02_DenbnSbtNM_get = False
        End Try

    End Function
    '漢数字固有部分終わり
    '===================================================================

    '連絡手段、連絡内容、既存の項目xxxBox選択値により、「メールボックス」を選択
    Function NAAP02_MailBox(ByVal strDenbnSbt As String, ByRef strMailBox As String) As Boolean

        '***復旧項目***
        Dim strRenrakuSyudan As String
        Dim strRenrakuNaiyou As String

        '***復旧項目***

        Dim strKensaryouiki As String
        Dim strCYear As String

        ' Maps a code to a mailbox name. User IDs starting with "T" or "S" get the _S set, "N"
        ' gets the _N set, and any other ID gets the _H set. Codes 41, 51 and 52 map to data-send,
        ' 61 and 62 to NAA_DENBUN_TENKEN_S, NAA_DENBUN_KOUKAN_N or NAA_DENBUN_SINSA_H, 71 and 91
        ' to the contact-document constants, and 81 to print. Several constants hold the same text
        ' across sets, so the returned string does not show which set was used.
        Try
            strMailBox = ""
            NAAP02_MailBox = False

            '電文種別具体内容により処理する。
            Select Case strDenbnSbt

                ' T and S users get NAA_DENBUN_DATASEND_H here, not an _S constant. The _H and _N
                ' texts are equal, so all three user groups receive the same string.
                Case "41", "51", "52"
                    If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                        strMailBox = NAA_DENBUN_DATASEND_H
                    ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                        strMailBox = NAA_DENBUN_DATASEND_N
                    Else
                        strMailBox = NAA_DENBUN_DATASEND_H
                    End If

                Case "61"
                    If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                        strMailBox = NAA_DENBUN_TENKEN_S
                    ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                        strMailBox = NAA_DENBUN_KOUKAN_N
                    Else
                        strMailBox = NAA_DENBUN_SINSA_H
                    End If

                Case "62"
                    If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                        strMailBox = NAA_DENBUN_TENKEN_S
                    ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                        strMailBox = NAA_DENBUN_KOUKAN_N
                    Else
                        strMailBox = NAA_DENBUN_SINSA_H
                    End If

                Case "71"
                    If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                        strMailBox = NAA_DENBUN_RENRAKUBUNSYO_S
                    ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                        strMailBox = NAA_DENBUN_RENRAKUBUNSYO_N
                    Else
                        strMailBox = NAA_DENBUN_RENRAKUBUNSYO_H
                    End If

                Case "81"
                    If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                        strMailBox = NAA_DENBUN_PRINT_S
                    ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                        strMailBox = NAA_DENBUN_PRINT_N
                    Else
                        strMailBox = NAA_DENBUN_PRINT_H
                    End If

                Case "91"
                    If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                        strMailBox = NAA_DENBUN_RENRAKUBUNSYO_S
                    ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                        strMailBox = NAA_DENBUN_RENRAKUBUNSYO_N
                    Else
                        strMailBox = NAA_DENBUN_RENRAKUBUNSYO_H
                    End If

                '送信連絡情報・送信結果
                Case Else
                    ' Any other two-character code whose first character is an uppercase A–Z
                    ' letter and whose second is an uppercase letter or digit counts as
                    ' contact-result mail, for example "B1" or "CZ". Codes such as "b1" or "7A",
                    ' or codes of another length, fall to the contact-document constants. A
                    ' Nothing code raises on .Length and returns False through the Catch.
                    If strDenbnSbt.Length = 2 Then

                        If HankakuEi_Check(strDenbnSbt.Substring(0, 1)) And HankakuEisuji_Check(strDenbnSbt.Substring(1, 1)) Then
                            If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                                strMailBox = NAA_DENBUN_RENRAKU_S
                            ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                                strMailBox = NAA_DENBUN_RENRAKU_N
                            Else
                                strMailBox = NAA_DENBUN_RENRAKU_H
                            End If

                        Else
                            '上記以外

                            If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                                strMailBox = NAA_DENBUN_RENRAKUBUNSYO_S
                            ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                                strMailBox = NAA_DENBUN_RENRAKUBUNSYO_N
                            Else
                                strMailBox = NAA_DENBUN_RENRAKUBUNSYO_H
                            End If

                        End If

                    Else
                        '上記以外

                        If Mid(g_strUserID, 1, 1) = "T" Or Mid(g_strUserID, 1, 1) = "S" Then

                            strMailBox = NAA_DENBUN_RENRAKUBUNSYO_S
                        ElseIf Mid(g_strUserID, 1, 1) = "N" Then

                            strMailBox = NAA_DENBUN_RENRAKUBUNSYO_N
                        Else
                            strMailBox = NAA_DENBUN_RENRAKUBUNSYO_H
                        End If

                    End If


            End Select
            ' Reached whenever no exception occurred; every branch above assigns a non-empty
            ' mailbox name.
            NAAP02_MailBox = True

        Catch ex As Exception
            NAAP02_MailBox = False
        End Try
    End Function
    ''' <summary>
    ''' True only for a non-empty string made entirely of uppercase ASCII letters and digits;
    ''' lowercase letters, full-width characters and spaces fail. In this module it is called on a
    ''' single character.
    ''' </summary>
    Private Function HankakuEisuji_Check(ByVal strContentName As String) As Boolean
        Dim MatchContent As Match
        Try

            HankakuEisuji_Check = False
            If (strContentName = "") Then
                HankakuEisuji_Check = False
                Exit Function
            End If

            MatchContent = Regex.Match(strContentName, "^[A-Z0-9]+$")

            If (MatchContent.Success) Then
                HankakuEisuji_Check = True

            Else
                HankakuEisuji_Check = False

            End If

        Catch ex As Exception

            HankakuEisuji_Check = False
        End Try
    End Function
    ''' <summary>
    ''' Same test, limited to uppercase ASCII letters A–Z, so "B" passes while "1" and "b" fail.
    ''' </summary>
    Private Function HankakuEi_Check(ByVal strContentName As String) As Boolean
        Dim MatchContent As Match
        Try

            HankakuEi_Check = False
            If (strContentName = "") Then
                HankakuEi_Check = False
                Exit Function
            End If

            MatchContent = Regex.Match(strContentName, "^[A-Z]+$")

            If (MatchContent.Success) Then
                HankakuEi_Check = True

            Else
                HankakuEi_Check = False

            End If

        Catch ex As Exception

            HankakuEi_Check = False
        End Try
    End Function
    '===================================================================
    '   機能      :  「メール選択受信」処理
    '   返り値    :  0 = 正常
    '               以外 = 異常
    '   機能説明  : 
    '   備考      : 
    '===================================================================
    Function NAAP02_MailRcv_Proc(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Integer
        ' Returns 0 or -1, with details in lngErrCode and strErrMsg. The steps run in a fixed
        ' order: read the next number, receive into a folder keyed by it, write each received
        ' entry, store the new sequence, then log and prune the list. A failure before the
        ' sequence is stored returns -1 without touching the list.
        Try
            '変数定義
            '管理番号 ("yyyyMMsssssss")
            Dim strKakuNo As String

            Dim lngWKMailCount As Integer = 0
            '漢数字固有変数用
            Dim strKakuDay As String
            Dim lngKakuSeq As Integer
            Dim strReceiveMailFolder As String

            Dim lngNo As Integer
            Dim blnNotFound As Boolean

            Dim blnRet As Boolean

            ' メール情報テーブル
            '   管理番号
            Dim strMailKanriNO As String

            ' メール情報
            '   件名
            Dim strMailSubject As String
            '   From
            Dim strMailFrom As String
            '   To
            Dim strMailTo As String
            '   Date
            Dim strMailDate As String
            '   Now
            Dim dteMailNow As DateTime

            ' IFエリア情報
            '   IFエリア
            Dim strMailIFArea As String
            '   拡張1エリア
            Dim strMailEx1Area As String
            '   拡張2エリア
            Dim strMailEx2Area As String
            '   拡張3エリア
            Dim strMailEx3Area As String

            ' 連絡情報
            '   連絡種別
            Dim strIFContactType As String
            '   連絡種別詳細
            Dim strIFContactSubType As String
            '   連絡情報
            Dim strIFContactInfo As String
            '   連絡情報詳細
            Dim strIFContactDetail As String
            '   作成日時
            Dim strIFContactCreateDate As String
            '   サイズ
            Dim strIFContactSize As String
            '   削除予定日時
            Dim strIFContactDeleteDate As String
            '   連絡手段URL
            Dim strIFContactURL As String
            '   連絡SEQNO
            Dim strIFContactSeqNO As String
            '   連絡発生システム名
            Dim strIFContactSysName As String
            '   連絡固有項目
            Dim strIFContactParam As String
            '   連絡共通番号
            Dim strIFContactUniNO As String
            '   添付ファイル数
            Dim strIFContactFileCount As String

            ' 返信情報
            '   受信日時
            Dim strIFContactReceiveDate As String

            ' ステータス情報
            '   処理結果
            Dim strIFContactResult As String
            '   処理結果コード
            Dim strIFContactResultCode As String


            Dim lngErrorCode As Integer
            Dim strErrorMessage As String

            Dim lngMailErrMany As Integer

            Dim strPopServer As String
            Dim lngRtn As Integer

            Dim lngR_idx As Integer
            Dim lngC_idx As Integer

            Dim strSelectSW As String
            Dim intSubject As Integer

            Dim blnWKRet As Boolean
            Dim lngMailSize As Integer
            Dim lngRow As Integer
            Dim strUidl As String
            Dim strKanriNo As String

            Dim strDenbnNm As String
            Dim strDate As String

            Dim lngRemove As Integer

            '管理番号テーブルから新しい管理番号を取得する
            strKakuNo = ""
            strErrorMessage = ""
            lngMailErrMany = 0

            ' strKakuNo is reused later for each mail's own number from g_InfoTbl; here it holds
            ' the reserved number only long enough to split it.
            blnWKRet = NAAP01_KakuNo_Get(strKakuNo, lngErrorCode, strErrorMessage)

            If blnWKRet = False Then
                '失敗
                g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 管理番号テーブルの読み込みでエラーが発生しました。再度、ﾒｰﾙ選択受信を実行して下さい。  Code=" & lngErrorCode & " Reason=" & strErrorMessage & vbCrLf
                lngErrCode = lngErrorCode
                strErrMsg = "管理番号の取得エラー " & strErrorMessage
                Return -1
            Else
                '正常時
                '変数代入
                strKakuDay = Mid(strKakuNo, 1, 6)
                ' The first six characters become strKakuDay, and characters 7–10 are read as an
                ' integer. For example, "ABCDEF0012345" gives "ABCDEF" and 12. A short or
                ' non-numeric value makes CInt raise, which ends in the Catch with -1.
                lngKakuSeq = CInt(Mid(strKakuNo, 7, 4))
            End If

            ' Received files go under the application directory in
            ' System\MailData\<g_strOwnNo>\R_Mail, the same folder NAAP01_ReceiveFolder_Delete is
            ' given on failure.
            strReceiveMailFolder = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail"
            ' Logging and retry settings are copied into the _HanyoRB globals before the receive
            ' dialog runs.
            g_lngErrorLogSW_HanyoRB = g_lngActLogSW
            g_lngTraceLogSW_HanyoRB = g_lngTraceLogSW
            g_lngRetryCnt_HanyoRB = g_lngRetryCnt
            g_lngRetrySleepTime_HanyoRB = g_lngRetrySleepTime
            ' A g_strConnInfoChange of "0" selects the address in g_strConnIpAddr; any other
            ' value, including empty, uses g_strPop3Server.
            If String.Equals(g_strConnInfoChange, "0") Then
                lngRtn = NAAP02_MailReceive(g_strConnIpAddr, strReceiveMailFolder, strKakuDay, lngKakuSeq, g_strUserID, g_strUserPassword)
            Else
                lngRtn = NAAP02_MailReceive(g_strPop3Server, strReceiveMailFolder, strKakuDay, lngKakuSeq, g_strUserID, g_strUserPassword)
            End If
            If lngRtn <> 0 Then
                ' After a failed receive, the folder for this day and sequence is removed. The
                ' reported error comes from HanyoRB.g_lngErrCD and HanyoRB.g_strErrMsg, not from
                ' lngErrorCode. If the removal also fails, a note is appended to the message.
                blnWKRet = NAAP01_ReceiveFolder_Delete(strReceiveMailFolder, strKakuDay, lngKakuSeq, lngErrorCode, strErrorMessage)
                If blnWKRet = True Then
                    lngErrCode = HanyoRB.g_lngErrCD
                    strErrMsg = HanyoRB.g_strErrMsg
                Else
                    lngErrCode = HanyoRB.g_lngErrCD
                    strErrMsg = HanyoRB.g_strErrMsg & " 受信ﾌｫﾙﾀﾞも削除できません。"
                End If

                Return -1
            End If

            ' g_lngMailSeq is taken as the count of received entries, so the loop covers indexes 0
            ' to g_lngMailSeq - 1 of g_InfoTbl. A count of 0 gives an upper bound of -1, and the
            ' loop body does not run.
            lngR_idx = g_lngMailSeq - 1

            '-------------------------------------------------
            ' Inputディレクトリから取得したデータを保存
            ' N_TBL、IFA_TBL、IFB_TBL、IFC_TBL、IFD_TBL
            ' に書き込む
            '-------------------------------------------------
            '外部クラス->外部テーブル->メンバー変数へ代入
            For lngNo = 0 To lngR_idx

                ' Each entry carries its own number, which replaces the reserved one for this
                ' write and its log line.
                strKakuNo = g_InfoTbl(lngNo).strTbl_KakuNo

                strMailSubject = g_InfoTbl(lngNo).strTbl_Subject
                strMailFrom = g_InfoTbl(lngNo).strTbl_From
                strMailTo = g_InfoTbl(lngNo).strTbl_To
                strMailDate = g_InfoTbl(lngNo).strTbl_Date
                dteMailNow = g_InfoTbl(lngNo).dteTbl_Now

                strMailIFArea = g_InfoTbl(lngNo).strTbl_IFArea
                strMailEx1Area = g_InfoTbl(lngNo).strTbl_Ex1Area
                strMailEx2Area = g_InfoTbl(lngNo).strTbl_Ex2Area
                strMailEx3Area = g_InfoTbl(lngNo).strTbl_Ex3Area

                strIFContactType = g_InfoTbl(lngNo).strTbl_IFContactType
                strIFContactSubType = g_InfoTbl(lngNo).strTbl_IFContactSubType
                strIFContactInfo = g_InfoTbl(lngNo).strTbl_IFContactInfo
                strIFContactDetail = g_InfoTbl(lngNo).strTbl_IFContactDetail
                strIFContactCreateDate = g_InfoTbl(lngNo).strTbl_IFContactCreateDate
                strIFContactSize = g_InfoTbl(lngNo).strTbl_IFContactSize
                strIFContactDeleteDate = g_InfoTbl(lngNo).strTbl_IFContactDeleteDate
                strIFContactURL = g_InfoTbl(lngNo).strTbl_IFContactURL
                strIFContactSeqNO = g_InfoTbl(lngNo).strTbl_IFContactSeqNO
                strIFContactSysName = g_InfoTbl(lngNo).strTbl_IFContactSysName
                strIFContactParam = g_InfoTbl(lngNo).strTbl_IFContactParam
                strIFContactUniNO = g_InfoTbl(lngNo).strTbl_IFContactUniNO
                strIFContactFileCount = g_InfoTbl(lngNo).strTbl_IFContactFileCount


                strIFContactReceiveDate = g_InfoTbl(lngNo).strTbl_IFContactReceiveDate
                strIFContactResult = g_InfoTbl(lngNo).strTbl_IFContactResult
                strIFContactResultCode = g_InfoTbl(lngNo).strTbl_IFContactResultCode

                '連絡情報の送信日時,処理結果,処理結果コード
                lngRtn = NAAP01_DensoTbl_Write_Proc(strKakuNo, _
                                           strMailSubject, strMailFrom, strMailTo, strMailDate, dteMailNow, _
                                           strMailIFArea, strMailEx1Area, strMailEx2Area, strMailEx3Area, _
                                            strIFContactType, strIFContactSubType, strIFContactInfo, strIFContactDetail, _
                                            strIFContactCreateDate, strIFContactSize, strIFContactDeleteDate, strIFContactURL, _
                                            strIFContactSeqNO, strIFContactSysName, strIFContactParam, _
                                            strIFContactUniNO, strIFContactFileCount, _
                                            strIFContactReceiveDate, _
                                            strIFContactResult, strIFContactResultCode, _
                                            lngErrorCode, strErrorMessage)
                ' A failed write is counted and logged but does not stop the loop, so later
                ' entries are still written. The success line reads g_MailTbl at the same index,
                ' so g_MailTbl needs an entry at every index the loop visits.
                If lngRtn <> 0 Then
                    lngMailErrMany = lngMailErrMany + 1
                    g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択受信処理でエラーが発生しました。 Subject='" & strMailSubject & _
                                            "',IFArea='" & strMailIFArea & _
                                            "' 管理番号='" & strKakuNo & _
                                            "' Code=" & lngErrorCode & " Reason=" & strErrorMessage & vbCrLf
                Else
                    g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " データを受信しました。 電文種別='" & g_MailTbl(lngNo).strTbl_DenbnNm & _
                                                "',送信日時='" & g_MailTbl(lngNo).strTbl_Date & _
                                                "',メールサイズ='" & g_MailTbl(lngNo).strTbl_MailSize & _
                                                "'" & vbCrLf
                End If
            Next lngNo

            '------------------------------------------------
            ' 追加分１-1 2004.03.03 処理 Start
            '------------------------------------------------
            '管理番号に１を加算して再度書き込み
            '連番を+1する
            blnWKRet = NAAP01_KakuNo_Let(g_lngMailSeq, lngErrorCode, strErrorMessage)
            ' The sequence is stored only after all writes. If storing fails, -1 is returned and
            ' the list is neither logged nor pruned.
            If blnWKRet = False Then
                '失敗
                g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 管理番号テーブルの更新でエラーが発生しました。  Code=" & lngErrorCode & " Reason=" & strErrorMessage & vbCrLf
                lngErrCode = lngErrorCode
                strErrMsg = "管理番号の更新エラー " & strErrorMessage

                Return -1
            End If


            ' Rows whose strSelectSW is neither "0" nor "5" are counted as missing and logged one
            ' by one; their count feeds the error total below.
            For lngRow = 0 To NAAPC1.dtbMailRcvList.Rows.Count - 1

                Dim strSelect As String = CStr(NAAPC1.dtbMailRcvList.Rows(lngRow)("strSelectSW"))
                strDenbnNm = CStr(NAAPC1.dtbMailRcvList.Rows(lngRow)("strDenbnNm"))
                strDate = CStr(NAAPC1.dtbMailRcvList.Rows(lngRow)("strDate"))
                lngMailSize = CInt(NAAPC1.dtbMailRcvList.Rows(lngRow)("lngMailSize"))
                If Not strSelect.Equals("0") And Not strSelect.Equals("5") Then
                    lngWKMailCount = lngWKMailCount + 1
                    g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " データが存在しませんでした。 電文種別='" & strDenbnNm & _
                                                "',送信日時='" & strDate & _
                                                "',メールサイズ='" & lngMailSize & _
                                                "'" & vbCrLf
                End If

            Next

            ' The normal count is g_lngMailMany minus write errors minus missing rows. For
            ' example, 10 mails with 1 write error and 2 missing rows give normal=7 and error=3.
            g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " " &
                                g_lngMailMany & "件(正常=" & (g_lngMailMany - lngMailErrMany - lngWKMailCount) & "件,エラー=" & (lngMailErrMany + lngWKMailCount) & "件)のメールを受信しました。" & vbCrLf


            '受信完了のデータをメール選択受信一覧データセットから削除し、［メール選択受信一覧フレーム］のリストより削除する。
            '詳細設計の変更（UIDLで比較する。）注：この時点で比較可能<-lngMailSeq-1をはじめに設定
            '削除処理
            For lngRemove = (NAAPC1.dtbMailRcvList.Rows.Count - 1) To 0 Step -1
                ' Walks from the last row down, so deleting a row does not shift indexes still to
                ' be visited. Each row whose strSelectSW is not "0" first loses its ListView item,
                ' matched on strUidl in SubItems(8), and then its table row is deleted.
                Dim curStrSeq As String = CStr(NAAPC1.dtbMailRcvList.Rows(lngRemove)("strSelectSW"))
                Dim curUidl As String = CStr(NAAPC1.dtbMailRcvList.Rows(lngRemove)("strUidl"))
                'リストをループしu管理番号に一致する項目を削除する。複数は無要件。

                If Not curStrSeq.Equals("0") Then
                    Dim stridlNo As String
                    'u管理番号に一致するListViewを削除
                    For lngListView As Integer = NAAG43.lstListView.Items.Count - 1 To 0 Step -1

                        stridlNo = NAAG43.lstListView.Items.Item(lngListView).SubItems(8).Text
                        If stridlNo.Equals(curUidl) Then
                            'ListViewアイテムの削除
                            NAAG43.lstListView.Items.Remove(NAAG43.lstListView.Items.Item(lngListView))
                            ' Stops at the first match, so only one item per UIDL is removed even
                            ' if duplicates exist.
                            Exit For
                        End If

                    Next
                    'メール選択受信一覧データセットレコードの削除
                    NAAPC1.dtbMailRcvList.Rows(lngRemove).Delete()

                End If
            Next
            lngErrCode = 0
            strErrMsg = ""
            Return 0
        Catch ex As Exception
            ' Any exception returns -1 with the Err details, including CInt on a bad value or CStr
            ' on a null column in the list table. Steps already completed are not undone.
            lngErrCode = Err.Number
            strErrMsg = Err.Description
            Return -1
        End Try
    End Function

    '===================================================================
    '   機能      :  メール受信処理
    '   返り値    :  0 = 正常
    '               以外 = 異常
    '   機能説明  : 
    '   備考      : 
    '===================================================================
    Function NAAP02_MailReceive(ByVal strPopServer As String, ByVal strReceiveMailFolder As String, ByVal strKakuDay As String, ByVal lngKakuSeq As Integer, ByVal strUserID As String, ByVal strPassword As String) As Integer
        ' Passes its parameters to the HanyoRJ dialog through module globals, overwriting
        ' g_strUserID and g_strUserPassword. Returns 0 only when g_lngErrCD is still 0 after the
        ' dialog closes.
        Try

            '変数初期化
            g_lngErrCD = 0
            g_strErrMsg = Nothing

            g_strPopServer = strPopServer
            g_strReceiveMailFolder = strReceiveMailFolder
            g_strKakuDay = strKakuDay
            g_lngKakuSeq = lngKakuSeq
            g_strUserID = strUserID
            g_strUserPassword = strPassword

            HanyoRJ.ShowDialog()
            HanyoRJ.Dispose()
            ' Runs after the dialog closes on both success and failure, so NAAG43 is left disabled
            ' whenever this method returns normally.
            NAAG43.Enabled = False


            If g_lngErrCD = 0 Then
                '正常時、0を返す
                Return 0
            Else
                Return -1

            End If

        Catch ex As Exception
            ' An exception stores its details in g_lngErrCD and g_strErrMsg, the same globals the
            ' result is judged by.
            g_lngErrCD = Err.Number
            g_strErrMsg = Err.Description
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Counterpart of NAAP02_MailRcv_Proc for deletion. g_MailTbl is cleared and HanyoRK runs. When
    ''' g_lngErrCD is zero, the list table is read to log deletions and missing rows, a summary is
    ''' written and the list is pruned. True comes only from that path.
    ''' </summary>
    Function NAAP02_MailDel_Proc() As Boolean
        Try
            '変数初期化
            g_lngErrCD = 0
            g_strErrMsg = Nothing
            ' Setting g_MailTbl to Nothing before the dialog drops any per-mail data left from an
            ' earlier receive.
            g_MailTbl = Nothing

            '入力データの検索処理(漢字No.2.7.)
            g_lngErrorLogSW_HanyoRB = g_lngActLogSW
            g_lngTraceLogSW_HanyoRB = g_lngTraceLogSW
            HanyoRK.ShowDialog()
            HanyoRK.Dispose()

            '【リターンコード=0のとき】
            If g_lngErrCD = 0 Then
                '一覧のデータを調査し、5の存在すれば、5はメール削除の対象である。
                '　一覧のデータリスト5にてログ出力
                '　一覧のデータリスト1~4,6~にてログ出力
                '　サマリー行(削除データ数/条件削除数)の出力
                '　一覧リストのデータを削除（キーはuidl）。：ここまで削除を実行済み（削除出来たのかもしれませんが）

                '一覧のデータを調査し、5の存在すれば、削除対象である。
                Dim strName As String
                Dim strDenbnNm As String
                Dim strSelectSW As String
                Dim strDeleteNo As String
                Dim strDeleteDate As String
                Dim lngDeleteSize As Integer
                Dim strDeleteMailHead As String
                Dim lngIdx As Integer
                Dim lngWkIdx As Integer

                For lngIdx = 0 To NAAPC1.dtbMailRcvList.Rows.Count - 1
                    ' Rows marked "5" are logged as deleted, with the subject taken from
                    ' strMailHead. Equals is called on the column value, so it matches only when
                    ' the column holds the string "5".
                    If NAAPC1.dtbMailRcvList.Rows(lngIdx)("strSelectSW").Equals("5") Then
                        '削除するメールを一覧にログ出力
                        strDenbnNm = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strDenbnNm"))
                        strDeleteDate = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strDate"))
                        lngDeleteSize = CInt(NAAPC1.dtbMailRcvList.Rows(lngIdx)("lngMailSize"))
                        strDeleteMailHead = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strMailHead"))

                        g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " データを削除しました。 電文種別='" & strDenbnNm & _
                                                "',送信日時='" & strDeleteDate & _
                                                "',メールサイズ='" & lngDeleteSize & _
                                                "',件名='" & strDeleteMailHead & _
                                                "'" & vbCrLf

                    End If
                Next

                '一覧のデータリスト選択項目が空白ではない場合、ログ出力（削除そのものは、メール選択受信と変わらず）
                For lngIdx = 0 To NAAPC1.dtbMailRcvList.Rows.Count - 1
                    ' This second pass over the same rows logs rows that are neither "0" nor "5"
                    ' as not found. It only writes log lines and does not change the summary
                    ' counts.
                    strSelectSW = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strSelectSW"))
                    strName = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strDenbnNm"))
                    strDeleteDate = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strDate"))
                    lngDeleteSize = CInt(NAAPC1.dtbMailRcvList.Rows(lngIdx)("lngMailSize"))

                    '削除されなかったメールの表示。
                    If Not strSelectSW.Equals("0") And Not strSelectSW.Equals("5") Then

                        g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " データが存在しませんでした。 電文種別='" & strName & _
                                                "',送信日時='" & strDeleteDate & _
                                                "',メールサイズ='" & lngDeleteSize & _
                                                "'" & vbCrLf

                    End If

                Next

                ' The summary takes the normal count from g_lngMailRcv and the error count as
                ' g_lngMailMany minus it, so 8 and 6 give normal=6 and error=2. Unlike the receive
                ' summary, this one does not subtract the not-found rows logged above.
                g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & g_lngMailMany & "件(正常=" & g_lngMailRcv & "件,エラー=" & (g_lngMailMany - g_lngMailRcv) & "件)のメールを削除しました。" & vbCrLf


                '受信完了のデータをメール選択受信一覧データセットから削除し、［メール選択受信一覧フレーム］のリストより削除する。
                '詳細設計の変更（UIDLで比較する。）
                '削除処理
                Dim strUidl As String
                ' Prunes backward as NAAP02_MailRcv_Proc does: every row not marked "0" loses its
                ' ListView item, matched through SubItems(8), and its table row.
                For lngIdx = (NAAPC1.dtbMailRcvList.Rows.Count - 1) To 0 Step -1
                    strSelectSW = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strSelectSW"))
                    strUidl = CStr(NAAPC1.dtbMailRcvList.Rows(lngIdx)("strUidl"))
                    'リストをループしu管理番号に一致する項目を削除する。複数は無要件。

                    If Not strSelectSW.Equals("0") Then
                        Dim stridlNo As String
                        'u管理番号に一致するListViewを削除
                        For lngWkIdx = NAAG43.lstListView.Items.Count - 1 To 0 Step -1

                            stridlNo = NAAG43.lstListView.Items.Item(lngWkIdx).SubItems(8).Text
                            If stridlNo.Equals(strUidl) Then
                                'ListViewアイテムの削除
                                NAAG43.lstListView.Items.Remove(NAAG43.lstListView.Items.Item(lngWkIdx))
                                Exit For
                            End If

                        Next
                        'メール選択受信一覧データセットレコードの削除
                        NAAPC1.dtbMailRcvList.Rows(lngIdx).Delete()

                    End If
                Next

                NAAP02_MailDel_Proc = True
            Else
                g_strTxtStatus = g_strTxtStatus & Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択削除処理でエラーが発生しました。  Code=" & g_lngErrCD & " Reason=" & g_strErrMsg & vbCrLf
                NAAP02_MailDel_Proc = False
            End If

        Catch ex As Exception
            ' As in the listing method, an exception is logged with the Err details, and the list
            ' and table stay as they were.
            g_strTxtStatus = g_strTxtStatus & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " 選択削除処理でエラーが発生しました。 Code=" & Err.Number & " Reason=" & Err.Description & vbCrLf
            NAAP02_MailDel_Proc = False
        End Try
    End Function
    '指定キーワードの分割する関数
    '引数１：分割する文字列
    '引数２：分割するキーワード
    '引数３：コピー先の配列
    '戻り値：分割した要素数
    Public Function SplitMoji(ByVal strMoji As String, ByVal strBunk As String, _
                        ByRef strTbl() As String, ByRef lngMax As Integer) As Integer
        ' Splits strMoji on the separator strBunk into strTbl, trims each piece and returns the
        ' number of pieces. lngMax caps the count: 0 means no cap, a negative cap is reset to 0
        ' (and the caller sees that through ByRef), and with a cap the last slot takes the
        ' remainder unsplit. For example, "a, b, c" split on "," gives "a", "b", "c" and 3 with
        ' lngMax 0, but "a" and "b, c" and 2 with lngMax 2. Empty or blank input returns 0 and
        ' leaves strTbl unchanged.
        Try
            '読込む最大配列数
            If lngMax < 0 Then lngMax = 0
            Dim lngPos As Integer
            Dim i As Integer
            'キーワードの文字バイト数を求める
            Dim intcheck As Integer = strBunk.Length

            '先頭と末尾の空白除去
            strMoji = strMoji.Trim()
            'First care
            'キーワードの位置を求める
            lngPos = strMoji.IndexOf(strBunk) + 1
            ' lngPos is 1-based, one more than IndexOf, so 0 means no separator remains. Each
            ' piece is the lngPos - 1 characters before the separator, and the rest starts just
            ' past the separator's length in characters. ReDim Preserve sets strTbl to exactly i +
            ' 1 elements each time, so an array passed in larger ends at the returned length.
            i = 0
            ' With a cap, the loop stops once i + 1 reaches lngMax, which leaves the final slot
            ' for the remainder. Because And evaluates every operand, all three conditions are
            ' checked on each pass.
            Do While (strMoji.Length > 0 And lngPos > 0 And (lngMax = 0 Or lngMax > i + 1))

                'Core 配列数の拡張
                ReDim Preserve strTbl(i)
                '文字列の取込み
                strTbl(i) = Convert.ToString(strMoji.Substring(0, lngPos - 1).Trim)

                '残りの文字列変換
                strMoji = strMoji.Substring(lngPos + intcheck - 1).TrimStart

                'Continue care
                'キーワードの位置を求める
                lngPos = strMoji.IndexOf(strBunk) + 1
                i = i + 1
            Loop
            ' The text after the last separator, or the whole string when there was none, becomes
            ' the last element. For example, "abc" split on "," returns one element, "abc", while
            ' "a," returns just "a" because nothing follows the comma.
            If strMoji.Length > 0 Then
                '配列数の拡張
                ReDim Preserve strTbl(i)
                '最後の文字列の取込
                strTbl(i) = Convert.ToString(strMoji.Trim)
                i = i + 1
            End If

            '戻り値（配列数）
            SplitMoji = i
        Catch ex As Exception
            ' An exception returns 0, even though strTbl may already have been resized and partly
            ' filled.
            SplitMoji = 0
        End Try

    End Function
End Module
