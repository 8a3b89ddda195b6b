' Serves the OP ajax request page and adds only setup to PFAjaxRequest. The constructor sets the
' page path and, on first construction, builds the shared file-dependency list.
' FrameworkInitialize then attaches that list and turns on input validation before the base class
' handles the request.
Namespace ASP
Partial Public Class op_opajaxrequest_aspx
    Inherits PFAjaxRequest

    Private Shared isInitialized As Boolean
    Private Shared pageFileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/OP/OPAjaxRequest.aspx"
        ' The shared flag means the dependency list is built once, and every later instance reuses
        ' the stored result.
        If Not isInitialized Then
            Dim dependencies(1) As String
            dependencies(0) = "~/OP/OPAjaxRequest.aspx"
            dependencies(1) = "~/OP/OPAjaxRequest.aspx.vb"
            pageFileDependencies = GetWrappedFileDependencies(dependencies)
            isInitialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            ' Returning False stops page event handlers from being wired up automatically by
            ' method name.
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildControlTree(ctrl As op_opajaxrequest_aspx)
        InitializeCulture()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        AddWrappedFileDependencies(pageFileDependencies)
        ' Form, query string and cookie values are validated when they are read later in the
        ' request, not at this call.
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 5381
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        ' All request handling is left to PFAjaxRequest.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
