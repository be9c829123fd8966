''' <summary>The table name the business components join FaixaAprovacao by.</summary>
Partial Public MustInherit Class _FaixaAprovacao

    Public Const DefaultTableNameSql As String = "FaixaAprovacao"

End Class
