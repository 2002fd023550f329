' Stand-in for PCPP01 (印刷エンジン, the print engine; a device). It reports one printer,
' "PELTANO-Spool", and "prints" by copying the given file into <app folder>\System\Spool\ with a
' time stamp and adding a line to System\Spool\print.log. Returns 0; a file that is missing gives
' a nonzero result with the code and reason set. The mode flags (printFlg / pageRange: 1 = preview)
' are left as the caller set them. Global namespace: the callers write PCPP01.X without an import.
Imports System.IO
Imports System.Text

Public Class PCPP01

    Private Const PRINTER_NAME As String = "PELTANO-Spool"

    Public Shared Function PCPP01_GetPrinter(ByRef code As Integer, ByRef message As String) As String
        code = 0
        message = ""
        Return PRINTER_NAME
    End Function

    ''' <summary>帳票(XML)印刷。workPath is the error list CSV the report reads.</summary>
    Public Shared Function ReportPrint(ByVal xmlFile As String, ByVal workPath As String, ByRef printFlg As Integer, ByVal printerName As String, ByRef code As Integer, ByVal output As StringBuilder) As Integer
        Return Spool("ReportPrint", xmlFile, "mode=" & printFlg & " work=" & workPath, printerName, code, output)
    End Function

    ''' <summary>カプセル化XMLの印刷。</summary>
    Public Shared Function ReportPrintXcp(ByVal filePath As String, ByRef pageRange As Short, ByVal printerName As String, ByRef code As Integer, ByVal output As StringBuilder) As Short
        Return CShort(Spool("ReportPrintXcp", filePath, "mode=" & pageRange, printerName, code, output))
    End Function

    Private Shared Function Spool(ByVal func As String, ByVal inFile As String, ByVal info As String, ByVal printerName As String, ByRef code As Integer, ByVal output As StringBuilder) As Integer
        code = 0
        If output IsNot Nothing Then output.Length = 0
        inFile = inFile.Replace("\"c, Path.DirectorySeparatorChar)
        Try
            Dim spoolDir As String = Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "System"), "Spool")
            Directory.CreateDirectory(spoolDir)
            Dim spoolFile As String = Path.Combine(spoolDir, Now.ToString("yyyyMMddHHmmssfff") & "_" & Path.GetFileName(inFile))
            File.Copy(inFile, spoolFile, True)
            File.AppendAllText(Path.Combine(spoolDir, "print.log"), _
                String.Join(vbTab, Now.ToString("yyyy/MM/dd HH:mm:ss"), func, printerName, inFile, spoolFile, info) & vbCrLf, Encoding.UTF8)
            Return 0
        Catch ex As Exception
            code = -1
            If output IsNot Nothing Then output.Append(ex.Message)
            Return -1
        End Try
    End Function

End Class
