' Works out the data-kind code of an input data file and checks it, then looks up that code in
' N1030_DATASBTTBL to get its name and conversion flag. NAAP01_DataSbt_Get reads the code from a
' fixed position, from the fifth CSV field, or from the file name, depending on strKbn and the
' first letter of g_strUserID, and then calls NAAP01_DataSbtNm_Get. The other functions read the
' first four characters of the file's first CSV field, load exchange-number and data-kind pairs
' from N1050_KOUKANTBL, and test whether a data kind exists. All queries use the shared connection
' g_objADOCn.
Option Strict Off
Option Explicit On
Imports System.Text

Partial Module NAAP01

	'MsgBox用変数

	'ログーイン　ユーザーID
	'ADOコネクション

	Public Function NAAP01_DataSbt_Get(ByVal strKbn As String, ByVal strDataFile As String, ByRef strDataSbt As String, ByRef strDataSbtNm As String, ByRef strConvUseKbn As String) As Boolean
		Dim objFileSystemObject As New Scripting.FileSystemObject
		Dim objFileText As Object

		On Error GoTo ERR_Renamed

        '戻り値の初期化
		strDataSbt = "???"

		''File名TOSearch=Drive/Path/Filename.拡張子 
		strDataFile = strDataFile

		' The file is opened before the empty check, so the empty-file branch closes it before
		' returning.
		objFileText = objFileSystemObject.OpenTextFile(strDataFile, Scripting.IOMode.ForReading)

		'レコードの存在チェック
		If FileLen(strDataFile) = 0 Then
			strDataSbt = "???"
			strDataSbtNm = "コントロールレコードが存在しません。"
			strConvUseKbn = "0"
			objFileText.Close()
			Return False
		End If

        'ユーザーＩＤがNでない場合
		If Not Left(g_strUserID, 1) = "N" Then

            Dim stCsvRec As String
			Dim strCsvRec() As String

			'レコード読込
			stCsvRec = objFileText.ReadLine()
			objFileText.Close()

            'データ種別読込
			If strKbn = "1" Then
				' Fixed-width layout: the code is characters 23 to 25 of the first line (1-based).
				' No length check follows in this branch, so a short line gives a shorter code.
				strDataSbt = Mid(stCsvRec, 23, 3)
			Else
                'データ種別は5番目にセット
                strCsvRec = Split(stCsvRec, ",")

                ' Users starting with S, T, B or C need at least 11 fields (UBound 10). All other
                ' users need at least 12 fields. For example, "a,b,c,d,""X01"",…" gives
                ' strCsvRec(4) = """X01""", which becomes X01.
                If Left(g_strUserID, 1) = "S" OrElse Left(g_strUserID, 1) = "T" OrElse
                Left(g_strUserID, 1) = "B" OrElse Left(g_strUserID, 1) = "C" Then
                    'レコード数が10でない場合
                    If UBound(strCsvRec) < 10 Then
                        strDataSbt = "???"
                        strDataSbtNm = "コントロールレコードの形式に誤りがあります。"
                        strConvUseKbn = "0"
                        Return False
                    End If
                Else
                    'レコード数が11でない場合
                    If UBound(strCsvRec) < 11 Then
                        strDataSbt = "???"
                        strDataSbtNm = "コントロールレコードの形式に誤りがあります。"
                        strConvUseKbn = "0"
                        Return False
                    End If
                End If
                strDataSbt = Trim(strCsvRec(4))
				' Surrounding quotes are removed before the length check.
				If Len(strDataSbt) >= 2 And Left(strDataSbt, 1) = """" And Right(strDataSbt, 1) = """" Then
					strDataSbt = Mid(strDataSbt, 2, Len(strDataSbt) - 2)
				End If

				' Only this CSV branch rejects codes shorter than 3 characters. Codes longer than
				' 3 are rejected further down, so only exactly 3 characters pass both checks.
				If Len(strDataSbt) < 3 Then
					strDataSbt = "???"
					strDataSbtNm = "データ種別の桁数に誤りがあります。"
					strConvUseKbn = "0"
					Return False
				End If
			End If
		Else
			objFileText.Close()
			'ファイル名の先頭3文字をデータ種別に設定
			strDataSbt = Left(Mid(strDataFile, InStrRev(strDataFile, "\") + 1), 3)
        End If

        'データ種別に全角文字が含まれる場合
        If Not Len(strDataSbt) = Encoding.Default.GetByteCount(strDataSbt) Then
            ' Under the system default encoding a character that needs more than one byte makes
            ' the byte count exceed the character count, so any such mismatch rejects the code.
            strDataSbt = "???"
            strDataSbtNm = "データ種別に全角文字が設定されています。"
            strConvUseKbn = "0"
            Return False
        End If

        'データ種別が4桁以上の場合
        If Len(strDataSbt) > 3 Then
			strDataSbt = "???"
			strDataSbtNm = "データ種別の桁数に誤りがあります。"
			strConvUseKbn = "0"
			Return False
		End If

		'データ種別名の取得処理
		'戻り値が無効の場合
		If NAAP01_DataSbtNm_Get(strDataSbt, strDataSbtNm, strConvUseKbn) = False Then
			Return False
		End If

		Return True

ERR_Renamed: 
		' The handler does not reset strDataSbt, which keeps "???" or whatever value had been read
		' when the error occurred.
		strDataSbtNm = "データ種別の取得でエラーが発生しました。"
		strConvUseKbn = "0"
		Return False
	End Function

	''' <summary>
	''' Reads the first field of the file's first line and accepts it only if it is exactly four
	''' single-byte characters after quotes are stripped. On every failure it returns False with
	''' strDataFour empty.
	''' </summary>
	Public Function NAAP01_DataFour_Get(ByVal strDataFile As String, ByRef strDataFour As String, ByRef strConvUseKbn As String) As Boolean
		Dim strErrMsg As String
		Dim objFileSystemObject As New Scripting.FileSystemObject
		Dim objFileText As Object

		On Error GoTo ERR_Renamed

        '戻り値の初期化
		strDataFour = ""
		strConvUseKbn = ""

		'File名TOSearch=Drive/Path/Filename.拡張子 
		strDataFile = strDataFile

        'レコードの存在チェック
		If FileLen(strDataFile) = 0 Then
			strDataFour = ""
			Return False
		End If

        objFileText = objFileSystemObject.OpenTextFile(strDataFile, Scripting.IOMode.ForReading)

        Dim stCsvRec As String
		Dim strCsvRec() As String

		'レコード読込
		stCsvRec = objFileText.ReadLine()
		objFileText.Close()

		strCsvRec = Split(stCsvRec, ",")
		If UBound(strCsvRec) < 0 Then
			strDataFour = ""
			Return False
		End If

        strDataFour = Trim(strCsvRec(0))
		If Len(strDataFour) >= 2 And Left(strDataFour, 1) = """" And Right(strDataFour, 1) = """" Then
			strDataFour = Mid(strDataFour, 2, Len(strDataFour) - 2)
		End If

        '4桁ない場合
        If Not Len(strDataFour) = 4 Then
            strDataFour = ""
            Return False
        End If

        '全角文字が含まれる場合
        If Not Len(strDataFour) = Encoding.Default.GetByteCount(strDataFour) Then
            strDataFour = ""
            Return False
        End If

        Return True

ERR_Renamed: 
		'エラー処理
		NAAP01_DataFour_Get = False
		strDataFile = ""
		strDataFour = ""
		strConvUseKbn = ""
		' The message shows the error number and description, and a critical message box is shown
		' before the function returns False.
		strErrMsg = "NAAP01_DataFour_Get(ＣＳＶファイルの1行目のあたま4桁の取得関数)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
		MsgBox(strErrMsg, MsgBoxStyle.Critical)
	End Function

	''' <summary>
	''' Loads two parallel list pairs: KOUGAKBN '02' rows go into the Kokuho lists and '01' rows
	''' into the Kaigo lists. Index i of each Skbt list and its matching Sbt list come from the same
	''' row.
	''' </summary>
	Public Function NAAP01_DataSkbtSbt_Get(ByRef strKKokuhoDataSkbt As System.Collections.ArrayList, ByRef strKKokuhoDataSbt As System.Collections.ArrayList, ByRef strKKaigoDataSkbt As System.Collections.ArrayList, ByRef strKKaigoDataSbt As System.Collections.ArrayList) As Boolean
		Dim strMsg As String
		Dim strSQL As String

		'ADOレコードセット宣言
		Dim objRs As New ADODB.Recordset

		'配列の初期化
		strKKokuhoDataSkbt = New System.Collections.ArrayList()
		' Each ByRef argument is replaced by a new list, so the lists the caller passed in are not
		' modified.
		strKKokuhoDataSbt = New System.Collections.ArrayList()
		strKKaigoDataSkbt = New System.Collections.ArrayList()
		strKKaigoDataSbt = New System.Collections.ArrayList()

		On Error GoTo ERR_Renamed

        '戻り値の初期化
		NAAP01_DataSkbtSbt_Get = False

        'ADOレコードセット定義
        objRs = CreateObject("ADODB.Recordset")
        '高額データの交換情報識別番号とデータ種別の変換テーブルの読込み処理
        '高額該当の交換情報識別番号とデータ種別の読込み
        strSQL = "SELECT * FROM N1050_KOUKANTBL WHERE N1050_KOUGAKBN='02';"
		' A keyset, read-only cursor is used. Rows are added in the order the recordset returns
		' them.
		objRs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
		Do Until objRs.EOF
			strKKokuhoDataSkbt.Add(objRs.Fields("N1050_KOUKANNO").Value)
			strKKokuhoDataSbt.Add(objRs.Fields("N1050_DATASBT").Value)
            objRs.MoveNext()
		Loop
        objRs.Close()

        '高額非該当の交換情報識別番号とデータ種別の読込み
        strSQL = "SELECT * FROM N1050_KOUKANTBL WHERE N1050_KOUGAKBN='01';"
		objRs.Open(strSQL, g_objADOCn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
		Do Until objRs.EOF
			strKKaigoDataSkbt.Add(objRs.Fields("N1050_KOUKANNO").Value)
			strKKaigoDataSbt.Add(objRs.Fields("N1050_DATASBT").Value)
            objRs.MoveNext()
		Loop
        objRs.Close()

        NAAP01_DataSkbtSbt_Get = True
		Exit Function

ERR_Renamed: 
		'エラー内容をセットしエラー処理へ
		strMsg = "NAAP01_DataSkbtSbt_Get(高額データの交換情報識別番号とデータ種別の" & vbCrLf & "取得関数)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & Err.Number & vbCrLf & " Reason=" & Err.Description
		MsgBox(strMsg, MsgBoxStyle.Critical, NAA_MSG_ID)

		' After closing the recordset, the End statement terminates the whole application, so a
		' False result never reaches the caller.
		NAAP01_DataSkbtSbt_Get = False
        'ＡＤＯレコードセットの各オブジェクを閉じる
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If

        End

    End Function

	''' <summary>
	''' Runs a parameterised query on N1030_DATASBTTBL, substituting an empty string for Nothing. It
	''' returns True whether or not the code is found, and False only when an error occurs.
	''' </summary>
	Public Function NAAP01_DataSbtNm_Get(ByVal strDataSbt As String, ByRef strDataSbtNm As String, ByRef strConvUseKbn As String) As Boolean
		Dim strSQL As String

		'ADOレコードセット宣言
		Dim objRs As New ADODB.Recordset
		'ADOコマンド宣言
		Dim objCmd As New ADODB.Command
		On Error GoTo ERR_Renamed

        'ADOレコードセット定義
        objRs = CreateObject("ADODB.Recordset")
        'データ種別名の取得処理
		strSQL = "SELECT * FROM N1030_DATASBTTBL WHERE N1030_DATASBT=?;"
		objCmd.ActiveConnection = g_objADOCn
		objCmd.CommandText = strSQL
		objCmd.Parameters.Append(objCmd.CreateParameter("DATASBT", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(strDataSbt, "")))
		objRs.Open(objCmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

		'レコードが該当しない場合
		If objRs.EOF Then
			objRs.Close()

			strDataSbtNm = "不明のデータ種別です。"
			strConvUseKbn = "0"
			NAAP01_DataSbtNm_Get = True
			Exit Function
		End If

		' Only the first matching row is read.
		strDataSbtNm = objRs.Fields("N1030_DATASBTNM").Value
		strConvUseKbn = objRs.Fields("N1030_CONVUSEKBN").Value
		objRs.Close()

		NAAP01_DataSbtNm_Get = True
		Exit Function

ERR_Renamed: 
		'エラー処理
		strDataSbtNm = "データ種別名の取得でエラーが発生しました。"
		strConvUseKbn = "0"
        NAAP01_DataSbtNm_Get = False
        'ＡＤＯレコードセットの各オブジェクトを閉じる
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
    End Function

	''' <summary>
	''' Returns True only when at least one N1030_DATASBTTBL row matches. Since errors also return
	''' False, a False result can mean either a missing code or a failed query.
	''' </summary>
	Public Function NAAP01_DataSbt_Search(ByVal strDataSbt As String) As Boolean
		Dim strSQL As String

		'ADOレコードセット宣言
		Dim objRs As New ADODB.Recordset
		'ADOコマンド宣言
		Dim objCmd As New ADODB.Command
		On Error GoTo ERR_Renamed

        'ADOレコードセット定義
        objRs = CreateObject("ADODB.Recordset")
        'データ種別の検索処理
		strSQL = "SELECT * FROM N1030_DATASBTTBL WHERE N1030_DATASBT=?;"
		objCmd.ActiveConnection = g_objADOCn
		objCmd.CommandText = strSQL
		objCmd.Parameters.Append(objCmd.CreateParameter("DATASBT", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(strDataSbt, "")))
		objRs.Open(objCmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

		'レコードが該当しない場合
		If objRs.EOF Then
			objRs.Close()
			NAAP01_DataSbt_Search = False
			Exit Function
		End If

		objRs.Close()

		NAAP01_DataSbt_Search = True
		Exit Function

ERR_Renamed: 
		'エラー処理
		NAAP01_DataSbt_Search = False
        'ＡＤＯレコードセットの各オブジェクトを閉じる
        If objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
    End Function

End Module
