' A page built on OP_BillRefund that builds its control tree and dependencies at startup, hands
' each request to the base handler, and is created through a shared factory method.
Namespace ASP
Partial Public Class op_billrefund_aspx
    Inherits OP_BillRefund
    Implements System.Web.SessionState.IRequiresSessionState

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Called last, so request values read afterwards are checked by ASP.NET input validation.
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 421954112
    End Function

    <DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class

End Namespace
Namespace __ASP
Friend Class FastObjectFactory_app_web_billrefund_aspx_b81705c1
    Private Sub New()
    End Sub

    Public Shared Function Create_ASP_op_billrefund_aspx() As Object
        ' Each call returns a new page instance.
        Return New ASP.op_billrefund_aspx
    End Function
End Class
End Namespace
