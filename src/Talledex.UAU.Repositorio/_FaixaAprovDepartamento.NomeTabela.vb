''' <summary>The table name the business components join FaixaAprovDepartamento by.</summary>
Partial Public MustInherit Class _FaixaAprovDepartamento

    Public Const DefaultTableNameSql As String = "FaixaAprovDepartamento"

    ''' <summary>The tables FaixaAprovDepartamento is joined with, by the name each join is added under.</summary>
    Public Class Relations
        Public Const FaixaAprovacao As String = "FaixaAprovacao"
        Public Const AprovEmpresa As String = "AprovEmpresa"
        Public Const Departamentos As String = "Departamentos"
        Public Const Cargos As String = "Cargos"
    End Class

End Class
