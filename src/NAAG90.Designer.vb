Partial Friend Class NAAG90
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents cmdUserDelete As Button
    Public WithEvents cmdUserEdit As Button
    Public WithEvents cmdUserAdd As Button
    Public WithEvents lstListView As ListView
    Public WithEvents Frame2 As GroupBox
    Public WithEvents cmdExitEnd As Button
    Public WithEvents txtInCsvFolder As TextBox
    Public WithEvents cmdInCsvFolder As Button
    Public WithEvents cmdOutCsvFolder As Button
    Public WithEvents txtOutCsvFolder As TextBox
    Public WithEvents chkKyufuSW As CheckBox
    Public WithEvents txtKyufuFolder As TextBox
    Public WithEvents cmdKyufuFolder As Button
    Public WithEvents cmdOutFixFolder As Button
    Public WithEvents cmdInFixFolder As Button
    Public WithEvents txtInFixFolder As TextBox
    Public WithEvents chkUseConvSW As CheckBox
    Public WithEvents chkUsePrintSW As CheckBox
    Public WithEvents txtOutFixFolder As TextBox
    Public WithEvents chkUseCsvSW As CheckBox
    Public WithEvents Label5 As Label
    Public WithEvents Label6 As Label
    Public WithEvents lblOutFixFolder As Label
    Public WithEvents lblKyufuFolder As Label
    Public WithEvents lblInFixFolder As Label
    Public WithEvents txtInFileFolderN As TextBox
    Public WithEvents chkUseCrSWN As CheckBox
    Public WithEvents txtOutFileFolderN As TextBox
    Public WithEvents cmdInFileFolderN As Button
    Public WithEvents cmdOutFileFolderN As Button
    Public WithEvents chkKyufuSWN As CheckBox
    Public WithEvents txtKyufuFolderN As TextBox
    Public WithEvents cmdKyufuFolderN As Button
    Public WithEvents cmdOutFixFolderN As Button
    Public WithEvents cmdInFixFolderN As Button
    Public WithEvents txtInFixFolderN As TextBox
    Public WithEvents chkUseConvSWN As CheckBox
    Public WithEvents chkUsePrintSWN As CheckBox
    Public WithEvents txtOutFixFolderN As TextBox
    Public WithEvents chkUseFileSWN As CheckBox
    Public WithEvents lblOutFileFolderN As Label
    Public WithEvents lblInFileFolderN As Label
    Public WithEvents lblOutFixFolderN As Label
    Public WithEvents lblKyufuFolderN As Label
    Public WithEvents lblInFixFolderN As Label
    Public WithEvents Frame4 As GroupBox
    Public WithEvents chkUsePrintSWS As CheckBox
    Public WithEvents chkUseConvSWS As CheckBox
    Public WithEvents txtInFixFolderS As TextBox
    Public WithEvents cmdInFixFolderS As Button
    Public WithEvents cmdOutFixFolderS As Button
    Public WithEvents cmdKyufuFolderS As Button
    Public WithEvents txtKyufuFolderS As TextBox
    Public WithEvents chkKyufuSWS As CheckBox
    Public WithEvents cmdOutFileFolderS As Button
    Public WithEvents cmdInFileFolderS As Button
End Class
