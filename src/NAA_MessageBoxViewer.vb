' Shows message boxes for the application. ShowDialog looks up a message by code, optionally with
' parameters, through the NAA_UIMessageResource singleton, and displays the title, text, buttons,
' icon and default button held by the returned NAA_UIMessage. The other Show methods display an
' exception's Message under a fixed title and icon. Before each lookup, ShowDialog checks that
' NAA_UIMessages.xml sits beside the executable; if it does not, ShowDialog clears the shared
' bMsgFlag and shows a fixed error instead. NAA_MsgCode holds message code strings, and
' NAA_ResourceNotFoundException carries a code together with its message.
Imports System.Windows

Public Class NAA_MessageBoxViewer

    ''' <summary>
    ''' xmlファイルの読み込みでエラー発生
    ''' </summary>
    ''' <remarks></remarks>
    Public Const NKA_MSG_XMLFILE_ERR As String = "xmlファイルの読み込みでエラーが発生しました。" & vbCrLf &
                              "処理を終了します。"

    ''' <summary>
    ''' xmlファイルの読み込みが可能かどうか
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared bMsgFlag As Boolean = True

    ''' <summary>
    ''' When the file is missing, nothing is returned explicitly, so the result is DialogResult.None
    ''' (0). bMsgFlag is only ever set to False in this class.
    ''' </summary>
    Public Shared Function ShowDialog(ByVal code As String) As Forms.DialogResult

        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & "NAA_UIMessages.xml") Then
            bMsgFlag = False
            MsgBox("xmlファイルの読み込みでエラーが発生しました。" & vbCrLf &
                   "処理を終了します。" & vbCrLf &
                   vbCrLf & " Code=" & -1 &
                   vbCrLf & " Reason=" & "NAA_UIMessages.xmlファイルが存在しません。", MsgBoxStyle.Critical, NAAP01.NAA_MSG_ID)
        Else

            ' Any failure raised by GetUIMessage propagates to the caller, because the check above
            ' covers only whether the file exists.
            Dim msg As NAA_UIMessage = NAA_UIMessageResource.GetInstance().GetUIMessage(code)

            Return Forms.MessageBox.Show(msg.GetMessage(), msg.GetTitle(), msg.GetButtons(), msg.GetIcon(), msg.GetDefaultButton())
        End If
    End Function

    ''' <summary>
    ''' Works like the single-argument overload, but passes params through to GetUIMessage.
    ''' </summary>
    Public Shared Function ShowDialog(ByVal code As String, ByVal params() As String) As Forms.DialogResult

        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & "NAA_UIMessages.xml") Then
            bMsgFlag = False
            MsgBox("xmlファイルの読み込みでエラーが発生しました。" & vbCrLf &
                   "処理を終了します。" & vbCrLf &
                   vbCrLf & " Code=" & -1 &
                   vbCrLf & " Reason=" & "NAA_UIMessages.xmlファイルが存在しません。", MsgBoxStyle.Critical, NAAP01.NAA_MSG_ID)
        Else

            Dim msg As NAA_UIMessage = NAA_UIMessageResource.GetInstance().GetUIMessage(code, params)

            Return Forms.MessageBox.Show(msg.GetMessage(), msg.GetTitle(), msg.GetButtons(), msg.GetIcon(), msg.GetDefaultButton())
        End If
    End Function

    Public Shared Function ShowErrorDialog(ByVal ex As System.Exception) As Forms.DialogResult

        Return Forms.MessageBox.Show(ex.Message, "エラー", Forms.MessageBoxButtons.OK, Forms.MessageBoxIcon.Error)

    End Function

    Public Shared Function ShowWarningDialog(ByVal ex As System.Exception) As Forms.DialogResult

        Return Forms.MessageBox.Show(ex.Message, "警告", Forms.MessageBoxButtons.OK, Forms.MessageBoxIcon.Warning)

    End Function

    ''' <summary>
    ''' The error, warning, confirm and attention dialogs differ only in title, buttons and icon.
    ''' Only this confirm dialog offers Yes and No, so callers test its result against Yes or No
    ''' instead of OK.
    ''' </summary>
    Public Shared Function ShowConfirmDialog(ByVal ex As System.Exception) As Forms.DialogResult

        Return Forms.MessageBox.Show(ex.Message, "確認", Forms.MessageBoxButtons.YesNo, Forms.MessageBoxIcon.Question)

    End Function

    Public Shared Function ShowAttentionDialog(ByVal ex As System.Exception) As Forms.DialogResult

        Return Forms.MessageBox.Show(ex.Message, "注意", Forms.MessageBoxButtons.OK, Forms.MessageBoxIcon.Exclamation)

    End Function

End Class

''' <summary>
''' Each constant's value equals its name, so callers that use the constant get the compiler to
''' check the code string.
''' </summary>
Public Class NAA_MsgCode

    Public Const E100 As String = "E100"
    Public Const E101 As String = "E101"
    Public Const E102 As String = "E102"

    Public Const E104 As String = "E104"
    Public Const E105 As String = "E105"
    Public Const E106 As String = "E106"
    Public Const E107 As String = "E107"
    Public Const E108 As String = "E108"
    Public Const E109 As String = "E109"
    Public Const E110 As String = "E110"

    Public Const Q100 As String = "Q100"
    Public Const Q101 As String = "Q101"
    Public Const Q102 As String = "Q102"
    Public Const Q103 As String = "Q103"
    Public Const Q104 As String = "Q104"
    Public Const Q105 As String = "Q105"

    Public Const E111 As String = "E111"
    Public Const E112 As String = "E112"
    Public Const E113 As String = "E113"
    Public Const E114 As String = "E114"
    Public Const E115 As String = "E115"
    Public Const E116 As String = "E116"
    Public Const E117 As String = "E117"
    Public Const E118 As String = "E118"
    Public Const E119 As String = "E119"
    Public Const E120 As String = "E120"

End Class

Public Class NAA_ResourceNotFoundException
    Inherits System.Exception

    Private code As String

    Public Sub New(ByVal message As String, ByVal code As String)
        MyBase.New(message)
        Me.code = code
    End Sub

    Public Overloads Function GetCode() As String
        Return code
    End Function

    ''' <summary>
    ''' This property overrides the base message, so the code suffix appears whether the
    ''' exception is read through this type or through an Exception reference.
    ''' </summary>
    Public Overrides ReadOnly Property Message() As String
        Get
            ' For the message "not found" and the code "E101", the text is "not found[コード：E101]".
            Return MyBase.Message + "[コード：" + code + "]"
        End Get
    End Property

End Class

''' <summary>
''' Immutable holder for one message box's settings: the values are fixed in the constructor and
''' only read through the Get methods.
''' </summary>
Public Class NAA_UIMessage

    Private title As String
    Private message As String
    Private buttons As Windows.Forms.MessageBoxButtons
    Private icon As Windows.Forms.MessageBoxIcon
    Private defaultButton As Windows.Forms.MessageBoxDefaultButton

    ''' <summary>
    ''' The constructor takes defaultButton before icon, which differs from the field order, so
    ''' positional callers must follow this parameter order.
    ''' </summary>
    Public Sub New(ByVal title As String, ByVal message As String, ByVal buttons As Windows.Forms.MessageBoxButtons, ByVal defaultButton As Windows.Forms.MessageBoxDefaultButton, ByVal icon As Windows.Forms.MessageBoxIcon)
        Me.title = title
        Me.message = message
        Me.buttons = buttons
        Me.icon = icon
        Me.defaultButton = defaultButton
    End Sub

    Public Overloads Function GetTitle() As String
        Return Me.title
    End Function

    Public Overloads Function GetMessage() As String
        Return Me.message
    End Function

    Public Overloads Function GetButtons() As Windows.Forms.MessageBoxButtons
        Return Me.buttons
    End Function

    Public Overloads Function GetIcon() As Windows.Forms.MessageBoxIcon
        Return Me.icon
    End Function

    Public Overloads Function GetDefaultButton() As Windows.Forms.MessageBoxDefaultButton
        Return Me.defaultButton
    End Function

End Class
