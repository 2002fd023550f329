' Declares the Win32 user32, shell32 and OLE32 functions, messages and structures for the shell
' folder-selection dialog, along with a callback and helper routines. BROWSEINFO is passed to
' SHBrowseForFolder. When the dialog sends BFFM_INITIALIZED, BrowseCallbackProc centers the window
' on the primary screen and preselects the folder given by the callback's lpData. PIDLToPath turns
' the item ID list the dialog returns into a path, and CoTaskMemFree is declared for releasing
' that list. Handles and pointers are 32-bit Integer values, and the shell calls use the ANSI
' entry points.
Option Explicit On

Module NAAPFD

    ' *** Public Const ***

    ' **指定したウィンドウのサイズと位置を変更する

    Public Const API_TRUE As Short = 1
    ''' <summary>
    ''' Combined, these flags make 5, which moves the window while keeping its size and Z order.
    ''' </summary>
    Public Const SWP_NOZORDER As Short = &H4
    Public Const SWP_NOSIZE As Short = &H1

    ''' <summary>
    ''' The BFFM messages are offsets from WM_USER (&amp;H400), so BFFM_SETSELECTION is &amp;H466.
    ''' </summary>
    Public Const WM_USER As Short = &H400S

    ' === for SHBrowseForFolder ===

    Public Const BFFM_SETSTATUSTEXT As Integer = WM_USER + 100

    Public Const BFFM_ENABLEOK As Integer = WM_USER + 101

    Public Const BFFM_SETSELECTION As Integer = WM_USER + 102

    ''' <summary>
    ''' Notification codes that the dialog passes to the callback in uMsg.
    ''' </summary>
    Public Const BFFM_INITIALIZED As Short = 1

    Public Const BFFM_SELCHANGED As Short = 2

    Public Const BFFM_VALIDATEFAILED As Short = 3

    ' *** Structures ***

    ' SHBrowseForFolder:

    Public Enum BIF_ENUM

        BIF_RETURNONLYFSDIRS = &H1  ' *** フォルダのみ選択（既定）

        BIF_NEWDIALOGSTYLE = 64  ' *** 新しいスタイルのダイアログを表示

    End Enum

    Public Structure BROWSEINFO   '  BrowseInfo構造体

        Dim hwndOwner As Integer     ' *** ダイアログの親ウィンドウハンドル

        Dim pidlRoot As Integer      ' *** 起点とするフォルダのITEMIDLISTへのポインタ

        Dim pszDisplayName As String ' *** 選択したフォルダ名の受け取り先バッファのポインタ

        Dim lpszTitle As String      ' *** .vb宣言時に *** Dim lpszTitle As String * 256 * と設定していたのを修正

        Dim ulFlags As BIF_ENUM      ' *** ダイアログの表示形式フラグ（[&H1 = フォルダが選択可, &H40 = 「新しいフォルダの作成」ボタンの表示）(上記Public Const)

        Dim lpfn As Integer          ' *** コールバック関数

        Dim lParam As Integer        ' *** コールバック関数に渡す引数値

        Dim iImage As Integer        ' *** フォルダのイメージ

    End Structure

    Public Structure RECT

        Dim Left_Renamed As Integer

        Dim Top As Integer

        Dim Right_Renamed As Integer

        Dim Bottom As Integer

    End Structure

    ' *** Public Declare ***

    ' *** 指定したウィンドウのサイズと位置を変更する

    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, _
                                    ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, _
                                    ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer,
                                    ByVal wParam As Integer, ByRef lParam As String) As Integer

    ''' <summary>
    ''' Uses the same SendMessageA entry point as SendMessage, but passes lParam as an Integer
    ''' value. BrowseCallbackProc uses it to pass lpData on as a pointer.
    ''' </summary>
    Private Declare Function SendMessagePtr Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer,
                                    ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ' === フォルダ選択ダイアログ ===

    ' === Declaration for SHBrowseForFolder ===

    Public Declare Function SHBrowseForFolder Lib "shell32.dll" Alias "SHBrowseForFolderA" _
                                    (ByRef lpbi As BROWSEINFO) As Integer

    ' ITEMIDLISTをフォルダへのパスに変換する

    Public Declare Function SHGetPathFromIDList Lib "shell32.dll" Alias "SHGetPathFromIDListA" _
                                    (ByVal pIDL As Integer, _
                                    ByVal pszPath As String) As Integer

    ' === for CoTaskMemFree ===

    ' mallocインタフェースへのポインタの取得

    Public Declare Function CoInitialize Lib "OLE32.DLL" (ByVal pvReserved As Integer) As Integer

    ' mallocインタフェースによってメモリを解放する

    Public Declare Function CoTaskMemFree Lib "OLE32.DLL" (ByVal pv_Renamed As Integer) As Integer

    ' ***コールバック関数***

    Public Function BrowseCallbackProc(ByVal hwnd As Integer, ByVal uMsg As Integer, _
      ByVal lParam As Integer, ByVal lpData As Integer) As Integer

        Dim rc As Integer

        Dim lpRect As RECT

        Select Case uMsg

            Case BFFM_INITIALIZED   ' *** ダイアログ初期表示

                Call GetWindowRect(hwnd, lpRect)

                Dim X As Integer

                ' With a 1920-pixel-wide screen and a 400-pixel-wide dialog, X = (1920 - 400) / 2
                ' = 760. CInt rounds half-values to the nearest even number.
                X = CInt((Screen.PrimaryScreen.Bounds.Width - (lpRect.Right_Renamed - lpRect.Left_Renamed)) / 2)

                Dim Y As Integer

                Y = CInt((Screen.PrimaryScreen.Bounds.Height - (lpRect.Bottom - lpRect.Top)) / 2)

                Call SetWindowPos(hwnd, 0, X, Y, 0, 0, (SWP_NOZORDER Or SWP_NOSIZE))

                ' A wParam of API_TRUE tells the dialog that lpData points to a path string to
                ' select, so the value placed in BROWSEINFO.lParam must be such a pointer.
                Call SendMessagePtr(hwnd, BFFM_SETSELECTION, API_TRUE, lpData)

            Case BFFM_SELCHANGED    ' *** 選択変更時

            Case BFFM_VALIDATEFAILED    ' *** 無効な値が入力されてOKボタンが押された時

        End Select

        ' rc is never assigned, so the callback returns 0 for every message, including the
        ' selection-change and validation cases it ignores.
        BrowseCallbackProc = rc

    End Function

    ' *** ProcPtr関数 ***

    ' *** オリジナルのVBでは一応組み込み(？) 関数として用意されている

    Public Function ProcPtr(ByVal fn As Integer) As Integer

        ' Returns its argument unchanged, so the caller must already hold the function address.
        ProcPtr = fn

    End Function

    ' *** ITEMIDLISTをフォルダへのパスに変換する ***

    Public Function PIDLToPath(ByVal pIDL As Integer) As String

        Dim pszPath As String

        pszPath = ""

        ' A zero item ID list, which SHBrowseForFolder returns when the dialog is cancelled,
        ' yields an empty string.
        If (pIDL <> 0) Then

            ' A 1024-character buffer filled with NULs receives the path.
            pszPath = New String(Chr(0), 1024)

            SHGetPathFromIDList(pIDL, pszPath)

            ' Appending a NUL guarantees that InStr finds one, so Left never gets a negative
            ' length even when the buffer is full. A returned "C:\Temp" followed by NULs is cut at
            ' position 8, leaving its 7 characters.
            pszPath = pszPath & Chr(0)

            pszPath = Left(pszPath, InStr(1, pszPath, Chr(0), CompareMethod.Binary) - 1)

        End If

        PIDLToPath = pszPath

    End Function

End Module
