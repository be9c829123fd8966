''' <summary>
''' Columns of Departamentos (Cargos and GruposDeUsuario share the names), read from queries of
''' Usuarios joined with it.
''' </summary>
Partial Public MustInherit Class _Usuarios

    Partial Public Class ColumnNames
        Public Const Cod_cad As String = "Cod_cad"
        Public Const Descr_cad As String = "Descr_cad"
    End Class

End Class
