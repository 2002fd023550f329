' Shared helpers that mark a transmission-mail row as file-output, read data-type rows into caller
' lists, append to a monthly CSV operation log, rename a file with retries, validate date and time
' strings and build check digits, plus record structures and two ListView helper classes. The
' database functions use the module-wide connection g_objADOCn, and the update also filters on
' g_strOwnNo, so both must be set before these functions are called. Most functions signal failure
' with a False result, and some also fill ByRef code and message arguments. The log writer instead
' shows a message box.
Imports System.Text
Imports System.IO
Imports System.IO.StreamReader
Imports System.IO.StreamWriter
Imports System.Net.Mail
Imports Dart.Mail
Imports Dart.Mail.Smtp
Imports Dart.Mail.Pop3
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Partial Module NAAP01


    ''********************************************************************************
    ''機能      : ファイル出力済フラグ更新
    ''引数      : ARG1 - 確定番号
    ''                  : ARG2 - エラーコード(0:正常 <>0:異常)
    ''          : ARG3 - エラーメッセージ
    ''返り値    : True - 正常終了、False - エラー終了
    ''機能説明  : 
    ''備考      : 
    ''
    ''更新      : 
    ''
    ''
    ''********************************************************************************
    Public Function NAAP01_Update_FileOutputFlg(ByVal strKakuNo As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean

        Dim objRec As New ADODB.Recordset
        Dim strSQL As String

        Try

            '## 伝送メール情報より該当の確定番号のメールを取得する
            strSQL = "SELECT * FROM N0010_DENSOTBL WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "'AND N0010_KAKUNO='" & Replace(strKakuNo, "'", "''") & "'"

            ' The transaction starts before the recordset opens, so the pessimistic lock taken by
            ' Open and the Update below commit or roll back together. Each path after this point
            ' ends the transaction with CommitTrans or RollbackTrans.
            g_objADOCn.BeginTrans()

            ' A keyset cursor with pessimistic locking lets the row be edited in place. Only the
            ' first matching row is changed, even if the query returns several.
            objRec.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

            If Not objRec.EOF Then

                ' N0010_YOBI2 is set to the string "1" as the file-output flag, and no other
                ' column is touched.
                objRec.Fields("N0010_YOBI2").Value = "1"
                objRec.Update()
                objRec.Close()

                g_objADOCn.CommitTrans()

                lngErrCode = 0
                strErrMsg = Nothing

                Return True

            Else
                ' A missing key is not treated as an exception: the code is -1, the transaction is
                ' rolled back and False is returned.
                lngErrCode = -1
                strErrMsg = "伝送メール情報(N0010_DENSOTBL)テーブルにキーが存在しません。"
                objRec.Close()
                g_objADOCn.RollbackTrans()

                Return False
            End If


        Catch ex As Exception
            ' The code and text come from the VB Err object, which holds the values for the
            ' exception just caught.
            lngErrCode = Err.Number
            strErrMsg = Err.Description

            g_objADOCn.RollbackTrans()

            ' The recordset may never have opened, or may already be closed if the failure came
            ' after Close. It is therefore closed only when its state is not closed.
            If objRec.State <> ADODB.ObjectStateEnum.adStateClosed Then
                objRec.Close()

            End If


            Return False
        End Try

    End Function

    '********************************************************************************
    '機能      : 操作ログ出力関数
    '引数      : arg1 - メッセージ（操作内容）
    '返り値    : なし
    '機能説明  : 
    '備考      : 
    '
    '更新      : 2007/8/7
    '
    '
    '********************************************************************************
    Public Sub NAAP01_AddLogMsg(ByVal strMsg As String)

        ' Every failure in building the path, creating the folder or writing is caught below and
        ' shown as a critical message box. No exception reaches the caller, and nothing is
        ' returned.
        Try

            Dim stWrite As StreamWriter

            Dim strFilePath As String
            Dim strFileName As String
            Dim strMakeDate As String

            Dim strLogMsg As String = String.Empty

            '出力先のパスを設定
            strFilePath = My.Application.Info.DirectoryPath & "\" & "system" & "\" & "log" & "\" & _
                            Date.Now.ToString("yyyy")

            'ファイル名を設定
            strFileName = "Log_" & Date.Now.ToString("yyyyMM") & ".csv"

            'ディレクトリがなかったら作成する
            If Not Directory.Exists(strFilePath) Then
                ' The yearly folder under system\log beside the executable is created on first
                ' use. CreateDirectory also creates any missing parent folders.
                Directory.CreateDirectory(strFilePath)
            End If

            '書き込み行作成
            strLogMsg = Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & _
                         strMsg + "," + System.Environment.UserName + "," + g_strUserID

            'ログファイルオープン
            stWrite = New StreamWriter(System.IO.Path.Combine(strFilePath, strFileName), True, System.Text.Encoding.Default)

            'ログファイルに書き込み
            stWrite.WriteLine(strLogMsg)

            ' Each row is the timestamp, message, Windows user name and application user ID,
            ' separated by commas. It is appended (the second argument True) in the system ANSI
            ' code page to a file named by year and month, so a call in March goes to
            ' Log_yyyy03.csv inside that year's folder. The message is not quoted, so commas
            ' inside it add columns.
            stWrite.Flush()

            'ファイルを閉じる
            stWrite.Close()

        Catch ex As Exception
            ' The error text is read from Err after the exception, and the dialog title is
            ' NAA_MSG_ID.
            MsgBox("操作ログの出力にエラーが発生しました。" & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description, MsgBoxStyle.Critical, NAA_MSG_ID)
        End Try

    End Sub

    ''' <summary>
    ''' ファイル名変更処理
    ''' </summary>
    ''' <param name="oldPath">元のパス</param>
    ''' <param name="newPath">名前変更後のパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NAAP01_FileRename(ByVal oldPath As String,
                                      ByVal newPath As String,
                                      ByRef errCode As Integer,
                                      ByRef errMsg As String) As Boolean

        ' cntRetry runs from 0 to 3, so Rename is tried up to four times, with no pause between
        ' attempts.
        Dim cntRetry As Integer = 0

        '失敗した場合3回まで再度処理を行う
        For cntRetry = 0 To 3
            ' A successful Rename falls through to Exit For. A failure on attempts 0 to 2 moves on
            ' to the next attempt. Only a failure on attempt 3 fills errCode and errMsg from Err
            ' and returns False. On success, errCode and errMsg are left unchanged.
            Try
                '名称変更
                Rename(oldPath, newPath)
            Catch ex As Exception
                '失敗した場合
                If cntRetry = 3 Then
                    '3回実行した場合
                    errCode = Err.Number
                    errMsg = Err.Description
                    Return False
                Else
                    Continue For
                End If
            End Try
            Exit For
        Next

        Return True

    End Function

    ''********************************************************************************
    ''機能      : YYYYMMDD日付形式のチェック
    ''引数      : 
    ''          : strDate - 日付
    ''          : strTime - 時間
    ''                  : 
    ''返り値    : True - 日付正常
    ''機能説明  : 
    ''
    ''備考      : 
    ''
    ''更新      : 
    ''********************************************************************************
    Public Function IsDate_YYYYMMDDHHMMSS(ByVal strDate As String, ByVal strTime As String) As Boolean

        ' Builds a "yyyy/MM/dd HH:mm:ss" string from the first 8 characters of strDate and the
        ' first 6 of strTime, and lets CDate decide whether it is valid; a 30th of February, for
        ' example, is rejected and returns False. Strings shorter than 8 or 6 characters, Nothing
        ' arguments and non-digit parts also raise and return False. Characters past those
        ' positions are ignored.
        Try
            Dim tmpDate As Date

            tmpDate = CDate(strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2) & " " & _
                            strTime.Substring(0, 2) & ":" & strTime.Substring(2, 2) & ":" & strTime.Substring(4, 2))

            Return True

        Catch
            Return False
        End Try

    End Function

    ''********************************************************************************
    ''機能      : チェックデジット算出処理
    ''引数      : ARG1 - チェックデジット算出対象コード
    ''          : ARG2 - チェックデジット算出結果
    ''返り値    : True - 正常終了、False - エラー終了
    ''機能説明  : 
    ''
    ''備考      : 
    ''
    ''更新      : 2009/09/16
    ''
    ''********************************************************************************
    Public Function fncGetChkDgt(ByVal strFromCD As String, _
                                 ByRef strToCD As String) As Boolean
        ' Computes one check digit over a numeric code. Digits are weighted 2,1,2,1 from the left,
        ' the digits of each product are summed, and the check digit is the tens complement of the
        ' total's last digit. The result is strFromCD with that digit appended.
        Try
            Dim strTempCD As String        'テンポラリコード

            Dim strBit As String            '一桁の数字
            Dim intBit As Integer           '一桁の数字（数値）

            Dim intKey As Integer           'キーコード
            Dim intLeng As Integer          '桁数
            Dim intCtr As Integer           'ループカウンタ

            Dim intCDCtr As Integer         'チェックデジットカウンタ
            Dim intChkDgt As Integer        'チェックデジット

            Dim blnChkCD As Boolean         '文字チェック結果

            'チェックデジット算出対象コード設定
            strTempCD = strFromCD.Trim
            ' strToCD is preset to the unchanged input, so a rejected code leaves the caller with
            ' its original value. The result built below also starts from the untrimmed strFromCD.
            strToCD = strFromCD

            '文字列チェック
            blnChkCD = IsNumeric(strTempCD)
            ' An empty code, or any other text IsNumeric rejects, returns False without an
            ' exception. Values IsNumeric accepts that are not plain digits, such as a sign or a
            ' decimal point, fail later in Convert.ToInt32 and reach the Catch, which also returns
            ' False. A Nothing input fails at Trim and returns False the same way.
            If blnChkCD = False Then
                fncGetChkDgt = False
                Exit Function
            End If

            'キーコード計算

            intLeng = strTempCD.Length
            intKey = 0: intCtr = 0

            ' Each pass handles one pair of positions: even indexes are doubled and odd indexes
            ' are used as they are. The check after the first half stops an odd-length code in the
            ' middle of a pair.
            While intLeng > intCtr
                'キーコード計算処理（2掛け）
                strBit = strTempCD.Substring(intCtr, 1)
                intBit = Convert.ToInt32(strBit)
                intBit = intBit * 2
                ' Int(intBit / 10) + intBit Mod 10 adds the digits of the product, so a doubled 7
                ' gives 14 and contributes 1 + 4 = 5.
                intKey = intKey + (Int(intBit / 10)) + (intBit Mod 10)

                intCtr = intCtr + 1
                If intLeng <= intCtr Then
                    Exit While
                End If

                'キーコード計算処理（1掛け）
                strBit = strTempCD.Substring(intCtr, 1)
                intBit = Convert.ToInt32(strBit)
                intBit = intBit * 1
                intKey = intKey + (Int(intBit / 10)) + (intBit Mod 10)

                intCtr = intCtr + 1
            End While

            'チェックデジット算出処理
            intCDCtr = intKey Mod 10
            ' For "123" the key is 2 + 2 + 6 = 10, the remainder is 0, the digit is 0 and the
            ' result is "1230". For "12" the key is 4, the digit is 10 - 4 = 6 and the result is
            ' "126".
            If intCDCtr = 0 Then
                intChkDgt = 0
            Else
                intChkDgt = 10 - intCDCtr
            End If

            'チェックデジット付コード作成
            strToCD = strFromCD + intChkDgt.ToString()

            '戻り値設定
            fncGetChkDgt = True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''********************************************************************************
    ''機能      : N1030_DATASBTTBLから該当のDUMMYキーに該当するデータを取得する
    ''引数      : ARG1 - 
    ''          : ARG2 - 
    ''返り値    : True - 正常終了、False - エラー終了
    ''機能説明  : 
    ''
    ''備考      : 
    ''
    ''更新      : 
    ''
    ''********************************************************************************
    Public Function NAAP01_DataSbtByN1030Dummy_Get(ByVal strN1030Dummy As String, _
                                                   ByRef strDataSbt As ArrayList, _
                                                   ByRef strDataSbtNm As ArrayList, _
                                                   ByRef strConvUseKbn As ArrayList) As Boolean

        Dim objRec As New ADODB.Recordset
        Dim strSQL As String

        ' Any error jumps to the label at the end, which returns False. The normal path returns
        ' before reaching that label.
        On Error GoTo NAAP01_DataSbtByN1030Dummy_Get_ERR

        objRec = CType(CreateObject("ADODB.Recordset"), ADODB.Recordset)

        ' Only the dummy key is filtered on, and single quotes in the key are doubled as SQL
        ' string literals require.
        strSQL = "SELECT * FROM N1030_DATASBTTBL WHERE N1030_DUMMY='" & Replace(strN1030Dummy, "'", "''") & "';"

        objRec.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
        '返却パラメタ
        While Not objRec.EOF
            ' Each row appends one value to each of the three lists at the same position, so index
            ' i in all three lists describes the same row. The lists are not cleared first and
            ' must already exist; a Nothing list raises an error and sends control to the error
            ' label.
            strDataSbt.Add(objRec.Fields("N1030_DATASBT").Value)
            strDataSbtNm.Add(objRec.Fields("N1030_DATASBTNM").Value)
            strConvUseKbn.Add(objRec.Fields("N1030_CONVUSEKBN").Value)
            objRec.MoveNext()
        End While
        objRec.Close()

        ' When no rows match, the function still returns True and leaves the lists unchanged.
        Return True

NAAP01_DataSbtByN1030Dummy_Get_ERR:
        NAAP01_DataSbtByN1030Dummy_Get = False

        ' The recordset is closed only if Open succeeded and it was not already closed. The lists
        ' may keep any rows appended before the error.
        If objRec.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRec.Close()
        End If

    End Function



    Enum fact

        Update = 0
        Recieve = 1

    End Enum

    Public Enum FTPDetailStatus As Integer

        Login = 0
        Get_Sd_Ini = 1
        Get_Sj_Ini = 2
        Get_Sl_Ini = 3
        download = 4

    End Enum

    Structure VERSIONTBL                  'バージョン情報テーブル

        Dim strTblVersion As String            'バージョン情報テーブルキー
        Dim lSeq As Integer               '常に１とする
        Dim dtTblReleaseDate As Date           'リリース日付
        Dim strTblText As String               '製作内容

    End Structure

    Structure ENCFILETBL                  '暗号化ファイルテーブル
        Dim strTblKakuNo As String             '確定番号
        Dim strTblDenbnSbt As String           '電文種別
        Dim strTblDenbnNm As String           '電文種別名称
        Dim strTblSeirNo As String             '整理番号
        Dim strTblSrDate As String             '送信日付
        Dim strTblFileNm As String             '添付ファイル名
    End Structure


    Structure N0010MAILTBL
        Dim strTblKakuNo As String             '確定番号
        Dim strTblSeirNo As String             '整理番号
        Dim dteTblSrDate As Date               '送信日付
        Dim strTblDenbnSbt As String           '電文種別
        Dim strTblDeleteNo As String           '削除番号
        Dim strTblAnserKbn As String           '応答区分
        Dim strTblNewMailKbn As String         '新着メール区分
        Dim strTblSubject As String            '件名
        Dim strTblParameter As String          'パラメータ
        Dim strTblDate As String               '送信・受信日時
        Dim strTblFrom As String               '送信元
        Dim strTblTo As String                 '送信先
        Dim strTblTextSubject As String        '本文中の件名
        Dim strTblText As String                '本文1行目
        Dim lngTblFileNum As Integer            '添付ファイル数
        Dim strTblAddFileNm As String             '添付ファイル名
        Dim strTblDataSbt As String             'データ種別
        Dim strTblNGErrorCD As String           'NG理由コード
        Dim strTblSinsaYM As String            '審査対象年月
        Dim lngTblSinsaFileNum As Integer           '審査書類数
        Dim strTblIFContactURL As String        '操作マニュアルの格納場所
    End Structure

    Structure Q0010MAILTBL

        Dim strTblDenbnNm As String            '電文種別名称
        Dim strTblSeirNo As String             '整理番号
        Dim strTblDeleteNo As String           '削除番号
        Dim strTblSrDate As String             '送信日付
        Dim strTblAnserInf As String           '返見区分
        Dim strTblKakuNo As String             '確定番号
        Dim strTblDenbnSbt As String           '電文種別
        Dim strTblSubject As String            '件名
        Dim strTblFrom As String               '送信元
        Dim strTblTo As String                 '送信先
        ' 2019/12/17 Add begin
        Dim strTblNGErrorCD As String         'NG理由コード
        Dim strTblNGErrorIF As String         'NG理由情報
        Dim strTblIFContactURL As String      '操作マニュアルの格納場所
        ' 2019/12/17 Add end
    End Structure

    Structure N2010USERTBL                 'TCP-SSLアカウント設定テーブル

        Dim strTblUserID As String             'ユーザーID
        Dim strTblUserPassword As String       'パスワード
        Dim strTblEntryName As String          '使用者名称
        Dim strTblSmtpServer As String         'SMTPサーバー
        Dim strTblPop3Server As String         'POP3サーバー
        Dim strTblKUserName As String          'KBN向けユーザー名
        Dim strTblKDomain As String            'KBN向けドメイン
        Dim strTblNUserName As String          '内部向けユーザー名
        Dim strTblNDomain As String            '内部向けドメイン
        Dim lngTblEncSW As Integer             '暗号化SW
        Dim strTblEncPassword As String        '暗号化パスワード
        Dim strConnType As String              '接続方式
        Dim lngAutoRcvTerm As Integer          '自動受信間隔
        Dim strUseAutoRcv As String            '自動受信SW
        Dim strLogonRcv As String              '起動時受信SW
        Dim lngSmtpPortNo As Integer           'SMTPポートNo
        Dim lngPopPortNo As Integer            'POPポートNo
        Dim strConnInfoChange As String        '接続先情報変更
        Dim strConnIpAddr As String            '接続先IPアドレス
    End Structure

    Structure DOWNLOADSOFT
        Dim strDownloadUse As String           'バージョン情報はダウンロードされているか
        Dim strRegistryPath As String           'レジストリ（software/ECASS/FAIS2(AppVersion)
        Dim strInstallPC As String           'インストール実施PC
        Dim strHexVersion As String           '１６進数のバージョン情報
        Dim strDecVersion As String           '１０進数のバージョン情報
    End Structure

    Structure DLHISTORYTBL
        Dim strTblAppKbn As String               'アプリケーション区分
        Dim strTblVersion As String             'バージョン情報テーブルキー
        Dim dtTblReleaseDate As Date            'リリース日付
        Dim dtDLDate As Date                    'ダウンロード日時
        Dim strTblFileNm As String        'ファイル名
        Dim strIntroKbn As String               '導入区分
        Dim strYobi1 As String       '予備１
        Dim strYobi2 As String       '予備２
        Dim strYobi3 As String       '予備3
        Dim strYobi4 As String       '予備4
        Dim strYobi5 As String       '予備5
        Dim strSysUserID As String               'システム用　ユーザーID
        Dim strSysRegDate As Date              '登録年月日
        Dim strSysUpdateDate As Date           '更新年月日
        Dim strDummy As String       'ダミー
    End Structure


    Private Class ListViewForC
        ''' <summary>
        ''' Has the EventHandler signature and takes the ListView as sender. When an item has focus
        ''' but is not selected, it selects that item again and then moves focus to the first
        ''' focusable control among the form's direct child controls. That control may be the list
        ''' view itself.
        ''' </summary>
        Public Sub ListView_AddSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim lvwFile As ListView
            Dim intCnt As Integer

            lvwFile = CType(sender, ListView)

            For intCnt = 0 To lvwFile.Items.Count - 1

                If lvwFile.Items(intCnt).Selected = False And lvwFile.Items(intCnt).Focused = True Then

                    lvwFile.Items(intCnt).Selected = True

                    Dim ctr As System.Windows.Forms.Control
                    ' Only the form's top-level controls are scanned, in collection order, and the
                    ' scan stops at the first one that can take focus.
                    For Each ctr In lvwFile.FindForm().Controls
                        'フォーカスを設定できるかどうか調べる
                        If ctr.CanFocus = True Then
                            ctr.Focus()                     '設定できるのならフォーカスを設定する
                            Exit For
                        End If
                    Next ctr

                    ' Only the first focused but unselected item is restored.
                    Exit For      '判定を抜ける

                End If

            Next intCnt

        End Sub
    End Class

    ''' <summary>
    ''' Compares two ListViewItem objects by the text of one sub-item column, case-insensitively,
    ''' and applies the chosen direction. SortColumn and Order only wrap the public fields, so
    ''' setting either a field or its property has the same effect.
    ''' </summary>
    Class ListViewColumnSorter
        Implements System.Collections.IComparer
        Public ColumnToSort As Integer
        Public OrderOfSort As SortOrder
        Public ObjectCompare As CaseInsensitiveComparer

        Public Sub New()
            ColumnToSort = 0
            OrderOfSort = SortOrder.None
            ' The default state is column 0 with SortOrder.None. In that state Compare returns 0,
            ' so every pair compares equal until Order is set.
            ObjectCompare = New CaseInsensitiveComparer()
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim listviewX As ListViewItem
            Dim listviewY As ListViewItem

            ' 比較するオブジェクトを ListViewItem にキャスト
            listviewX = CType(x, ListViewItem)
            ' Both arguments must be ListViewItem objects with a sub-item at ColumnToSort,
            ' otherwise the cast or the SubItems index throws. The text is compared as strings, so
            ' "10" sorts before "9".
            listviewY = CType(y, ListViewItem)

            ' 列を比較する
            Compare = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

            ' Compare is the function's own return variable, and descending order negates it, so 1
            ' becomes -1.
            If OrderOfSort = SortOrder.Ascending Then
                ' ソート順序が「昇順」の場合は，比較結果をそのまま返す
                Return Compare

            ElseIf OrderOfSort = SortOrder.Descending Then
                ' ソート順序が「降順」の場合は，比較結果に -1 を乗じて返す
                Return (-Compare)
            Else
                ' ソート順序が「なし」の場合は，0 を返す
                Return 0
            End If

        End Function

        '列インデックスのゲッターとセッター

        Public Property SortColumn() As Integer
            Set(ByVal Value As Integer)
                ColumnToSort = Value
            End Set
            Get
                Return ColumnToSort
            End Get
        End Property

        '並べ替え方向のゲッターとセッター

        Public Property Order() As SortOrder
            Set(ByVal Value As SortOrder)
                OrderOfSort = Value
            End Set
            Get
                Return OrderOfSort
            End Get
        End Property

    End Class


End Module
