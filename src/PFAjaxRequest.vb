''' <summary>
''' Code-behind of ~/OP/OPAjaxRequest.aspx: answers an AJAX request in plain text with one name=value
''' line for each query-string value, then each form value. Reading them runs request validation.
''' </summary>
Public Class PFAjaxRequest
    Inherits System.Web.UI.Page

    Private Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Response.ContentType = "text/plain"
        For Each values As System.Collections.Specialized.NameValueCollection In {Request.QueryString, Request.Form}
            For Each name As String In values
                Response.Write(name & "=" & values(name) & vbLf)
            Next
        Next
    End Sub
End Class
