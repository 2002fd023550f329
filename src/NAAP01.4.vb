' Records one transmission mail in N0010_DENSOTBL and then inserts or updates its matching
' send-result row in N0005_SENDTBL, both inside a single transaction on the shared connection
' g_objADOCn. The owner number g_strOwnNo is part of the key in both tables, so it and the
' connection must be ready before the call. The transmission kind (strTblDenbnSbt) chooses the
' second step: send kinds insert a fresh N0005 row, while reply, registration and delete kinds
' update an existing one. Every failure path rolls back, sets lngErrCode and strErrMsg, and
' returns False. On success the function commits and returns True.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.DateAndTime

Module NAAP01

    ''' <summary>
    ''' Transmission kind codes compared with strTblDenbnSbt: 21, 25 and 26 take the insert branch
    ''' for N0005, while 22, 41, 51 and 52 take the update branch.
    ''' </summary>
    Public Const NAA_DEN_DATASEND As String = "21"
    Public Const NAA_DEN_DATADELETE As String = "22"
    Public Const NAA_DEN_DATASEND_TST As String = "25"
    Public Const NAA_DEN_ACCEPT As String = "41"
    Public Const NAA_DEN_REGIST As String = "51"
    Public Const NAA_DEN_DELETEREGIST As String = "52"
    Public Const NAA_DEN_DATASEND_TEST As String = "26"
    ''' <summary>
    ''' Written unchanged into the N0010_SYSUSERID and N0005_SYSUSERID columns.
    ''' </summary>
    Public Const NAA_SYSUSERID As String = "PELTANO"
    ''' <summary>
    ''' Written into N0010_VERSION on every new mail row.
    ''' </summary>
    Public Const NAA_VERSION As String = "CALTETIX R1.0"
    ''' <summary>
    ''' Owner number used as the first key column of both tables and written into each new row; it
    ''' must be set before NAAP01_DensoTbl_Add runs.
    ''' </summary>
    Public g_strOwnNo As String
    ''' <summary>
    ''' Late-bound ADO connection shared by the module; it must already be open and support
    ''' BeginTrans, CommitTrans and RollbackTrans.
    ''' </summary>
    Public g_objADOCn As Object

    '===============================================================================
    '   説明：　伝送登録処理Ｍ
    '
    '   機能：　伝送メール情報(N0010_DENSOTBL)テーブルに伝送データを追加する
    '　
    '           １．伝送ファイル情報の登録
    '                伝送メール情報テーブルへ、このメールに添付された伝送ファイルの
    '                情報を登録する
    '　
    '           ２．送信結果情報の更新
    '
    '
    '   戻り値：　True - 正常終了, False - 異常終了
    '===============================================================================
    Public Function NAAP01_DensoTbl_Add(ByRef typN0010 As N0010MAILTBL, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean


        'レコードセット
        Dim rsADO As New ADODB.Recordset


        ' From here, any runtime error jumps to the handler at the end, which rolls back and
        ' closes the recordset.
        On Error GoTo NAAP01_DensoTbl_Add_Err

        'リターンコード・エラーメッセージクリア
        lngErrCode = 0
        ' The outputs are cleared first, so a True result always comes with code 0 and a null
        ' message.
        strErrMsg = vbNullString

        ' Despite its prefix this holds a Date. One timestamp is taken and reused for every date
        ' column, so both rows carry exactly the same time.
        Dim strRecycleDate As Date
        strRecycleDate = Now
        ' The transaction begins before the duplicate check. Each early exit after this point must
        ' roll back, and every shown exit does.
        g_objADOCn.BeginTrans()
        Dim strSQL_Busy As String

        ' Single quotes are doubled so the values stay inside the SQL literals; for example, a key
        ' AB'C becomes 'AB''C'.
        strSQL_Busy = "SELECT * FROM N0010_DENSOTBL " & "WHERE N0010_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0010_KAKUNO='" & Replace(typN0010.strTblKakuNo, "'", "''") & "';"
        ' A dynamic cursor with optimistic locking lets the same recordset take AddNew and Update.
        ' When the key is absent it opens empty, and the new row is appended to it.
        rsADO.Open(strSQL_Busy, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Any existing row with this owner and KAKUNO makes the whole call fail with -2 before
        ' anything is written.
        If Not rsADO.EOF Then
            lngErrCode = -2                             'エラー
            strErrMsg = "伝送メール情報(N0010_DENSOTBL)テーブルに既に同一キーが存在します。"
            NAAP01_DensoTbl_Add = False
            g_objADOCn.RollbackTrans()
            rsADO.Close()
            Exit Function
        End If
        rsADO.AddNew()                                  '新規レコード
        '伝送メール情報(N0010_DENSOTBL)テーブルに伝送データを追加する
        rsADO.Fields("N0010_OWNNO").Value = g_strOwnNo
        rsADO.Fields("N0010_KAKUNO").Value = typN0010.strTblKakuNo
        rsADO.Fields("N0010_SEIRNO").Value = typN0010.strTblSeirNo
        rsADO.Fields("N0010_SRDATE").Value = typN0010.dteTblSrDate
        rsADO.Fields("N0010_DENBNSBT").Value = typN0010.strTblDenbnSbt
        rsADO.Fields("N0010_DELETENO").Value = typN0010.strTblDeleteNo
        rsADO.Fields("N0010_ANSERKBN").Value = typN0010.strTblAnserKbn
        rsADO.Fields("N0010_NEWMAILKBN").Value = typN0010.strTblNewMailKbn
        ' Subject and parameter are cut to their first 30 characters, so a 45-character subject is
        ' stored as characters 1 to 30.
        rsADO.Fields("N0010_SUBJECT").Value = Mid(typN0010.strTblSubject, 1, 30)
        rsADO.Fields("N0010_PARAMETER").Value = Mid(typN0010.strTblParameter, 1, 30)
        rsADO.Fields("N0010_DATE").Value = typN0010.strTblDate
        rsADO.Fields("N0010_FROM").Value = typN0010.strTblFrom
        rsADO.Fields("N0010_TO").Value = typN0010.strTblTo
        ' The text subject is cut to 40 characters.
        rsADO.Fields("N0010_TEXTSUBJECT").Value = Mid(typN0010.strTblTextSubject, 1, 40)
        rsADO.Fields("N0010_TEXT").Value = typN0010.strTblText
        rsADO.Fields("N0010_VERSION").Value = NAA_VERSION
        rsADO.Fields("N0010_FILENUM").Value = typN0010.lngTblFileNum
        rsADO.Fields("N0010_ADDFILENM").Value = typN0010.strTblAddFileNm
        rsADO.Fields("N0010_DATASBT").Value = typN0010.strTblDataSbt
        rsADO.Fields("N0010_NGERRORCD").Value = typN0010.strTblNGErrorCD
        rsADO.Fields("N0010_SINSAYM").Value = typN0010.strTblSinsaYM
        rsADO.Fields("N0010_SINSAFILENUM").Value = typN0010.lngTblSinsaFileNum
        ' New mail rows always start with recycle flag "0" and the shared timestamp.
        rsADO.Fields("N0010_RECYCLEKBN").Value = "0"
        rsADO.Fields("N0010_RECYCLEDATE").Value = strRecycleDate
        rsADO.Fields("N0010_IFURL").Value = typN0010.strTblIFContactURL

        'システム項目(N0010_DENSOTBL)
        rsADO.Fields("N0010_SYSUSERID").Value = NAA_SYSUSERID
        rsADO.Fields("N0010_SYSREGDATE").Value = strRecycleDate
        rsADO.Fields("N0010_SYSUPDDATE").Value = strRecycleDate

        rsADO.Fields("N0010_DUMMY").Value = ""              'ダミー
        ' Update writes the row inside the open transaction; it only becomes permanent at
        ' CommitTrans.
        rsADO.Update()
        ' Closing frees the recordset object so it can be reopened on N0005_SENDTBL below.
        rsADO.Close()                                    'クローズ

        '送信結果情報(N0005_SENDTBL)テーブルへデータ更新
        Dim strSeirNo As String
        ' Delete kinds 22 and 52 look up the send row by the delete number. All other kinds use
        ' the mail's own SEIRNO.
        If typN0010.strTblDenbnSbt = NAA_DEN_DATADELETE Or typN0010.strTblDenbnSbt = NAA_DEN_DELETEREGIST Then
            strSeirNo = typN0010.strTblDeleteNo
        Else
            strSeirNo = typN0010.strTblSeirNo
        End If
        ' The recordset is opened even when the kind falls into neither branch below. In that case
        ' N0005 is left untouched and the mail row is still committed.
        strSQL_Busy = "SELECT * FROM N0005_SENDTBL " _
                    & "WHERE N0005_OWNNO='" & Replace(g_strOwnNo, "'", "''") & "' AND N0005_SEIRNO='" & Replace(strSeirNo, "'", "''") & "';"
        rsADO.Open(strSQL_Busy, g_objADOCn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' The send group is 21, 25, 26 and codes whose first letter is A, C, E, G, I, K, M, O, Q,
        ' S, U, W or Y. That is every second letter starting at A, while the update group takes
        ' the letters between.
        If typN0010.strTblDenbnSbt = NAA_DEN_DATASEND_TST _
        Or typN0010.strTblDenbnSbt = NAA_DEN_DATASEND _
        Or typN0010.strTblDenbnSbt = NAA_DEN_DATASEND_TEST _
        Or typN0010.strTblDenbnSbt Like "A*" _
        Or typN0010.strTblDenbnSbt Like "C*" _
        Or typN0010.strTblDenbnSbt Like "E*" _
        Or typN0010.strTblDenbnSbt Like "G*" _
        Or typN0010.strTblDenbnSbt Like "I*" _
        Or typN0010.strTblDenbnSbt Like "K*" _
        Or typN0010.strTblDenbnSbt Like "M*" _
        Or typN0010.strTblDenbnSbt Like "O*" _
        Or typN0010.strTblDenbnSbt Like "Q*" _
        Or typN0010.strTblDenbnSbt Like "S*" _
        Or typN0010.strTblDenbnSbt Like "U*" _
        Or typN0010.strTblDenbnSbt Like "W*" _
        Or typN0010.strTblDenbnSbt Like "Y*" Then

            ' In the send group an existing send row is a duplicate; this rolls back the mail
            ' insert as well.
            If Not rsADO.EOF Then
                lngErrCode = -2                     'エラー
                strErrMsg = "送信結果情報(N0005_SENDTBL)テーブルに既に同一キーが存在します。"
                NAAP01_DensoTbl_Add = False
                g_objADOCn.RollbackTrans()
                rsADO.Close()
                Exit Function
            End If
            rsADO.AddNew()
            rsADO.Fields("N0005_OWNNO").Value = g_strOwnNo
            ' The key comes from strTblSeirNo. It matches the lookup key because delete kinds
            ' never reach this branch.
            rsADO.Fields("N0005_SEIRNO").Value = typN0010.strTblSeirNo
            rsADO.Fields("N0005_KAKUNO").Value = typN0010.strTblKakuNo
            rsADO.Fields("N0005_UPDDATE").Value = strRecycleDate
            rsADO.Fields("N0005_DENBNSBT").Value = typN0010.strTblDenbnSbt
            rsADO.Fields("N0005_DELETENO").Value = typN0010.strTblDeleteNo
            ' A new send row starts with status "1" and its accept, register, delete and recycle
            ' flags all set to "0".
            rsADO.Fields("N0005_JOUTAIKBN").Value = "1"
            rsADO.Fields("N0005_UPDMAILKBN").Value = typN0010.strTblNewMailKbn
            rsADO.Fields("N0005_ACCKBN").Value = "0"
            rsADO.Fields("N0005_REGKBN").Value = "0"
            rsADO.Fields("N0005_DELKBN").Value = "0"
            rsADO.Fields("N0005_RECYCLEKBN").Value = "0"
            rsADO.Fields("N0005_RECYCLEDATE").Value = strRecycleDate

            'システム項目(N0005_SENDTBL)
            rsADO.Fields("N0005_SYSUSERID").Value = NAA_SYSUSERID
            rsADO.Fields("N0005_SYSREGDATE").Value = strRecycleDate
            rsADO.Fields("N0005_SYSUPDDATE").Value = strRecycleDate

            rsADO.Fields("N0005_DUMMY").Value = ""
            rsADO.Update()
        ElseIf typN0010.strTblDenbnSbt = NAA_DEN_DATADELETE _
        Or typN0010.strTblDenbnSbt = NAA_DEN_ACCEPT _
        Or typN0010.strTblDenbnSbt = NAA_DEN_REGIST _
        Or typN0010.strTblDenbnSbt = NAA_DEN_DELETEREGIST _
        Or typN0010.strTblDenbnSbt Like "B*" _
        Or typN0010.strTblDenbnSbt Like "D*" _
        Or typN0010.strTblDenbnSbt Like "F*" _
        Or typN0010.strTblDenbnSbt Like "H*" _
        Or typN0010.strTblDenbnSbt Like "J*" _
        Or typN0010.strTblDenbnSbt Like "L*" _
        Or typN0010.strTblDenbnSbt Like "N*" _
        Or typN0010.strTblDenbnSbt Like "P*" _
        Or typN0010.strTblDenbnSbt Like "R*" _
        Or typN0010.strTblDenbnSbt Like "T*" _
        Or typN0010.strTblDenbnSbt Like "V*" _
        Or typN0010.strTblDenbnSbt Like "X*" _
        Or typN0010.strTblDenbnSbt Like "Z*" Then
            ' In the update group the send row must already exist; otherwise the else branch at
            ' the end fails with -1.
            If Not rsADO.EOF Then
                rsADO.Fields("N0005_UPDDATE").Value = strRecycleDate

                'システム項目(N0005_SENDTBL)
                rsADO.Fields("N0005_SYSUPDDATE").Value = strRecycleDate

                ' For kind 22 a delete flag of "1" is kept, and any other value is reset to "0";
                ' no answer code is consulted.
                If typN0010.strTblDenbnSbt = NAA_DEN_DATADELETE Then
                    If rsADO.Fields("N0005_DELKBN").Value = "1" Then
                    Else
                        rsADO.Fields("N0005_DELKBN").Value = "0"
                    End If
                ElseIf typN0010.strTblDenbnSbt = NAA_DEN_ACCEPT Then
                    rsADO.Fields("N0005_UPDMAILKBN").Value = typN0010.strTblNewMailKbn
                    ' For kind 41 an accept flag already at "1" is final. Otherwise answer "3"
                    ' sets it to "1" and any other answer sets "2".
                    If rsADO.Fields("N0005_ACCKBN").Value = "1" Then
                    Else
                        If typN0010.strTblAnserKbn = "3" Then
                            rsADO.Fields("N0005_ACCKBN").Value = "1"
                        Else
                            rsADO.Fields("N0005_ACCKBN").Value = "2"
                        End If

                    End If
                ElseIf typN0010.strTblDenbnSbt = NAA_DEN_REGIST Then
                    rsADO.Fields("N0005_UPDMAILKBN").Value = typN0010.strTblNewMailKbn
                    ' Registration flag rules for kind 51: "1" is final. From "3", only answer "3"
                    ' moves it to "1". From any other value, answer "3" gives "1", "4" gives "3"
                    ' and anything else gives "2". For example, flag "2" with answer "4" becomes
                    ' "3".
                    If rsADO.Fields("N0005_REGKBN").Value = "1" Then
                    Else
                        If rsADO.Fields("N0005_REGKBN").Value = "3" Then
                            If typN0010.strTblAnserKbn = "3" Then
                                rsADO.Fields("N0005_REGKBN").Value = "1"
                            Else
                            End If
                        Else

                            If typN0010.strTblAnserKbn = "3" Then
                                rsADO.Fields("N0005_REGKBN").Value = "1"
                            Else
                                If typN0010.strTblAnserKbn = "4" Then
                                    rsADO.Fields("N0005_REGKBN").Value = "3"
                                Else
                                    rsADO.Fields("N0005_REGKBN").Value = "2"

                                End If
                            End If
                        End If
                    End If
                ElseIf typN0010.strTblDenbnSbt = NAA_DEN_DELETEREGIST Then
                    rsADO.Fields("N0005_UPDMAILKBN").Value = typN0010.strTblNewMailKbn
                    ' Kind 52 follows the same pattern as 41, but on the delete flag.
                    If rsADO.Fields("N0005_DELKBN").Value = "1" Then
                    Else
                        If typN0010.strTblAnserKbn = "3" Then
                            rsADO.Fields("N0005_DELKBN").Value = "1"
                        Else
                            rsADO.Fields("N0005_DELKBN").Value = "2"
                        End If
                    End If
                ElseIf typN0010.strTblDenbnSbt Like "B*" _
                    Or typN0010.strTblDenbnSbt Like "D*" _
                    Or typN0010.strTblDenbnSbt Like "F*" _
                    Or typN0010.strTblDenbnSbt Like "H*" _
                    Or typN0010.strTblDenbnSbt Like "J*" _
                    Or typN0010.strTblDenbnSbt Like "L*" _
                    Or typN0010.strTblDenbnSbt Like "N*" _
                    Or typN0010.strTblDenbnSbt Like "P*" _
                    Or typN0010.strTblDenbnSbt Like "R*" _
                    Or typN0010.strTblDenbnSbt Like "T*" _
                    Or typN0010.strTblDenbnSbt Like "V*" _
                    Or typN0010.strTblDenbnSbt Like "X*" _
                    Or typN0010.strTblDenbnSbt Like "Z*" Then
                    ' Letter codes in the update group overwrite the accept flag on every call,
                    ' with no check of its current value.
                    rsADO.Fields("N0005_UPDMAILKBN").Value = typN0010.strTblNewMailKbn
                    If typN0010.strTblAnserKbn = "3" Then
                        rsADO.Fields("N0005_ACCKBN").Value = "1"
                    Else
                        rsADO.Fields("N0005_ACCKBN").Value = "2"
                    End If
                End If

                '処理状況区分
                If typN0010.strTblDenbnSbt Like "B*" _
                Or typN0010.strTblDenbnSbt Like "D*" _
                Or typN0010.strTblDenbnSbt Like "F*" _
                Or typN0010.strTblDenbnSbt Like "H*" _
                Or typN0010.strTblDenbnSbt Like "J*" _
                Or typN0010.strTblDenbnSbt Like "L*" _
                Or typN0010.strTblDenbnSbt Like "N*" _
                Or typN0010.strTblDenbnSbt Like "P*" _
                Or typN0010.strTblDenbnSbt Like "R*" _
                Or typN0010.strTblDenbnSbt Like "T*" _
                Or typN0010.strTblDenbnSbt Like "V*" _
                Or typN0010.strTblDenbnSbt Like "X*" _
                Or typN0010.strTblDenbnSbt Like "Z*" Then
                    If typN0010.strTblAnserKbn = "3" Then
                        rsADO.Fields("N0005_JOUTAIKBN").Value = "3"
                    Else
                        If typN0010.strTblAnserKbn = "4" Then
                            rsADO.Fields("N0005_JOUTAIKBN").Value = "6"
                        Else
                            rsADO.Fields("N0005_JOUTAIKBN").Value = "4"
                        End If
                    End If
                Else
                    ' For the numeric codes, status is recomputed from the three flags as they
                    ' stand after the updates above, so the flag changes must come first.
                    rsADO.Fields("N0005_JOUTAIKBN").Value = g_strTblJoutaiKbn( _
                                                rsADO.Fields("N0005_ACCKBN").Value, _
                                                rsADO.Fields("N0005_REGKBN").Value, _
                                                rsADO.Fields("N0005_DELKBN").Value)
                End If
                ' Update is reached only when the row exists, so every field set above is written
                ' together.
                rsADO.Update()
            Else
                ' A missing send row gives -1, which keeps it apart from the -2 duplicate errors.
                lngErrCode = -1                     'エラー
                strErrMsg = "送信結果情報(N0005_SENDTBL)テーブルにキーが存在しません。"
                NAAP01_DensoTbl_Add = False
                g_objADOCn.RollbackTrans()
                rsADO.Close()
                Exit Function
            End If
        End If
        ' The commit covers the mail insert and the send-row insert or update together.
        g_objADOCn.CommitTrans()
        rsADO.Close()

        NAAP01_DensoTbl_Add = True
        Exit Function

' Runtime errors land here and pass their number and description back in place of the module's own
' codes.
NAAP01_DensoTbl_Add_Err:
        '復帰処理
        lngErrCode = Err.Number 'エラー番号
        strErrMsg = Err.Description 'エラー内容
        NAAP01_DensoTbl_Add = False '戻り値=False 異常終了

        ' Errors are ignored from here on, so a rollback that fails, for example when the failure
        ' came before BeginTrans, cannot raise again from inside the handler.
        On Error Resume Next

        g_objADOCn.RollbackTrans()
        ' The recordset is closed only if it is still open, because an error may have occurred
        ' after Close or before Open.
        If rsADO.State <> 0 Then rsADO.Close()

    End Function

End Module
