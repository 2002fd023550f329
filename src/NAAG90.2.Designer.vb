Partial Friend Class NAAG90
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "
    Public WithEvents txtInFileFolderS As System.Windows.Forms.TextBox
    Public WithEvents txtOutFileFolderS As System.Windows.Forms.TextBox
    Public WithEvents txtOutFixFolderS As System.Windows.Forms.TextBox
    Public WithEvents chkUseFileSWS As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblInFixFolderS As System.Windows.Forms.Label
    Public WithEvents lblKyufuFolderS As System.Windows.Forms.Label
    Public WithEvents lblOutFixFolderS As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
#End Region
End Class
