Public Class MyExtensionsTests
    <Fact>
    Sub Md5IsTheHexDigestOfTheUtf8Bytes()
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", GetMd5Hash("abc"))
        Assert.Equal("ce762a2c8073e0b6ad5d9bc99283af67", GetMd5Hash("ação"))
    End Sub

    <Fact>
    Sub IsFieldInDatareaderFindsTheColumnsAsTheQueryNamesThem()
        Using server As New SqlServerStandIn(), connection As New SqlConnection($"Server=127.0.0.1,{server.Port};User Id=sa;Password=x;Encrypt=false")
            connection.Open()
            Using reader = New SqlCommand("SELECT id, name AS title FROM t", connection).ExecuteReader()
                Assert.True(isFieldInDatareader(reader, "title"))
                Assert.False(isFieldInDatareader(reader, "name"))
                Assert.False(isFieldInDatareader(reader, ""))
            End Using
        End Using
    End Sub
End Class
