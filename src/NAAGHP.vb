Option Strict Off
Option Explicit On

''' <summary>
''' バージョン情報。プログラム名と、インストーラがレジストリ(HKEY_CLASSES_ROOT\[PELTANO Information]
''' RegistryPath の Version)に登録したバージョンを表示する。起動時に NAAGWT が N9010 と照合する値と同じ。
''' </summary>
Friend Class NAAGHP
	Inherits System.Windows.Forms.Form

	Private Sub NAAGHP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		lblTitle.Text = NAA_MSG_ID
		lblVersion.Text = "バージョン " & NAAGHP_Version_Get()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub

	'==========================================================================================
	'   機能:バージョン取得
	'   戻値:レジストリの Version(16進8桁)を 10進表記(例 "5.1.3")にしたもの。
	'        レジストリから取得できない場合はアセンブリのバージョン。
	'==========================================================================================
	Public Shared Function NAAGHP_Version_Get() As String

		Dim objKey As Microsoft.Win32.RegistryKey
		Dim strHex As String

		Try
			' The key path comes from the first g_tblDownloadSoft entry. When the key is absent,
			' the assembly version is shown instead.
			objKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(g_tblDownloadSoft(0).strRegistryPath)
			If objKey Is Nothing Then
				Return My.Application.Info.Version.ToString
			End If
			' ToString("X") gives unpadded hex, so eight zeros are prefixed and the last eight
			' characters are kept. For example, 255 gives "FF", then "00000000FF", then
			' "000000FF".
			strHex = "00000000" & CInt(objKey.GetValue("Version")).ToString("X")
			objKey.Close()
			Return NAAP01_HexVer_To_DecVer(strHex.Substring(strHex.Length - 8))
		Catch ex As Exception
			' Any exception, such as a Version value that cannot be converted to Integer, also
			' falls back to the assembly version.
			Return My.Application.Info.Version.ToString
		End Try

	End Function

End Class
