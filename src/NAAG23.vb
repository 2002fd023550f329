' Builds a web preview of received transmit information and shows it in an embedded browser. On
' load the form centres itself, copies every .xsl file from the application folder into
' System\Temp\Xml, and writes Web様式情報.XML there from a TransmitInfo.txt. That file's path comes
' from g_strOwnNo and the number in NAAG01.txtKakuNo, and the browser then opens the XML. The text
' button shows the raw TransmitInfo.txt instead.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class NAAG23
	Inherits System.Windows.Forms.Form
	
	Private Sub NAAG23_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim fso As New Scripting.FileSystemObject
		On Error GoTo NAAG23_Load_Err
		
		'    フォームの表示位置を設定
		Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)
		Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
		
        Dim txtTS As Object
        'Webプレビューファイル（.XML）を作成する
        Dim strXml_Out As String
        strXml_Out = My.Application.Info.DirectoryPath & "\System\Temp\Xml\Web様式情報.XML"

        'Xml、Css、Xsl
        Call fso.CopyFile(My.Application.Info.DirectoryPath & "\*.xsl", My.Application.Info.DirectoryPath & "\System\Temp\Xml\", True)

        Dim strCopy As String
        Dim str_filepass As String  '20200728

        str_filepass = My.Application.Info.DirectoryPath _
           & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" _
           & NAAG01.txtKakuNo.Text & "\Files\TransmitInfo.txt"

        Dim strMsg As String
        '20200728 N以外
        If Not (VB.Left(g_strUserID, 1) <> "K" And VB.Left(g_strUserID, 1) <> "H" And VB.Left(g_strUserID, 1) <> "F" And VB.Left(g_strUserID, 1) <> "J" _
            And VB.Left(g_strUserID, 1) <> "S" And VB.Left(g_strUserID, 1) <> "T" And VB.Left(g_strUserID, 1) <> "A" And VB.Left(g_strUserID, 1) <> "B" And VB.Left(g_strUserID, 1) <> "C") Then

            Call fso.CopyFile(My.Application.Info.DirectoryPath & "\N_StylSeet.txt", strXml_Out, True)
            txtTS = fso.OpenTextFile(str_filepass, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)
            strCopy = txtTS.ReadAll
            txtTS.Close()

            txtTS = fso.OpenTextFile(strXml_Out, Scripting.IOMode.ForAppending, False, Scripting.Tristate.TristateFalse)

            txtTS.Write(strCopy)
            txtTS.Close()

        Else
            '20200728
            If VB.Left(g_strUserID, 1) = "N" Then
                Call fso.CopyFile(str_filepass, strXml_Out, True)

            End If

        End If

        webBrowser.Navigate(New Uri(strXml_Out))

        Exit Sub
		
NAAG23_Load_Err: 
		strMsg = "NAAG23(Form_Load)でエラーが発生しました。" & vbCrLf & vbCrLf & " Code=" & VB.Err.Number & vbCrLf & " Reason=" & Err.Description
		MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
		' Resume Next lets the Close call run even if txtTS was never opened.
		On Error Resume Next
		txtTS.Close()
		
	End Sub

    Private Sub cmdTextDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTextDisp.Click
        Dim strTextView As String = My.Application.Info.DirectoryPath & "\System\MailData\" & g_strOwnNo & "\R_Mail\R_" & NAAG01.txtKakuNo.Text & "\Files\TransmitInfo.txt"
        webBrowser.Navigate(New Uri(strTextView))
    End Sub

    Private Sub cmdExitEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExitEnd.Click
		Me.Close()
	End Sub
End Class
