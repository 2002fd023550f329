' Stand-in for the host programs PELTANO starts (NAB01.exe, NAC01.exe, NAC41.exe, NKC41.exe, the
' NSA01/NKA01 entry software and the update installer): appends one line "<own file name> <arguments>"
' to stand-in.log in its own folder and exits with 0. StandIn.vbproj copies it under each name.
Module StandIn

    Function Main(ByVal args() As String) As Integer
        Dim exe As String = System.Reflection.Assembly.GetEntryAssembly().Location
        Dim line As String = System.IO.Path.GetFileName(exe)
        For Each a As String In args
            line &= " " & a
        Next
        System.IO.File.AppendAllText(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(exe), "stand-in.log"), line & vbLf)
        Return 0
    End Function

End Module
