' Sends requests to the site that tests/run has started.
Public Class AjaxRequestTests
    Private Const Page As String = "http://127.0.0.1:8080/OP/OPAjaxRequest.aspx"
    Private ReadOnly client As New HttpClient()

    Private Function Post(query As String, form As String) As HttpResponseMessage
        Dim content As New StringContent(form, Text.Encoding.UTF8, "application/x-www-form-urlencoded")
        ' Blocks on Result; the query is appended to the address as-is, so it must begin with "?"
        ' or be empty.
        Return client.PostAsync(Page & query, content).Result
    End Function

    <Fact>
    Public Sub AnswersQueryThenFormValuesOneLineEach()
        Dim response = Post("?a=1&b=two%20words", "x=hello&y=")
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Equal("text/plain", response.Content.Headers.ContentType.MediaType)
        ' Query values come before form values, "%20" decodes to a space, and the empty y still
        ' gets its own line.
        Assert.Equal("a=1" & vbLf & "b=two words" & vbLf & "x=hello" & vbLf & "y=" & vbLf,
                     response.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub RefusesSuspectValue()
        ' Encoded "<script>" fails request validation when the page reads the form, giving status
        ' 500.
        Assert.Equal(HttpStatusCode.InternalServerError, Post("", "x=%3Cscript%3E").StatusCode)
    End Sub
End Class
