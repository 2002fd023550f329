Option Strict Off
Option Explicit On
Imports PELTANO.NAAP01
Imports System.Text
Imports Microsoft.Win32

Partial Friend Class NAAG90
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each variant's Kougaku option is a checkbox with a folder text box, a button and a label.
    ''' The S-suffixed set belongs to the 車上 variant, and the closing handler copies both checkbox
    ''' states and folder texts into shared globals.
    ''' </summary>
    Public WithEvents chkKougakuSW As System.Windows.Forms.CheckBox
    Public WithEvents txtKougakuFolder As System.Windows.Forms.TextBox
    Public WithEvents cmdKougakuFolder As System.Windows.Forms.Button
    Public WithEvents lblKougakuFolder As System.Windows.Forms.Label
    Public WithEvents chkKougakuSWS As System.Windows.Forms.CheckBox
    Public WithEvents txtKougakuFolderS As System.Windows.Forms.TextBox
    Public WithEvents cmdKougakuFolderS As System.Windows.Forms.Button
    Public WithEvents lblKougakuFolderS As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents chkUkeiSW As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' txtErrListCnt and txtHanteiDays are the two boxes the closing handler validates, and a
    ''' refused value cancels the close.
    ''' </summary>
    Public WithEvents txtErrListCnt As System.Windows.Forms.TextBox
    Public WithEvents lblErrListCnt As System.Windows.Forms.Label
    Public WithEvents lblHanteiDays1 As System.Windows.Forms.Label
    Public WithEvents txtHanteiDays As System.Windows.Forms.TextBox
    Public WithEvents lblHanteiDays As System.Windows.Forms.Label
    Public WithEvents lblErrListCnt1 As System.Windows.Forms.Label
    Public WithEvents lblOutFileFolderPH As System.Windows.Forms.Label
    Public WithEvents lblInFileFolderPH As System.Windows.Forms.Label
    Public WithEvents txtOutFileFolderPH As System.Windows.Forms.TextBox
    Public WithEvents txtInFileFolderPH As System.Windows.Forms.TextBox
    Public WithEvents txtInFileFolderPS As System.Windows.Forms.TextBox
    Public WithEvents txtOutFileFolderPS As System.Windows.Forms.TextBox
    Public WithEvents lblOutFileFolderPS As System.Windows.Forms.Label
    Public WithEvents lblInFileFolderPS As System.Windows.Forms.Label

    ''' <summary>
    ''' Runs on each attempt to close the form. Both numeric boxes are checked first, and only after
    ''' they pass are the control values copied into the shared globals and written to N_Denso.ini
    ''' in the application folder.
    ''' </summary>
    Private Sub NAAG90_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' intRetCD carries the result of the two INI writes in turn. strFnameNo starts empty, and
        ' whatever it holds after the writes is shown in the failure prompt.
        Dim intRetCD As Boolean
        Dim strMsg As String
        Dim tMsgBox As Short
        Dim lngFnameNo As Integer
        Dim strFnameNo As String = ""

        'エラーリスト最大行数のチェック
        If System.Text.RegularExpressions.Regex.Match(Me.txtErrListCnt.Text, "^[0-9]+$").Success = False Then
            ' Switch to the third tab so the user sees the rejected field. Cancelling keeps the
            ' form open and leaves the shared settings untouched.
            TabControl1.SelectedIndex = 2
            NAA_MessageBoxViewer.ShowDialog("E101")
            e.Cancel = True
            Exit Sub
        End If
        ' The pattern above allows only ASCII digits, so CDbl cannot fail on the format. "0" and
        ' "000" both convert to 0 and are refused. A blank box was already refused by the pattern.
        If CDbl(Me.txtErrListCnt.Text) = 0 Then
            ' Example: "007" passes the pattern and converts to 7, so it is accepted as typed.
            TabControl1.SelectedIndex = 2
            NAA_MessageBoxViewer.ShowDialog("E101")
            e.Cancel = True
            Exit Sub
        End If
        '判定日数数のチェック
        If System.Text.RegularExpressions.Regex.Match(Me.txtHanteiDays.Text, "^[0-9]+$").Success = False Then
            ' Unlike the error-list count, this box has no zero check, so "0" is accepted, while
            ' "", " 5" and "-1" are refused with E102.
            TabControl1.SelectedIndex = 2
            NAA_MessageBoxViewer.ShowDialog("E102")
            e.Cancel = True
            Exit Sub
        End If

        '入出力の設定

        '●東京一般（入出力の設定）
        g_strInCsvFolder = Me.txtInCsvFolder.Text
        g_strOutCsvFolder = Me.txtOutCsvFolder.Text
        ' CheckState is stored as its number: 0 unchecked, 1 checked, 2 indeterminate.
        g_lngConvSW = Me.chkUseConvSW.CheckState
        g_strInFixFolder = Me.txtInFixFolder.Text
        g_strOutFixFolder = Me.txtOutFixFolder.Text
        g_lngPrintSW = Me.chkUsePrintSW.CheckState
        g_lngKyufuSW = Me.chkKyufuSW.CheckState
        g_strKyufuFolder = Me.txtKyufuFolder.Text
        ' Like the other switches, the Kougaku switch is saved as its CheckState number next to
        ' its folder text, and nothing here checks that the folder exists.
        g_lngKougakuSW = Me.chkKougakuSW.CheckState
        g_strKougakuFolder = Me.txtKougakuFolder.Text

        '●東京（車上）（入出力の設定）
        g_strInFileFolderS = Me.txtInFileFolderS.Text
        ' The 車上 group mirrors the general group field for field, reading the S-suffixed controls
        ' into the S-suffixed globals.
        g_strOutFileFolderS = Me.txtOutFileFolderS.Text
        g_lngConvSWS = Me.chkUseConvSWS.CheckState
        g_strInFixFolderS = Me.txtInFixFolderS.Text
        g_strOutFixFolderS = Me.txtOutFixFolderS.Text
        g_lngPrintSWS = Me.chkUsePrintSWS.CheckState
        g_lngKyufuSWS = Me.chkKyufuSWS.CheckState
        g_strKyufuFolderS = Me.txtKyufuFolderS.Text
        g_lngKougakuSWS = Me.chkKougakuSWS.CheckState
        g_strKougakuFolderS = Me.txtKougakuFolderS.Text

        '●名古屋（入出力の設定）
        g_strInFileFolderN = Me.txtInFileFolderN.Text
        g_strOutFileFolderN = Me.txtOutFileFolderN.Text
        g_lngConvSWN = Me.chkUseConvSWN.CheckState
        g_strInFixFolderN = Me.txtInFixFolderN.Text
        g_strOutFixFolderN = Me.txtOutFixFolderN.Text
        g_lngPrintSWN = Me.chkUsePrintSWN.CheckState
        g_lngKyufuSWN = Me.chkKyufuSWN.CheckState
        g_strKyufuFolderN = Me.txtKyufuFolderN.Text
        ' The Nagoya variant has no Kougaku pair; it keeps g_lngCrSW instead.
        g_lngCrSW = Me.chkUseCrSWN.CheckState

        'INIファイルへの書き込み
        intRetCD = NAAP01_WriteIni(My.Application.Info.DirectoryPath & "\N_Denso.ini", lngFnameNo, strFnameNo)
        ' The form-specific settings are written only if the common NAAP01 write returned True.
        ' Both writes use the same file path, and failure of either leads to the same retry
        ' prompt.
        If intRetCD = True Then
            intRetCD = NAAG90_WriteIni(My.Application.Info.DirectoryPath & "\N_Denso.ini", lngFnameNo, strFnameNo)
        End If

        'INIファイル書き込み失敗時、リトライチェック
        If intRetCD = False Then
            strMsg = "INIファイルの書き込みに失敗しました。" & vbCrLf & strFnameNo & vbCrLf & "リトライしますか？"

            ' The MsgBoxResult is kept in a Short, which Option Strict Off allows; the comparison
            ' below still matches Yes.
            tMsgBox = MsgBox(strMsg, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), Me.Text)
            ' Yes cancels the close, so the user can close again and repeat the validation and
            ' both writes. No lets the form close even though the globals were already updated and
            ' the file was not written.
            If tMsgBox = MsgBoxResult.Yes Then
                'リトライするなら終了しない
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

End Class
