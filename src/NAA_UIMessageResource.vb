Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Xml

''' <summary>
''' 画面メッセージ（実行ファイルと同じフォルダの NAA_UIMessages.xml）を読み込み、コード毎の
''' NAA_UIMessage を返す。ファイルは初回の GetInstance で一度だけ読む。
''' XML: &lt;messages&gt;&lt;message code="E101" title="タイトル"&gt;本文&lt;/message&gt;…&lt;/messages&gt;
''' コードの先頭文字でボタン・アイコンを決める（Q:はい/いいえ・問合せ、W:警告、I:情報、その他:エラー）。
''' </summary>
Public Class NAA_UIMessageResource

    Private Const NAA_UIMESSAGE_FILE As String = "NAA_UIMessages.xml"

    ''' <summary>
    ''' Created on the first GetInstance call and then shared by every caller.
    ''' </summary>
    Private Shared s_objInstance As NAA_UIMessageResource

    ' コード → {タイトル, 本文}
    Private m_dicMessage As New Dictionary(Of String, String())

    Private Sub New()

        Dim objDoc As New XmlDocument

        ' A missing or malformed file makes this constructor throw. GetInstance then throws and
        ' leaves s_objInstance as Nothing, so the next call tries to load the file again.
        objDoc.Load(System.IO.Path.Combine(My.Application.Info.DirectoryPath, NAA_UIMESSAGE_FILE))

        For Each objNode As XmlElement In objDoc.SelectNodes("/messages/message")
            ' Assigning through the indexer means a repeated code keeps its last definition. A
            ' missing title attribute gives an empty string, which GetUIMessage replaces with
            ' NAA_MSG_ID.
            m_dicMessage(objNode.GetAttribute("code")) = New String() {objNode.GetAttribute("title"), objNode.InnerText}
        Next

    End Sub

    Public Shared Function GetInstance() As NAA_UIMessageResource

        If s_objInstance Is Nothing Then
            s_objInstance = New NAA_UIMessageResource
        End If

        Return s_objInstance

    End Function

    Public Function GetUIMessage(ByVal code As String) As NAA_UIMessage

        ' With no parameters the body is returned without String.Format, so any literal braces in
        ' it stay as they are.
        Return GetUIMessage(code, Nothing)

    End Function

    ''' <summary>
    ''' 本文の {0},{1}… を params で置き換える。未定義のコードは NAA_ResourceNotFoundException。
    ''' </summary>
    Public Function GetUIMessage(ByVal code As String, ByVal params() As String) As NAA_UIMessage

        Dim strItem() As String = Nothing
        Dim strTitle As String
        Dim strMessage As String

        ' Both a Nothing code and an undefined one end in NAA_ResourceNotFoundException; neither
        ' returns a null result.
        If code Is Nothing OrElse Not m_dicMessage.TryGetValue(code, strItem) Then
            Throw New NAA_ResourceNotFoundException("メッセージが定義されていません。", code)
        End If

        strTitle = strItem(0)
        If strTitle = "" Then strTitle = NAAP01.NAA_MSG_ID

        ' XML の改行は LF になるので CRLF に戻す
        strMessage = strItem(1).Trim().Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        If params IsNot Nothing AndAlso params.Length > 0 Then
            ' Format fills {0}, {1} and so on in order, so a body "{0}件" with params {"3"} becomes
            ' "3件". A body that refers to an index beyond the params array throws FormatException.
            strMessage = String.Format(strMessage, CType(params, Object()))
        End If

        Select Case code.Substring(0, 1).ToUpper()
            Case "Q"
                Return New NAA_UIMessage(strTitle, strMessage, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question)
            Case "W"
                Return New NAA_UIMessage(strTitle, strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning)
            Case "I"
                Return New NAA_UIMessage(strTitle, strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information)
            Case Else
                Return New NAA_UIMessage(strTitle, strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Error)
        End Select

    End Function

End Class
