' Stand-in for NIC790.dll (in-house native conversion DLL): plain CSV <-> fixed-length conversion.
' CSV -> fixed: every column gets the width (in Shift_JIS bytes) of its widest value in the file,
' padded with spaces; records end with CRLF when P_UseCrSW = "1". Fixed -> CSV: each run of
' spaces ends a column (values hold no spaces), one CSV record per line.
Option Strict Off
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Public Module NIC790

    ' P_Kbun "1" = 固定長 → CSV（新規メール作成）、"2" = CSV → 固定長（受信データ保存）。戻り値 0=正常
    Public Function NIC790_DataConv(ByVal P_Kbun As String, ByVal P_Moto As String, ByVal P_Saki As String, ByVal P_HokenjyaNo As String, ByVal P_DataSbt As String, ByVal P_SrvKbn As String, ByVal P_UseCrSW As String, ByVal P_BaitaiKbn As String, ByVal P_Hantei31Flg As StringBuilder, ByVal P_ErrMsg As StringBuilder) As Integer
        If P_Hantei31Flg IsNot Nothing Then P_Hantei31Flg.Length = 0 : P_Hantei31Flg.Append("0")
        If P_Kbun = "1" Then Return FixToCsv(P_Moto, P_Saki, P_ErrMsg)
        If P_Kbun <> "2" Then
            Return SetErr(P_ErrMsg, 2, "変換区分に誤りがあります。(" & P_Kbun & ")")
        End If
        Return CsvToFix(P_Moto, P_Saki, P_UseCrSW = "1", P_ErrMsg)
    End Function

    Public Function NIC790_DataConvK(ByVal P_Moto As String, ByVal P_Saki As String, ByVal P_UserID As String, ByVal P_UserNo As String, ByVal P_DataSbt As String, ByVal P_BaitaiKbn As String, ByVal P_ErrMsg As StringBuilder) As Integer
        Return CsvToFix(P_Moto, P_Saki, True, P_ErrMsg)
    End Function

    Private Function SetErr(ByVal sb As StringBuilder, ByVal code As Integer, ByVal msg As String) As Integer
        If sb IsNot Nothing Then
            sb.Length = 0
            sb.Append(msg)
        End If
        Return code
    End Function

    Private Function CsvToFix(ByVal strMoto As String, ByVal strSaki As String, ByVal blnCrLf As Boolean, ByVal sbErr As StringBuilder) As Integer
        If sbErr IsNot Nothing Then sbErr.Length = 0
        Dim sjis As Encoding = Encoding.GetEncoding(932)
        Dim strIn As String = FixPath(strMoto)
        If Not File.Exists(strIn) Then
            Return SetErr(sbErr, 1, "変換元ファイルが存在しません。(" & strMoto & ")")
        End If
        Try
            Dim text As String = File.ReadAllText(strIn, sjis)
            Dim records As List(Of List(Of String)) = ParseCsv(text)
            ' 項目ごとの最大バイト数
            Dim widths As New List(Of Integer)
            For Each rec As List(Of String) In records
                For i As Integer = 0 To rec.Count - 1
                    If widths.Count <= i Then widths.Add(0)
                    widths(i) = Math.Max(widths(i), sjis.GetByteCount(rec(i)))
                Next
            Next
            Dim sb As New StringBuilder
            For Each rec As List(Of String) In records
                For i As Integer = 0 To widths.Count - 1
                    Dim v As String = If(i < rec.Count, rec(i), "")
                    sb.Append(v).Append(" "c, widths(i) - sjis.GetByteCount(v))
                Next
                If blnCrLf Then sb.Append(vbCrLf)
            Next
            File.WriteAllBytes(FixPath(strSaki), sjis.GetBytes(sb.ToString()))
            Return 0
        Catch ex As Exception
            Return SetErr(sbErr, 9, "ファイル変換でエラーが発生しました。" & ex.Message)
        End Try
    End Function

    Private Function FixToCsv(ByVal strMoto As String, ByVal strSaki As String, ByVal sbErr As StringBuilder) As Integer
        If sbErr IsNot Nothing Then sbErr.Length = 0
        Dim sjis As Encoding = Encoding.GetEncoding(932)
        Dim strIn As String = FixPath(strMoto)
        If Not File.Exists(strIn) Then
            Return SetErr(sbErr, 1, "変換元ファイルが存在しません。(" & strMoto & ")")
        End If
        Try
            Dim sb As New StringBuilder
            For Each strLine As String In File.ReadAllLines(strIn, sjis)
                If strLine.Trim() = "" Then Continue For
                Dim vals() As String = strLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                For i As Integer = 0 To vals.Length - 1
                    If vals(i).IndexOfAny(New Char() {","c, """"c}) >= 0 Then vals(i) = """" & vals(i).Replace("""", """""") & """"
                Next
                sb.Append(String.Join(",", vals)).Append(vbCrLf)
            Next
            File.WriteAllBytes(FixPath(strSaki), sjis.GetBytes(sb.ToString()))
            Return 0
        Catch ex As Exception
            Return SetErr(sbErr, 9, "ファイル変換でエラーが発生しました。" & ex.Message)
        End Try
    End Function

    ' CSV をレコード（項目のリスト）に分ける。"…" 内のカンマ・改行・"" を扱う
    Private Function ParseCsv(ByVal text As String) As List(Of List(Of String))
        Dim records As New List(Of List(Of String))
        Dim rec As New List(Of String)
        Dim fld As New StringBuilder
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        Do While i < text.Length
            Dim c As Char = text(i)
            If inQuote Then
                If c = """"c Then
                    If i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        fld.Append(""""c) : i += 1
                    Else
                        inQuote = False
                    End If
                Else
                    fld.Append(c)
                End If
            ElseIf c = """"c Then
                inQuote = True
            ElseIf c = ","c Then
                rec.Add(fld.ToString()) : fld.Length = 0
            ElseIf c = vbCr OrElse c = vbLf Then
                If c = vbCr AndAlso i + 1 < text.Length AndAlso text(i + 1) = vbLf Then i += 1
                rec.Add(fld.ToString()) : fld.Length = 0
                ' 空行は読み飛ばす
                If Not (rec.Count = 1 AndAlso rec(0) = "") Then records.Add(rec)
                rec = New List(Of String)
            Else
                fld.Append(c)
            End If
            i += 1
        Loop
        If fld.Length > 0 OrElse rec.Count > 0 Then
            rec.Add(fld.ToString())
            records.Add(rec)
        End If
        Return records
    End Function

End Module
