' Stand-in for NDL10.DLL (簡易チェックＤＬＬ: pre-check of a send CSV). Checks the shape of the
' Shift_JIS CSV: line 1 is the control record (10 or more fields, field 9 = "1", field 10 a 6-digit
' date), then at least one data record, every data record having as many fields as the first one
' and no blank lines. Returns 0 when it passes, 9 when it does not (error list CSV written to
' workPath, error XML to <app folder>\System\ChkErrXml\, its name returned in errXml), -1 when it
' cannot run (file missing or unreadable).
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace NDL10

    Public Class CheckSendFile

        Public Function CheckSendFile(ByVal filePath As String, ByVal workPath As String, ByRef errXml As String) As Integer
            errXml = ""
            filePath = filePath.Replace("\"c, Path.DirectorySeparatorChar)
            workPath = workPath.Replace("\"c, Path.DirectorySeparatorChar)
            Try
                If Not File.Exists(filePath) Then Return -1
                Dim sjis As Encoding = Encoding.GetEncoding("shift_jis")
                Dim lines As New List(Of String)(File.ReadAllLines(filePath, sjis))
                Do While lines.Count > 0 AndAlso lines(lines.Count - 1).Trim() = ""
                    lines.RemoveAt(lines.Count - 1)
                Loop

                Dim errors As New List(Of String()) '{行番号, エラー内容}
                If lines.Count = 0 Then
                    errors.Add({"1", "コントロールレコードがありません。"})
                Else
                    Dim ctl As String() = SplitCsv(lines(0))
                    If ctl.Length < 10 Then
                        errors.Add({"1", "コントロールレコードの項目数に誤りがあります。(" & ctl.Length & ")"})
                    Else
                        If ctl(8) <> "1" Then errors.Add({"1", "コントロールレコードのレコード区分に誤りがあります。"})
                        If Not ctl(9) Like "######" Then errors.Add({"1", "コントロールレコードの処理年月日に誤りがあります。"})
                    End If
                    If lines.Count = 1 Then errors.Add({"2", "データレコードがありません。"})
                    Dim fieldCount As Integer = -1
                    For i As Integer = 1 To lines.Count - 1
                        If lines(i).Trim() = "" Then
                            errors.Add({CStr(i + 1), "空行があります。"})
                            Continue For
                        End If
                        Dim n As Integer = SplitCsv(lines(i)).Length
                        If fieldCount < 0 Then fieldCount = n
                        If n <> fieldCount Then errors.Add({CStr(i + 1), "項目数に誤りがあります。(" & n & "/" & fieldCount & ")"})
                    Next
                End If
                If errors.Count = 0 Then Return 0

                'エラー一覧(CSV)
                Directory.CreateDirectory(Path.GetDirectoryName(workPath))
                Using w As New StreamWriter(workPath, False, sjis)
                    w.WriteLine("ファイル名,行番号,エラー内容")
                    For Each er As String() In errors
                        w.WriteLine(Path.GetFileName(filePath) & "," & er(0) & "," & er(1))
                    Next
                End Using

                'エラー一覧(XML)
                Dim xmlDir As String = Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "System"), "ChkErrXml")
                Directory.CreateDirectory(xmlDir)
                Dim xmlName As String = "ChkErr_" & Now.ToString("yyyyMMddHHmmssfff") & ".xml"
                Using x As XmlWriter = XmlWriter.Create(Path.Combine(xmlDir, xmlName), New XmlWriterSettings With {.Indent = True})
                    x.WriteStartElement("CheckSendFile")
                    x.WriteAttributeString("file", filePath)
                    x.WriteAttributeString("date", Now.ToString("yyyy/MM/dd HH:mm:ss"))
                    For Each er As String() In errors
                        x.WriteStartElement("Error")
                        x.WriteAttributeString("line", er(0))
                        x.WriteString(er(1))
                        x.WriteEndElement()
                    Next
                    x.WriteEndElement()
                End Using
                errXml = xmlName
                Return 9
            Catch
                Return -1
            End Try
        End Function

        ''' <summary>Fields of one CSV line; commas inside double quotes do not split, quotes are removed.</summary>
        Private Shared Function SplitCsv(ByVal line As String) As String()
            Dim fields As New List(Of String)
            Dim sb As New StringBuilder
            Dim quoted As Boolean = False
            For Each c As Char In line
                If c = """"c Then
                    quoted = Not quoted
                ElseIf c = ","c AndAlso Not quoted Then
                    fields.Add(sb.ToString())
                    sb.Clear()
                Else
                    sb.Append(c)
                End If
            Next
            fields.Add(sb.ToString())
            Return fields.ToArray()
        End Function

    End Class

End Namespace
