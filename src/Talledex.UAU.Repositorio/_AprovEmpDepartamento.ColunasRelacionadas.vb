''' <summary>
''' Columns the business components read in AprovEmpDepartamento's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _AprovEmpDepartamento

    Partial Public Class ColumnNames
        Public Const Empresa_ApEmp As String = _AprovEmpresa.ColumnNames.Empresa_ApEmp
        Public Const Tipo_ApEmp As String = _AprovEmpresa.ColumnNames.Tipo_ApEmp
        Public Const Empresa_ApEmpDep As String = "Empresa_ApEmpDep"
        Public Const Tipo_ApEmpDep As String = "Tipo_ApEmpDep"
        Public Const Descr_cad As String = _Departamentos.ColumnNames.Descr_cad
    End Class

End Class
