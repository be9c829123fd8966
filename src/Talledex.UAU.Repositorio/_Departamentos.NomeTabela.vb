''' <summary>The table name the business components join Departamentos by.</summary>
Partial Public MustInherit Class _Departamentos

    Public Const DefaultTableNameSql As String = "Departamentos"

End Class
