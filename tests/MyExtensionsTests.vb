Public Class MyExtensionsTests
    <Fact>
    Sub Md5IsTheHexDigestOfTheUtf8Bytes()
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", GetMd5Hash("abc"))
        Assert.Equal("ce762a2c8073e0b6ad5d9bc99283af67", GetMd5Hash("ação"))
    End Sub
End Class
