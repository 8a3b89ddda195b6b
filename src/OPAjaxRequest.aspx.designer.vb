Option Strict On
Option Explicit On

Namespace ASP
Partial Public Class op_opajaxrequest_aspx

End Class
End Namespace
