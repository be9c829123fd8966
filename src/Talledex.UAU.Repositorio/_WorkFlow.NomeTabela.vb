''' <summary>The table name the business components join WorkFlow by.</summary>
Partial Public MustInherit Class _WorkFlow

    Partial Public Class Parameters
        Public Const _DefaultTableName As String = "WorkFlow"
    End Class

End Class
