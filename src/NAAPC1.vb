' Keeps a list of received mails in one DataSet table and records a selection switch for each row
' in strSelectSW. Callers fill the public table, may reset every switch to "0" with
' NAAPC1_SelectMail_SelectSW_Set, and then mark mails by UIDL with NAAPC1_RcvMail_SelectSW_Set.
' That second function also marks related rows that share a processing number. Both functions
' report failure through a Boolean result plus a ByRef error code and message instead of throwing.
' Dispose releases the DataSet.
Imports System.Data.OleDb              'データ アクセス用の名前空間
Imports System.Convert

Public Class NAAPC1 : Implements IDisposable

    'メール受信一覧データセット作成
    Public dstMailRcvList As New DataSet
    ''' <summary>
    ''' Built by the constructor with the ten columns the selection functions read, and filled by
    ''' callers. lngMailSize is the only Int64 column; every other column is String.
    ''' </summary>
    Public dtbMailRcvList As DataTable '                'メール受信一覧データテーブル
    Public drwMailRcvList As DataRow '                  'メール受信一覧データロウ

    Private disposed As Boolean = False

    Public Sub New()
        MyBase.New()
        dstMailRcvList.Clear()
        ' The table exists before either function runs, so neither function checks whether it is
        ' Nothing.
        dtbMailRcvList = dstMailRcvList.Tables.Add("dtbMailRcvList")
        'データセットに列を追加
        dtbMailRcvList.Columns.Add("strUidl", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strDenbnSbt", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strMailHead", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strDate", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("lngMailSize", Type.GetType("System.Int64"))
        dtbMailRcvList.Columns.Add("strSeirNo", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strDeleteNo", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strDenbnNm", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strKakuBox", Type.GetType("System.String"))
        dtbMailRcvList.Columns.Add("strSelectSW", Type.GetType("System.String"))
    End Sub

    ''' <summary>
    ''' Releases the DataSet only when reached through Dispose(). Because the disposed flag is set
    ''' afterwards, later calls do nothing.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposed <> True Then
            If disposing = True Then
                dstMailRcvList.Dispose()
            End If
        End If
        disposed = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Function NAAPC1_SelectMail_SelectSW_Set(ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean
        Try
            'メール選択受信一覧の「選択SW」を初期化する
            'ローカル変数
            Dim W_K1 As Integer '                               'work index

            'event初期設定
            lngErrCode = 0 '        'イベントログNo
            strErrMsg = vbNullString '   'イベントログ

            '初期設定
            NAAPC1_SelectMail_SelectSW_Set = False

            'メール情報保持テーブルの行数だけループ
            For W_K1 = 0 To dtbMailRcvList.Rows.Count - 1
                ' "0" means not selected. The other function only cascades to related rows from a
                ' row still at "0", so this reset makes that cascading possible again.
                dtbMailRcvList.Rows(W_K1)("strSelectSW") = "0"
            Next

            '処理終了
            NAAPC1_SelectMail_SelectSW_Set = True
        Catch Exp As Exception
            'チェック例外処理
            'イベントログ作成
            lngErrCode = Err.Number
            ' Any exception, including an empty or read-only switch cell failing, leaves the Err
            ' number and text in the ByRef arguments and the result False.
            strErrMsg = Err.Description '       'イベントログ
            NAAPC1_SelectMail_SelectSW_Set = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when at least one row's strUidl equals the argument. The loop does not
    ''' stop at the first match, so each row with a duplicate UIDL is handled in turn.
    ''' </summary>
    Public Function NAAPC1_RcvMail_SelectSW_Set(ByVal strUidl As String, ByRef lngErrCode As Integer, ByRef strErrMsg As String) As Boolean
        Try
            '選択されたメールの「選択SW」をONにする
            '前受信した電文でも、依頼、照会反事故は強制的に参照可能にする(処理通番同一)
            'また、取消は依頼とセットなので、2重取消(例外)以外は、依頼と取消をセットでONにする(ON/ON)
            'ローカル変数
            Dim W_K1, W_K2 As Integer '                               'work index
            Dim W_strUidl, W_strDenbnSbt, W_strSeirNo, W_strDeleteNo, W_strSelectSW As String
            Dim W_strStandardInfo As String '           '引数のメールに含まれている処理通番
            Dim W_strDeleteInfo As String '             '引数のメールに含まれている取消通番
            Dim W_strUidlSW As Boolean

            'event初期設定
            lngErrCode = 0 '        'イベントログNo
            strErrMsg = vbNullString '   'イベントログ

            '初期設定
            NAAPC1_RcvMail_SelectSW_Set = False
            ' Records whether any row matched, which decides between success and the not-found
            ' message after the loop.
            W_strUidlSW = False
            'メール情報保持テーブルの行数だけループ
            For W_K1 = 0 To dtbMailRcvList.Rows.Count - 1
                W_strUidl = dtbMailRcvList.Rows(W_K1)("strUidl")
                W_strDenbnSbt = dtbMailRcvList.Rows(W_K1)("strDenbnSbt")
                If strUidl.Equals(W_strUidl) Then
                    W_strUidlSW = True
                    W_strSelectSW = dtbMailRcvList.Rows(W_K1)("strSelectSW")
                    '選択されたUIDLのSWをONにする
                    dtbMailRcvList.Rows(W_K1)("strSelectSW") = "1"
                    W_strStandardInfo = dtbMailRcvList.Rows(W_K1)("strSeirNo")
                    ' Cascades only on a first selection, when the earlier value was "0"; a row
                    ' already at "1" or "2" is just set to "1". Example: row A has type 41 and
                    ' strSeirNo "100", and row B has strDeleteNo "100"; selecting A sets A to "1"
                    ' and B to "2".
                    If W_strSelectSW.Equals("0") And Not W_strStandardInfo.Equals("") And (W_strDenbnSbt.Equals("41") Or W_strDenbnSbt.Equals("51")) Then
                        'メール選択受信一覧データセットの各行を参照
                        For W_K2 = 0 To dtbMailRcvList.Rows.Count - 1
                            W_strSeirNo = dtbMailRcvList.Rows(W_K2)("strSeirNo")
                            W_strDeleteNo = dtbMailRcvList.Rows(W_K2)("strDeleteNo")
                            W_strSelectSW = dtbMailRcvList.Rows(W_K2)("strSelectSW")
                            'メールの依頼と照会について、処理通番が同じもの(選択SWまだONになっていないものについて)選択ON
                            If W_strStandardInfo.Equals(W_strSeirNo) And Not W_strSelectSW.Equals("1") Then
                                dtbMailRcvList.Rows(W_K2)("strSelectSW") = "2"
                            End If
                            ' Rows are matched on either number column, so a row whose strDeleteNo
                            ' holds this processing number is marked as well.
                            If W_strStandardInfo.Equals(W_strDeleteNo) And Not W_strSelectSW.Equals("1") Then
                                dtbMailRcvList.Rows(W_K2)("strSelectSW") = "2"
                            End If
                        Next
                    End If
                    '取消の場合
                    W_strDeleteInfo = dtbMailRcvList.Rows(W_K1)("strDeleteNo")
                    ' Types 41/51 and 52 exclude each other. When this branch can run, the first
                    ' loop has not run, so W_strSelectSW still holds the selected row's earlier
                    ' value.
                    If W_strSelectSW.Equals("0") And W_strDenbnSbt.Equals("52") And Not W_strDeleteInfo.Equals("") Then
                        For W_K2 = 0 To dtbMailRcvList.Rows.Count - 1
                            W_strSeirNo = dtbMailRcvList.Rows(W_K2)("strSeirNo")
                            W_strDeleteNo = dtbMailRcvList.Rows(W_K2)("strDeleteNo")
                            W_strSelectSW = dtbMailRcvList.Rows(W_K2)("strSelectSW")
                            'メールの依頼と照会と取消について、処理通番が同じもの(選択SWまだONになっていないものについて)選択ON
                            If W_strDeleteInfo.Equals(W_strDeleteNo) And Not W_strSelectSW.Equals("1") Then
                                dtbMailRcvList.Rows(W_K2)("strSelectSW") = "2"
                            End If
                            If W_strDeleteInfo.Equals(W_strSeirNo) And Not W_strSelectSW.Equals("1") Then
                                dtbMailRcvList.Rows(W_K2)("strSelectSW") = "2"
                            End If
                        Next
                    End If
                End If
            Next
            '選択されたメールがメール選択受信一覧データセットに存在しない場合
            If Not W_strUidlSW Then
                ' The not-found case is reported with error code 0 and a message, so callers must
                ' test the Boolean result rather than the code.
                lngErrCode = 0 '        'イベントログNo
                strErrMsg = "選択されたメール情報が「メール選択受信一覧データセット」に存在しません。" & vbNewLine & "［一覧表示］ボタンをクリックし、正しいメール情報を取得してください。" '   'イベントログ
                NAAPC1_RcvMail_SelectSW_Set = False
                Exit Function
            End If
            NAAPC1_RcvMail_SelectSW_Set = True
        Catch Exp As Exception
            'チェック例外処理
            'イベントログ作成
            lngErrCode = Err.Number
            ' Ends here on any exception, such as a DBNull cell converted to String or a Nothing
            ' strUidl, with Err's number and text and a False result.
            strErrMsg = Err.Description '       'イベントログ
            NAAPC1_RcvMail_SelectSW_Set = False
        End Try
    End Function


End Class  'クラス終わり
