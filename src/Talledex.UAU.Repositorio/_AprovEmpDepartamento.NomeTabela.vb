''' <summary>The table name the business components join AprovEmpDepartamento by.</summary>
Partial Public MustInherit Class _AprovEmpDepartamento

    Public Const DefaultTableNameSql As String = "AprovEmpDepartamento"

    Partial Public Class Parameters
        Public Const TABLE_NAME As String = "AprovEmpDepartamento"
    End Class

    ''' <summary>The tables AprovEmpDepartamento is joined with, by the name each join is added under.</summary>
    Public Class Relations
        Public Const AprovEmpresa As String = "AprovEmpresa"
    End Class

End Class
