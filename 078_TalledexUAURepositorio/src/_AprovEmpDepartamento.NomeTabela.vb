''' <summary>The table name the business components join AprovEmpDepartamento by.</summary>
Partial Public MustInherit Class _AprovEmpDepartamento

    Public Const DefaultTableNameSql As String = "AprovEmpDepartamento"

    Partial Public Class Parameters
        Public Const TABLE_NAME As String = "AprovEmpDepartamento"
    End Class

End Class
