' Takes one received mail that has already been unpacked into a folder for strKakuNo, reads its
' body and attachments, and hands one built record to NAAP01_DensoTbl_Add. The subject is
' classified into a two-character message-type code, which is refined by the contact fields and
' the first line of the body; for a re-examination contact it comes from the stored type of an
' earlier message read through NAAP01_N0010_Text_Get. Encrypted attachments in Files are decrypted
' through WorkFiles, and a zip among them is inspected with PELTANO_SearchArcFile for an
' examination month and an entry count. The reply fields in strIFArea then set the answer code.
' The globals g_strUserID, g_strAESFlag, g_strEncPassword and g_IsNumUser steer these steps, and
' the function returns 0 on success or -1 with lngErrCode and strErrMsg filled.
Option Strict Off
Option Explicit On

Partial Module NAAP01
	'------------------------------------------------------------------------------------------------------------------------
	'   メーラーコントロール用モジュール
	'　(Ver.2.0)
	'   [変更履歴]
	'   Ver1.0        :   新規作成                                        (2003/07/02)
	'   Ver2.0        :   発信機能の追加                                  (2012/10/05)
	'------------------------------------------------------------------------------------------------------------------------

	'******************************************************************************
	'*                   WAN接続伝送通信ソフト
	'*                         定数定義モジュール
	'*
	'******************************************************************************
	
	'-------------------------------------------------------------------------------
	' 件名定数定義(精算)
	'-------------------------------------------------------------------------------
	''' <summary>
	''' The subject words are lower-cased before comparison, but reply fields are compared with
	''' "Success" as written.
	''' </summary>
	Public Const NAA_SUCCESS As String = "Success"
	''' <summary>
	''' The trimmed subject must be exactly two words split on single spaces, and the first must
	''' equal this word after LCase; the second word is then compared, also after LCase, with the
	''' constants below, so "Transmit Result" still matches.
	''' </summary>
	Public Const NAA_TRANSMIT_S As String = "transmit"
	Public Const NAA_ACCEPT_S As String = "accept"
	Public Const NAA_DELETEREGIST_S As String = "deleteregist"
	Public Const NAA_REGIST_S As String = "regist"
    Public Const NAA_RESULT_S As String = "result"
	Public Const NAA_CONTACT_S As String = "contact"

    ''' <summary>
    ''' Compared with the first line of body.txt using plain equality, so that line must carry the
    ''' three trailing tabs as well.
    ''' </summary>
    Public Const NAA_ENC_CONTACT As String = "暗号化連絡電文" & vbTab & vbTab & vbTab
    '-------------------------------------------------------------------------------
	' ディレクトリ定数定義
	'-------------------------------------------------------------------------------

	'-------------------------------------------------------------------------------
	' デンソーテーブル電文区分定数定義
	'-------------------------------------------------------------------------------
	Public Const NAA_DEN_RESULT As String = "61"        ' 事前調査回答・審査結果
	''' <summary>
	''' Chosen only for a contact whose Val(strIFContactType) is 0 and whose body's first line
	''' equals NAA_ENC_CONTACT exactly.
	''' </summary>
	Public Const NAA_DEN_CONTACT_ENC As String = "62"   ' 連絡
	''' <summary>
	''' Also the fallback for a contact with an unlisted type and for a re-examination contact whose
	''' earlier message cannot be found.
	''' </summary>
	Public Const NAA_DEN_CONTACT As String = "71"       ' 連絡（照会）
	''' <summary>
	''' Given to a contact of type "1" whose contact info is "8" or equals NAA_DEN_DATADELETE; the
	''' string comparisons here are exact, unlike the Val test used for type 0.
	''' </summary>
	Public Const NAA_DEN_CONTACT_PRT As String = "81"   ' 連絡（通報）
	''' <summary>
	''' Used when the subject is not exactly two words, does not start with "transmit", or has an
	''' unlisted second word.
	''' </summary>
	Public Const NAA_DEN_UNNON As String = "91"         ' 対象外

	''' <summary>
	''' Replaces "61" only when the user ID starts with "A" and an archive entry name has "T" as its
	''' fourth character.
	''' </summary>
	Public Const NAA_DEN_RESULT_TEST As String = "66"   ' 事前調査回答・審査結果-テスト
	''' <summary>
	''' Replaces "81" only when the user ID starts with "A", the contact info is "8" and an
	''' attachment name has "T" as its fifth character.
	''' </summary>
	Public Const NAA_DEN_CONTACT_PRT_TEST As String = "86"  ' 連絡（通報）-テスト

    '******************************************************************************
    '* 機能 :   デンソーテーブルの登録を行う
    '* 形式 :   Function NAAP01_DensoTbl_Write_Proc( _
    '*                       strKakuNo As String, _
    '*                       strSubject As String, _
    '*                       strFrom As String, _
    '*                       strTo As String, _
    '*                       strDate As String, _
    '*                       dteNow As Date, _
    '*                       strIFArea As String, _
    '*                       strEX1Area As String, _
    '*                       strEX2Area As String, _
    '*                       strEX3Area As String, _
    '*                       strIFContactType As String, _
    '*                       strIFContactSubType As String, _
    '*                       strIFContactInfo As String, _
    '*                       strIFContactDetail As String, _
    '*                       strIFContactCreateDate As String, _
    '*                       strIFContactSize As String, _
    '*                       strIFContactDeleteDate As String, _
    '*                       strIFContactURL As String, _
    '*                       strIFContactSeqNO As String, _
    '*                       strIFContactSysName As String, _
    '*                       strIFContactParam As String, _
    '*                       strIFContactUniNO As String, _
    '*                       strIFContactFileCount As String, _
    '*                       strIFContactReceiveDate As String, _
    '*                       strIFContactResult As String, _
    '*                       strIFContactResultCode As String, _
    '*                       lngErrCode As Integer, _
    '*                       strErrMsg As String _
    '*                   ) As Integer
    '*          戻り値      0：正常，-1:エラー
    '*          strKakuNo           電子カルテ番号
    '*          strSubject          メール件名
    '*          strFrom             発信者
    '*          strTo               受信者
    '*          strDate             送信日時
    '*          dteNow              データ登録日時
    '*          strIFArea           印刷用インターフェイス領域
    '*          strEX1Area          汎用入力項目
    '*          strEX2Area          汎用入力求項目２
    '*          strEX3Area          汎用入力項目（検査依頼用[コード]なし　または　あり）
    '*          strIFContactType            連絡コマンドの種類
    '*          strIFContactSubType         連絡コマンドの区分
    '*          strIFContactInfo            連絡内容情報
    '*          strIFContactDetail          連絡内容詳細
    '*          strIFContactCreateDate      ファイル作成日時
    '*          strIFContactSize            ファイルサイズ（１Ｋ単位・１Ｋ以下は１Ｋ）
    '*          strIFContactDeleteDate      ファイル抹消日付
    '*          strIFContactURL             ダウンロード情報
    '*          strIFContactSeqNO           シーケンス番号
    '*          strIFContactSysName         送信システム名
    '*          strIFContactParam           登録時パラメータ
    '*          strIFContactUniNO           t_denbn_jyus.unino
    '*          strIFContactFileCount       sn_pdlcsinsntbl.kensaqty
    '*          strIFContactReceiveDate     sn_pdlcsinsntbl.kensaymd
    '*          strIFContactResult          sn_pdlcsinsntbl.kensariyuucd
    '*          strIFContactResultCode      U〜
    '*          lngErrCode          エラーコード（引数）
    '*          strErrMsg           エラーメッセージ（引数）
    '*
    '* 機能説明  :
    '*     1. メール件名，発信者，受信者，送信日時，インターフェイス領域
    '*       添付ファイル名を取得し，デンソーテーブルを更新する．
    '*
    '* 備考 :
    '*
    '******************************************************************************
    Function NAAP01_DensoTbl_Write_Proc( _
                    ByVal strKakuNo As String, _
                    ByVal strSubject As String, _
                    ByVal strFrom As String, _
                    ByVal strTo As String, _
                    ByVal strDate As String, _
                    ByVal dteNow As Date, _
                    ByVal strIFArea As String, _
                    ByVal strEX1Area As String, _
                    ByVal strEX2Area As String, _
                    ByVal strEX3Area As String, _
                    ByVal strIFContactType As String, _
                    ByVal strIFContactSubType As String, _
                    ByVal strIFContactInfo As String, _
                    ByVal strIFContactDetail As String, _
                    ByVal strIFContactCreateDate As String, _
                    ByVal strIFContactSize As String, _
                    ByVal strIFContactDeleteDate As String, _
                    ByVal strIFContactURL As String, _
                    ByVal strIFContactSeqNO As String, _
                    ByVal strIFContactSysName As String, _
                    ByVal strIFContactParam As String, _
                    ByVal strIFContactUniNO As String, _
                    ByVal strIFContactFileCount As String, _
                    ByVal strIFContactReceiveDate As String, _
                    ByVal strIFContactResult As String, _
                    ByVal strIFContactResultCode As String, _
                    ByRef lngErrCode As Integer, _
                    ByRef strErrMsg As String _
                 ) As Integer

        Dim objRs As New ADODB.Recordset
        ' Used to write Subject.txt and headerad.txt and to copy and delete attachment files.
        Dim objFS As New Scripting.FileSystemObject
        Dim objSub          As Object
        Dim objHead As Object
        Dim strSUB() As String
        Dim strPar() As String

        ' One-element arrays given to PELTANO_SearchArcFile; afterwards the code reads
        ' strDensSinsa(0) and strDensFileNm(0) through strDensFileNm(intDir2 - 1).
        Dim strDensFileNm(0) As String
        Dim strDensSinsa(0) As String
        Dim strWRKSinsaHD() As String

        Dim strFileNm As String
        Dim strDetail As String
        Dim strDenSBT As String
        Dim strSeiriNo As String
        Dim strDeleteNo As String
        ' Starts empty, so the contact-report branch stores an empty month when the archive search
        ' succeeds but reports no entries and the loop never runs.
        Dim strSinsaYM As String = ""
        Dim intSinsaYM As Integer
        Dim strAnserKbn As String
        Dim blnRet As Boolean
        Dim strDataSbt As String

        ' Counts every file listed in Files, whether encrypted or not; it is stored as the
        ' attachment count.
        Dim lngFileCount As Integer

        Dim strWRKDirNm As String
        Dim strWRKFileNm As String
        Dim strFPathNameFrom As String
        Dim strFPathNameTo As String

        Dim lngRetCode As Integer
        Dim strRetMsg As String = ""
        Dim udtDENSO As N0010MAILTBL            'デンソーテーブル構造体

        Dim strSubjectSub As String
        Dim strBodySub As String
        ' File number for body.txt, later reused as the index over archive entries.
        Dim intID As Short
        Dim strWkLine As String
        Dim blnBodyFirstFlag As Boolean

        Dim intDir2 As Integer
        Dim strDir2 As String
        Dim udtQUERY As Q0010MAILTBL
        Dim blnRetQ As Boolean

        Dim strDDCode As String

        '件名のサブジェクトを取得
        On Error GoTo EXCEPTION

        ' Every file this function reads or writes lives under this per-number folder: body.txt,
        ' Subject.txt, headerad.txt, Files and WorkFiles.
        strWRKDirNm = My.Application.Info.DirectoryPath & NAA_SYS_MAILDATA & g_strOwnNo & "\R_Mail\R_" & strKakuNo

        ' The trailing backslash is needed because MakeSureDirectoryPathExists creates folders
        ' only up to the last backslash, so without it WorkFiles itself would not be created.
        blnRet = MakeSureDirectoryPathExists(strWRKDirNm & "\WorkFiles\")
        If blnRet = False Then
            ' The API reports failure through the last DLL error rather than through an exception,
            ' so the code is copied before returning.
            lngErrCode = Err.LastDllError
            strErrMsg = "フォルダ作成関数(NAAP01_DensoTbl_Write_Proc)でエラーが発生しました。"
            Return -1
        End If


        ' The first line of body.txt is held apart as the body's subject, which decides between
        ' the encrypted and the plain contact types.
        blnBodyFirstFlag = True

        strBodySub = Nothing
        strSubjectSub = Nothing

        'ファイル[body.txt]の読み込み

        intID = CShort(FreeFile())
        ' If body.txt is missing, FileOpen raises an error that jumps to EXCEPTION, so nothing is
        ' written to the table.
        FileOpen(CInt(intID), strWRKDirNm & "\body.txt", OpenMode.Input)

        Do While EOF(intID) = False

            ' With lines "S", "a" and "b", strSubjectSub becomes "S" and strBodySub becomes "a" &
            ' vbNewLine & "b" & vbNewLine; an empty file leaves both Nothing.
            strWkLine = LineInput(CInt(intID))
            If blnBodyFirstFlag = True Then
                strSubjectSub = strWkLine
                blnBodyFirstFlag = False
            Else
                strBodySub = strBodySub & strWkLine & vbNewLine
            End If

        Loop

        FileClose(CInt(intID))

        '件名格納ファイルの生成

        objSub = objFS.CreateTextFile(strWRKDirNm & "\Subject.txt", True, False)
        ' CreateTextFile is called with overwrite True and Unicode False, so each call replaces
        ' the previous Subject.txt with an ANSI file.
        objSub.WriteLine(strSubject)
        objSub.Close()

        '電事ヘッダーファイル作成

        objHead = objFS.CreateTextFile(strWRKDirNm & "\headerad.txt", True, False)
        ' The header file holds one line: the reply area prefixed by the X-IFArea label.
        objHead.WriteLine("X-IFArea: " & strIFArea)
        objHead.Close()

        ' "transmit result" gives two elements (UBound 1), while "transmit  result" with two
        ' spaces gives three (UBound 2) and so falls to type "91".
        strSUB = Split(Trim(strSubject), " ")

        If UBound(strSUB) <> 1 Then                                             ' UBound = strSUB(）の最上位インデックス
            strDenSBT = NAA_DEN_UNNON
        Else
            '種別が「transmit」 のデータ？
            If LCase(strSUB(0)) <> NAA_TRANSMIT_S Then
                '対象外
                strDenSBT = NAA_DEN_UNNON
            Else
                '種別が「accept」 である                                        '2013.01.25[
                If LCase(strSUB(1)) = NAA_ACCEPT_S Then
                    '受理通知                                                   2013.01.25]
                    strDenSBT = NAA_DEN_ACCEPT


                    '種別が「regist」である
                ElseIf LCase(strSUB(1)) = NAA_REGIST_S Then
                    '登録通知
                    strDenSBT = NAA_DEN_REGIST

                    '種別が「deleteregist」である
                ElseIf LCase(strSUB(1)) = NAA_DELETEREGIST_S Then
                    '抹消通知
                    strDenSBT = NAA_DEN_DELETEREGIST

                    '種別が「result」である
                ElseIf LCase(strSUB(1)) = NAA_RESULT_S Then
                    '検査結果通知
                    strDenSBT = NAA_DEN_RESULT

                    '種別が「contact」である                                    '2013.01.25[
                ElseIf LCase(strSUB(1)) = NAA_CONTACT_S Then

                    '連絡（照会）  2013.01.25]
                    '※再審査は、連絡（通報）となる
                    If Val(strIFContactType) = 0 Then

                        '2014.3.4 暗号化連絡電文対応 start
                        If strSubjectSub = NAA_ENC_CONTACT Then

                            '暗号化連絡電文
                            strDenSBT = NAA_DEN_CONTACT_ENC

                        ElseIf strSubjectSub = NAA_ENC_CONTACT = False Then

                            '通常の連絡電文
                            strDenSBT = NAA_DEN_CONTACT

                        Else

                            '対象外
                            strDenSBT = NAA_DEN_UNNON

                        End If

                        '2014.3.4 暗号化連絡電文対応 end

                        '====================================================================
                        '　　メール内容仮決定　連絡：section(1)が１，contact_detail:8　通報(20120923)
                        '連絡（通報）
                    ElseIf strIFContactType = "1" And strIFContactInfo = "8" Then

                        '連絡（通報）
                        strDenSBT = NAA_DEN_CONTACT_PRT

                    ElseIf strIFContactType = "1" And strIFContactInfo = NAA_DEN_DATADELETE Then

                        '連絡（通報）
                        strDenSBT = NAA_DEN_CONTACT_PRT
                        '====================================================================

                        '連絡（再審査依頼）
                    ElseIf strIFContactType = "3" Then
                        '== 2015/12/04   UPDATE ====================================================================
                        'データフォルダを検索し返信番号取得
                        If Left(g_strUserID, 1) = "S" Then


                            ' For a user ID starting with S, T or N, the first character of the
                            ' trimmed UniNO is replaced by that letter; for example,
                            ' "X123456789ABCDEFGHIJ" gives folder "S123456789" and code
                            ' "ABCDEFGHIJ".
                            strDir2 = "S" & Mid(Trim(strIFContactUniNO), 2, 9)
                            strDDCode = Mid(Trim(strIFContactUniNO), 11, 10)

                        ElseIf Left(g_strUserID, 1) = "T" Then
                            strDir2 = "T" & Mid(Trim(strIFContactUniNO), 2, 9)
                            strDDCode = Mid(Trim(strIFContactUniNO), 11, 10)
                        ElseIf Left(g_strUserID, 1) = "N" Then
                            strDir2 = "N" & Mid(Trim(strIFContactUniNO), 2, 9)
                            strDDCode = Mid(Trim(strIFContactUniNO), 11, 10)

                        Else
                            ' Other users keep the first ten characters unchanged, while the code
                            ' is always characters 11 to 20.
                            strDir2 = Mid(Trim(strIFContactUniNO), 1, 10)
                            strDDCode = Mid(Trim(strIFContactUniNO), 11, 10)
                        End If

                        ' Looks up the earlier message by folder and code; on success udtQUERY
                        ' holds its stored record.
                        blnRetQ = NAAP01_N0010_Text_Get(strDir2, strDDCode, udtQUERY, strBodySub, lngErrCode, strErrMsg)

                        If blnRetQ = False Then
                            ' When no earlier message is found, the mail is treated as an ordinary
                            ' inquiry contact.
                            strDenSBT = NAA_DEN_CONTACT
                        Else
                            strDenSBT = udtQUERY.strTblDenbnSbt
                            ' Advances the first character code by one, so a stored "61" becomes
                            ' "71" and "81" becomes "91"; the second character is kept.
                            strDenSBT = Chr(Asc(Mid(Trim(strDenSBT), 1, 1)) + 1) & Mid(Trim(strDenSBT), 2)
                        End If

                        '== 2015/12/04   UPDATE ====================================================================
                    Else

                        '連絡（照会）
                        strDenSBT = NAA_DEN_CONTACT

                    End If
                Else

                    '対象外
                    strDenSBT = NAA_DEN_UNNON

                End If
            End If
        End If

        'ファイル名の保存用のフォルダにファイルがあるかを調べる

        strFileNm = Dir(strWRKDirNm & "\Files\*.*", FileAttribute.Normal)

        ' The answer code starts at "3" and is set to "6" only in the attachment loop below.
        lngFileCount = 0
        strAnserKbn = "3"

        ' Dir() without arguments continues the listing started above and returns "" after the
        ' last file.
        Do While strFileNm <> ""

            '依頼者による処理 2013.01.07
            If Left(g_strUserID, 1) = "A" Then

                ' With a name such as "ABCDT.pdf", the fifth character "T" switches the type to
                ' the test report code; once switched, this test no longer matches on later files.
                If strDenSBT = NAA_DEN_CONTACT_PRT And strIFContactInfo = "8" And UCase(Mid(strFileNm, 5, 1)) = "T" Then
                    strDenSBT = NAA_DEN_CONTACT_PRT_TEST

                End If

            End If

            '=== 20130314 === UPDATE S
            ''デンソーの添付ファイル名が暗号化ファイルの拡張子なら，
            ''拡張子を除いた名前で保存用のフォルダにコピー．
            Dim extension As String = String.Empty
            ' When the AES flag is "1", only ".aes" files are decrypted; an ".rc4" file is not
            ' decrypted but marks the answer as "6".
            If g_strAESFlag.Equals("1") Then
                extension = ".aes"
                ' The ".rc4" file is still counted and left in Files as it is.
                If LCase(Right(strFileNm, 4)) = ".rc4" Then
                    strAnserKbn = "6"
                End If
            Else
                extension = ".rc4"
            End If

            'ファイルの拡張子を変更
            If LCase(Right(strFileNm, 4)) = extension Then
                '=== 20130314 === UPDATE E
                'ファイルのフルパス付き名称を取得
                strFPathNameFrom = strWRKDirNm & "\Files\" & strFileNm
                ' For "abc.aes", the decrypted output goes to WorkFiles\abc and is then copied to
                ' Files\abc, dropping the four-character extension.
                strFPathNameTo = strWRKDirNm & "\WorkFiles\" & Mid(strFileNm, 1, Len(strFileNm) - 4)
                strWRKFileNm = strWRKDirNm & "\Files\" & Mid(strFileNm, 1, Len(strFileNm) - 4)

                ''添付ファイルを拡張子を除いた名前で復号化
                ''正常にできれば，保存用フォルダにコピー（拡張子なしで）し，元の添付ファイルのデータを削除
                If DecryptProc(strFPathNameFrom, strFPathNameTo, g_strEncPassword) = 0 Then

                    ' Overwrites any existing plain copy, then removes the encrypted original, so
                    ' Files ends up holding only the decrypted name.
                    objFS.CopyFile(strFPathNameTo, strWRKFileNm, True)
                    objFS.DeleteFile(strFPathNameFrom, True)

                    '依頼者による処理 2013.01.07 
                    If g_IsNumUser = True Then
                        ' For these users the WorkFiles copy is removed; if that fails, a message
                        ' box is shown and the function returns -1 before any record is written.
                        If Not NAAP01_FileDelete(strFPathNameTo, lngErrCode, strErrMsg) Then
                            MsgBox("ファイル削除処理でエラーが発生しました。" & vbNewLine & vbNewLine & " File=" & strFPathNameTo & vbNewLine & " Reason=" & strErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, NAA_MSG_ID)
                            Return -1
                        End If
                    End If

                    'UPDATE S）2014/04/03
                Else
                    'アーカイブファイルの復号に失敗した場合、返信内容を誤っているため、返信区分を6（エラー）とする
                    strAnserKbn = "6"
                    'UPDATE E）2014/04/03

                End If

            End If

            ' Counted for every listed file, including ones that are not encrypted or that failed
            ' to decrypt.
            lngFileCount = lngFileCount + 1

            'ファイルを検索
            strFileNm = Dir()
        Loop

        'データ区分

        strDataSbt = ""

        '                                                                           2014.03.25 対応作業一覧No.991(訂正決定通知受領) STR
        '処理内容結果通知・審査結果　なら添付ファイルにzipファイルが添付されている場合の審査NOをセット
        If (strDenSBT = NAA_DEN_RESULT Or strDenSBT = NAA_DEN_CONTACT_ENC) Then
            '復号化ができなかった時（エラー）は解析しない
            If strAnserKbn <> "6" Then
                '                                                                   2014.03.25 対応作業一覧No.991(訂正決定通知受領) END

                strFileNm = Dir(strWRKDirNm & "\Files\*.zip", FileAttribute.Normal)
                'zipファイルあるか
                '=== 20130402 === UPDATE S
                If strFileNm <> Nothing Then  '20170818
                    ' Only the first zip returned by Dir is inspected.
                    strFPathNameTo = strWRKDirNm & "\Files\" & strFileNm
                    ' intDir2 is read afterwards as the number of entries found in the archive.
                    blnRet = PELTANO_SearchArcFile(strFPathNameTo, intDir2, strDensSinsa, strDensFileNm, strErrMsg)

                    If Not blnRet Then
                        strSinsaYM = ""
                        intSinsaYM = 0
                    Else
                        ' For "x\AAA\y\z.pdf" the split gives four parts, so "AAA" becomes the
                        ' month; with fewer parts the month stays empty, but the count is still
                        ' stored.
                        strWRKSinsaHD = Split(Trim(strDensSinsa(0)), "\")
                        If UBound(strWRKSinsaHD) >= 3 Then
                            strSinsaYM = strWRKSinsaHD(1)
                            intSinsaYM = intDir2
                        Else
                            strSinsaYM = ""
                            intSinsaYM = intDir2
                        End If
                        '依頼者による処理 2013.01.07 
                        If Left(g_strUserID, 1) = "A" Then

                            ' Stops at the first entry with a non-empty name whose fourth
                            ' character is "T".
                            For intID = 0 To intDir2 - 1

                                ' 2017/04/13 XCPファイルとPDFファイルを識別できるように変更 --->
                                If strDensFileNm(intID) <> "" And UCase(Mid(strDensFileNm(intID), 4, 1)) = "T" Then
                                    strDenSBT = NAA_DEN_RESULT_TEST
                                    Exit For
                                End If
                                ' <--- 2017/04/13 XCPファイルとPDFファイルを識別できるように変更

                            Next

                        End If

                    End If
                Else
                    strSinsaYM = ""
                    intSinsaYM = 0
                End If
                '=== 20130402 === UPDATE E
            Else

                strSinsaYM = ""
                intSinsaYM = 0

            End If

            '連絡（通報）なら
        ElseIf strDenSBT = NAA_DEN_CONTACT_PRT Or strDenSBT = NAA_DEN_CONTACT_PRT_TEST Then
            '復号化ができなかった時（エラー）は解析しない
            If strAnserKbn <> "6" Then
                '                                                                   2014.03.25 対応作業一覧No.991(訂正決定通知受領) END
                strFileNm = Dir(strWRKDirNm & "\Files\*.zip", FileAttribute.Normal)
                'zipファイルある？
                If strFileNm <> "" Then
                    ' As in the result branch, only the first zip is inspected.
                    strFPathNameTo = strWRKDirNm & "\Files\" & strFileNm
                    'zipファイルファイル解析
                    blnRet = PELTANO_SearchArcFile(strFPathNameTo, intDir2, strDensSinsa, strDensFileNm, strErrMsg)

                    If blnRet = False Then
                        strSinsaYM = ""
                        intSinsaYM = 0
                    Else
                        ' Stops at the first ".xcp" or ".pdf" entry; any other entry clears the
                        ' data type and month, so if none is found the last entry leaves them
                        ' empty while the count is kept.
                        For intID = 0 To intDir2 - 1
                            '依頼者の処理 xcpがあったら返信区分にする 2013.04.01 UPDATE START
                            If LCase(Microsoft.VisualBasic.Right(strDensFileNm(intID), 4)) = ".xcp" Then
                                strDataSbt = Mid(strDensFileNm(intID), 1, 3)
                                ' An ".xcp" name gives its month from characters 16 to 21, and a
                                ' ".pdf" name from characters 5 to 10; both take their first three
                                ' characters as the data type.
                                strSinsaYM = Mid(strDensFileNm(intID), 16, 6)
                                intSinsaYM = intDir2
                                Exit For
                            ElseIf LCase(Microsoft.VisualBasic.Right(strDensFileNm(intID), 4)) = ".pdf" Then
                                strDataSbt = Mid(strDensFileNm(intID), 1, 3)
                                strSinsaYM = Mid(strDensFileNm(intID), 5, 6)
                                intSinsaYM = intDir2
                                Exit For
                                ' 2017/04/13 XCPファイルとPDFファイルを識別できるように変更 --->
                            Else
                                strDataSbt = ""
                                strSinsaYM = ""
                                intSinsaYM = intDir2
                            End If
                            '依頼者の処理 xcpがあったら返信区分にする 2013.04.01 UPDATE END
                        Next
                    End If
                Else
                    strSinsaYM = ""
                    intSinsaYM = 0
                End If
            Else
                strSinsaYM = ""
                intSinsaYM = 0

            End If
        Else

            strSinsaYM = ""
            intSinsaYM = 0

        End If

        ' Fills the error-code field: numeric types use strEX1Area, or else the last six
        ' characters of strEX2Area; a non-numeric type uses the first six characters of the result
        ' code.
        strDetail = ""
        'デンソーテーブル区分値が数字である時
        If IsNumeric(strDenSBT) = True Then
            If strEX1Area <> "" Then
                strDetail = strEX1Area
            ElseIf strEX2Area <> "" Then
                strDetail = Right(strEX2Area, 6)
            Else
                strDetail = Nothing
            End If
        Else
            If strIFContactResultCode <> "" Then
                strDetail = Mid(strIFContactResultCode, 1, 6)
            Else
                strDetail = Nothing
            End If
        End If

        'strSeiriNo  の取得
        '[t_sod_dsadtbl].ifarea を，「,」で分解
        strPar = Split(strIFArea, ",")

        'strSubject 例「transmit accept」                                       '2013.01.25[
        If strDenSBT = NAA_DEN_ACCEPT Then
            ' The reply number is characters 11 to 20 of the first comma field; for
            ' "ABCDEFGHIJ0123456789,Success" it is "0123456789", and the answer is "3".
            strSeiriNo = Mid(strPar(0), 11, 10)
            strDeleteNo = Nothing
            ' Unlike the subject words, the "Success" comparison is case-sensitive, and for
            ' accept, regist and deleteregist the result replaces any "6" set by a failed
            ' decryption.
            If strPar(1) = NAA_SUCCESS Then
                strAnserKbn = "3"
            Else
                strAnserKbn = "5"
            End If

            'strSubject 例「transmit regist」
        ElseIf strDenSBT = NAA_DEN_REGIST Then
            strSeiriNo = Mid(strPar(0), 11, 10)
            strDeleteNo = Nothing
            If strPar(1) <> NAA_SUCCESS Then
                '返信分からエラーと判断
                strAnserKbn = "5"
            Else
                ' A regist reply needs at least five comma fields; with fewer, indexing raises an
                ' error that jumps to EXCEPTION. Both fields must read "Success", and a non-empty
                ' strEX3Area turns the answer into "4".
                If strPar(4) = NAA_SUCCESS Then
                    ' A string equals Nothing when it is empty, so both "" and Nothing give "3".
                    If strEX3Area = Nothing Then
                        strAnserKbn = "3"
                    Else
                        strAnserKbn = "4"
                    End If
                Else
                    '返信分からエラーと判断
                    strAnserKbn = "5"
                End If
            End If

            'strSubject 例「transmit deleteregist」
        ElseIf strDenSBT = NAA_DEN_DELETEREGIST Then
            strSeiriNo = Mid(strPar(0), 11, 10)
            ' A deleteregist reply also carries the number being deleted in characters 11 to 20 of
            ' its second field, and its result in the third field.
            strDeleteNo = Mid(strPar(1), 11, 10)
            If strPar(2) = NAA_SUCCESS Then
                strAnserKbn = "3"
            Else
                '返信分からエラーと判断
                strAnserKbn = "5"
            End If

            'strSubject 例「transmit contact」
        ElseIf strDenSBT = NAA_DEN_CONTACT_ENC Then
            ' These types keep the answer from the attachment loop, "3" or "6", and store no reply
            ' numbers.
            strSeiriNo = Nothing
            strDeleteNo = Nothing

        ElseIf strDenSBT = NAA_DEN_RESULT_TEST Then
            strSeiriNo = Nothing
            strDeleteNo = Nothing
        ElseIf strDenSBT = NAA_DEN_CONTACT Then
            strSeiriNo = Nothing
            strDeleteNo = Nothing

        ElseIf strDenSBT = NAA_DEN_CONTACT_PRT Then
            strSeiriNo = Nothing
            strDeleteNo = Nothing

        ElseIf strDenSBT = NAA_DEN_CONTACT_PRT_TEST Then
            strSeiriNo = Nothing
            strDeleteNo = Nothing

        Else
            '数字以外の場合                                                     2013.01.25]
            If IsNumeric(strDenSBT) = False Then

                ' Non-numeric types take the reply number from characters 11 to 20 of the UniNO,
                ' the same slice used for the lookup code.
                strSeiriNo = Mid(strIFContactUniNO, 11, 10)
                strDeleteNo = Nothing

                ' Only a contact result of exactly "0" counts as success.
                If strIFContactResult = "0" Then
                    strAnserKbn = "3"
                Else
                    strAnserKbn = "5"
                End If

                '数字の場合
            Else
                strSeiriNo = Nothing
                strDeleteNo = Nothing
                ' Numeric types reaching here, such as "61" and "91", get answer "3" unless a
                ' failed decryption has already set "6".
                If strAnserKbn <> "6" Then
                    strAnserKbn = "3"
                End If

            End If
        End If

        '　デンソーテーブル
        udtDENSO.strTblKakuNo = strKakuNo                          '電子カルテ番号
        ' Nothing is stored for types that have no reply number.
        udtDENSO.strTblSeirNo = strSeiriNo                        '整理番号
        udtDENSO.dteTblSrDate = dteNow                             'データ登録日時
        udtDENSO.strTblDenbnSbt = strDenSBT                        '電文区分
        udtDENSO.strTblDeleteNo = strDeleteNo                      '抹消整理番号
        udtDENSO.strTblAnserKbn = strAnserKbn                      '返信区分
        ' Fixed marker written on every new record.
        udtDENSO.strTblNewMailKbn = "●"
        udtDENSO.strTblSubject = strSubject                        'メール件名
        udtDENSO.strTblParameter = " "
        ' Uses dteNow, not strDate; the invariant culture keeps day and month names in English,
        ' and "+0900" is literal text rather than derived from the clock.
        udtDENSO.strTblDate = dteNow.ToString("ddd, dd MMM yyyy HH:mm:ss +0900", System.Globalization.DateTimeFormatInfo.InvariantInfo)     '送信日時
        udtDENSO.strTblFrom = strFrom                              '発信者
        udtDENSO.strTblTo = strTo                                  '受信者
        udtDENSO.strTblTextSubject = strSubjectSub                 '本文の件名
        udtDENSO.strTblText = strBodySub                           '本文
        udtDENSO.lngTblFileNum = lngFileCount                      '添付ファイル数
        udtDENSO.strTblAddFileNm = ""
        udtDENSO.strTblDataSbt = strDataSbt
        udtDENSO.strTblNGErrorCD = strDetail                       'Ｕー情報（エラーコード)
        udtDENSO.strTblSinsaYM = strSinsaYM                        '審査年月
        ' Holds the archive entry count, or 0 when no archive was found or decryption failed.
        udtDENSO.lngTblSinsaFileNum = intSinsaYM                   '審査年月中の審査回数
        udtDENSO.strTblIFContactURL = strIFContactURL              'ダウンロードURL

        '送信用デンソーテーブル作成
        blnRet = NAAP01_DensoTbl_Add(udtDENSO, lngRetCode, strRetMsg)

        ' The add routine's own code and message are passed back to the caller unchanged.
        If blnRet = False Then
            lngErrCode = lngRetCode
            strErrMsg = strRetMsg
            Return -1
        Else
            lngErrCode = 0
            strErrMsg = Nothing
            Return 0
        End If

' Reached from any runtime error after On Error, such as a missing body.txt, a short reply area or
' a failed file operation; it returns -1 with the error's number and description.
EXCEPTION:

        '例外が発生した時の処理
        lngErrCode = Err.Number
        strErrMsg = Err.Description

        Return -1


    End Function

End Module
