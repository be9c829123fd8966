''' <summary>The table name the business components join InsumoCat by.</summary>
Partial Public MustInherit Class _InsumoCat

    Partial Public Class Parameters
        Public Const _DefaultTableName As String = "InsumoCat"
    End Class

End Class
