' Declares the controls and state fields of a Windows Forms form as one part of a partial class;
' each field holds Nothing until assigned.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class NAAG90
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses on this form bind to this control's events, and reassigning
    ''' the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
#End Region

    ''' <summary>
    ''' Dim at class level makes this Private, and it starts as False.
    ''' </summary>
    Dim m_blnUserID As Boolean
    '
    '   レコードソート処理
    '
    Dim lvwColumnSorter As NAAP01.ListViewColumnSorter

    '------------------------------
    '   タブインデックス
    '------------------------------
    Private m_tabIndex As Integer
End Class
