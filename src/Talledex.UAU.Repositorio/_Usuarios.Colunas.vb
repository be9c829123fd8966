''' <summary>
''' Columns of Departamentos (Cargos and GruposDeUsuario share the names), read from queries of
''' Usuarios joined with it.
''' </summary>
Partial Public MustInherit Class _Usuarios

    Partial Public Class ColumnNames
        Public Const Cod_cad As String = "Cod_cad"
        Public Const Descr_cad As String = "Descr_cad"
    End Class

    ''' <summary>The tables Usuarios is joined with, by the name each join is added under.</summary>
    Public Class Relations
        Public Const UsrLot As String = "UsrLot"
        Public Const AprovEmpDepartamento As String = "AprovEmpDepartamento"
        Public Const Departamentos As String = "Departamentos"
        Public Const ObrUsr As String = "ObrUsr"
        Public Const Empresas As String = "Empresas"
        Public Const AprovEmpresa As String = "AprovEmpresa"
        Public Const FaixaAprovacao As String = "FaixaAprovacao"
        Public Const FaixaAprovDepartamento As String = "FaixaAprovDepartamento"
    End Class

End Class
