''' <summary>The table name the business components join ObraWorkflow by.</summary>
Partial Public MustInherit Class _ObraWorkflow

    Partial Public Class Parameters
        Public Const _DefaultTableName As String = "ObraWorkflow"
    End Class

End Class
