' J01 起動
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub ReadIni_ShippedFile_SetsServersAndPorts()
        FreshStart()
        Assert.AreEqual(25, NAAP01.g_lngSmtpPortNo)
        Assert.AreEqual(110, NAAP01.g_lngPopPortNo)
    End Sub

End Class
