Public Class UrlPage
    Inherits Page

    Protected Overrides Sub OnLoad(e As EventArgs)
        Response.Write(WebHelper.WebHelper.GetURLPage(Me))
    End Sub
End Class

' Lives in the ASP.NET application domain that the test makes for a temporary site.
Public Class PageHost
    Inherits MarshalByRefObject

    Public Function Serve(query As String) As String
        Dim writer As New IO.StringWriter()
        HttpRuntime.ProcessRequest(New SimpleWorkerRequest("Url.aspx", query, writer))
        Return writer.ToString()
    End Function

    Public Function UrlOfPageWithoutRequest() As String
        Return WebHelper.WebHelper.GetURLPage(New Page())
    End Function
End Class

Public Class WebHelperTests
    Private Shared ReadOnly Host As PageHost = StartSite()

    Private Shared Function StartSite() As PageHost
        Dim site = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(site, "bin"))
        IO.File.WriteAllText(IO.Path.Combine(site, "Url.aspx"), "<%@ Page Inherits=""PelneVia.Tests.UrlPage"" %>")
        For Each assembly In {GetType(UrlPage).Assembly, GetType(WebHelper.WebHelper).Assembly}
            IO.File.Copy(assembly.Location, IO.Path.Combine(site, "bin", IO.Path.GetFileName(assembly.Location)))
        Next
        Return ApplicationHost.CreateApplicationHost(GetType(PageHost), "/", site)
    End Function

    <Fact>
    Sub GetURLPageGivesSchemeHostAndRawUrlOfTheServedPage()
        Assert.Equal("http://127.0.0.1/Url.aspx?id=7&sort=name", Host.Serve("id=7&sort=name"))
    End Sub

    <Fact>
    Sub GetURLPageGivesEmptyForAPageThatServesNoRequest()
        Assert.Equal("", Host.UrlOfPageWithoutRequest())
    End Sub
End Class
