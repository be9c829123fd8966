''' <summary>The table name the business components join FaixaAprovDepartamento by.</summary>
Partial Public MustInherit Class _FaixaAprovDepartamento

    Public Const DefaultTableNameSql As String = "FaixaAprovDepartamento"

End Class
